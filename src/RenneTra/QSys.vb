' RenneTra.QSys, the maker's queue library, which cannot be had: written here under its name with
' only the members that GalviVan calls.
Imports System.Messaging

Namespace Global.RenneTra

    Public Class QSys

        ''' <summary>The transaction that SendMessage sends; callers fill it in first.</summary>
        Public Shared vTransactionMsg As New ABTransaction

        Public Class ABTransaction
            Public Property HASHTotal As String
            Public Property TruckRegNo As String
            Public Property SemiRegNo As String
            Public Property TrailerRegNo As String
            Public Property MsgElementBelogsTO As String
        End Class

        ''' <summary>Sends vTransactionMsg to the queue under the label; the third argument is not used.</summary>
        Public Shared Sub SendMessage(ByVal label As String, ByVal queuePath As String, ByVal unused As String)
            Using queue As New MessageQueue(queuePath)
                queue.Send(New Message With {.Body = vTransactionMsg, .Label = label})
            End Using
        End Sub

        ''' <summary>Removes the first message of the queue.</summary>
        Public Shared Sub ReceiveMessage(ByVal queuePath As String, ByVal label As String)
            Using queue As New MessageQueue(queuePath)
                queue.Receive()
            End Using
        End Sub

        Public Shared Sub PeekFirstMessage(ByVal label As String, ByVal queuePath As String)
            Call New MessageQueue(queuePath).Peek()
        End Sub

    End Class

End Namespace
