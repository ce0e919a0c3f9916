' Manages MSMQ queues and sends or reads transaction messages, with failures returned as text
' instead of raised. CreateQ and DeleteQ use the COM MSMQ interop to create a journaled queue or
' delete one. SendQmessage copies the shared registration strings from Utilitys into the QSys
' transaction message and then has QSys send it. MSMQ_Peek_Mes reads the queue through
' System.Messaging, deserializes bodies as ABTransaction and stores the first readable
' registrations in TruckRegNo2, SemiRegNo2 and TrailerRegNo2. The queue name and label strings are
' shared module state, and Module1 reads MesInQ.
Imports System.Messaging
Imports MSMQ
Public Module MSMQmodule

    'MSMQ API global vars
    Public XtimeQ$ 'ABTTL
    Public XtimeL$
    Public MesInQ$ 'W.IN
    Public MesInL$
    Public MesOutQ$ 'P.IN
    Public MesOutL$
    Public TrekQ$
    Public TrekL$
    Public RennetraQBody
    Public TruckRegNo2$, SemiRegNo2$, TrailerRegNo2$

    Function CreateQ(ByRef Qname$, ByRef Qlabel$) As String

        ' Any runtime error, such as a bad path or an existing queue, jumps to Labela, so the
        ' caller gets a message string rather than an exception.
        On Error GoTo Labela

        Dim queueInfo As New MSMQQueueInfo
        queueInfo.PathName = Qname
        queueInfo.Label = Qlabel
        ' Journal = 1 makes MSMQ keep copies of messages removed from this queue in its journal.
        queueInfo.Journal = 1
        queueInfo.Create() 'creating queue
        ' Refresh reloads the queue's properties from MSMQ after it is created.
        queueInfo.Refresh()
        Return "Create Ok"
Labela:
        If Err.Number = -1072824315 Then
            Return Err.Description
        Else
            Return Err.Description
        End If
    End Function

    Function DeleteQ(ByRef Qname$) As String
        Dim queueInfo As MSMQQueueInfo
        On Error GoTo Labela
        ' The object is created late-bound by its COM ProgID, while CreateQ uses New.
        queueInfo = CreateObject("MSMQ.MSMQQueueInfo", "")
        queueInfo.PathName = Qname
        queueInfo.Delete()
        Return "The queue is deleted!"

Labela:
        Return Err.Description

    End Function

    Function ReadMes(ByVal Qname$, ByVal Qlabel$) As String
        ' There is no error handler, so "OK" only means ReceiveMessage did not throw, and any
        ' exception reaches the caller.
        RenneTra.QSys.ReceiveMessage(Qname, Qlabel)
        Return "OK"
    End Function

    Function SendQmessage(ByRef Qname$, ByRef Qlabel$) As String
        On Error GoTo Labela
        'Put message in the queue and send it
        RenneTra.QSys.vTransactionMsg.HASHTotal = Utilitys.HashTotal
        RenneTra.QSys.vTransactionMsg.TruckRegNo = Utilitys.TruckRegNo
        RenneTra.QSys.vTransactionMsg.SemiRegNo = Utilitys.SemiRegNo
        RenneTra.QSys.vTransactionMsg.TrailerRegNo = Utilitys.TrailerRegNo
        RenneTra.QSys.SendMessage(Qlabel, Qname, "")
        Return "Message sent!"
Labela:
        If Err.Number = -1072824315 Then
            Return Err.Description

        Else
            Return Err.Description
        End If
    End Function


    Public Function MSMQ_Peek_Mes(ByVal queuePath As String)
        Dim vQueue As MessageQueue
        Dim vMessage As System.Messaging.Message
        Dim i As Integer
        vQueue = New MessageQueue(queuePath)

        Try
            ' The count check guards Peek below, which has no timeout and would wait for a message
            ' to arrive if the queue were empty.
            If vQueue.GetAllMessages.Length > 0 Then
                Dim propFilter As New MessagePropertyFilter()
                ' ClearAll followed by the chosen flags limits reads to body, label, type,
                ' priority and id, and this applies to both the Peek and the later GetAllMessages.
                propFilter.ClearAll()
                propFilter.Body = True
                propFilter.Label = True
                propFilter.MessageType = True
                propFilter.Priority = True
                propFilter.Id = True
                vQueue.MessageReadPropertyFilter = propFilter

                vMessage = vQueue.Peek()
                Dim members() As System.Reflection.MemberInfo
                Dim lastIndex As Integer = -1
                Dim transactionType As Type = GetType(RenneTra.QSys.ABTransaction)
                Dim memberNames(38) As Object
                Dim messages() As System.Messaging.Message
                Dim formatter As System.Messaging.XmlMessageFormatter
                members = transactionType.GetMembers()
                ' Keeps every public member of ABTransaction except the listed accessor and Object
                ' names, and only echoes each one with its index to the console, so the first kept
                ' name is printed with 0 appended.
                For Each m As System.Reflection.MemberInfo In members
                    If m.Name = "get_MsgElementBelogsTO" Or _
                            m.Name = "set_MsgElementBelogsTO" Or _
                            m.Name = "ToString" Or _
                            m.Name = "Equals" Or _
                            m.Name = "GetHashCode" Or _
                            m.Name = "GetType" Or _
                            m.Name = ".ctor" Or _
                            m.Name = "MsgElementBelogsTO" Or _
                            m.Name = "Void set_MsgElementBelogsTO(System.String)" Or _
                            m.Name = "System.String ToString()" Or _
                            m.Name = "System.String get_MsgElementBelogsTO()" Or _
                            m.Name = "Void set_MsgElementBelogsTO(System.String)" Or _
                            m.Name = "System.String ToString()" Then
                    Else
                        lastIndex = lastIndex + 1
                        memberNames(lastIndex) = m.Name
                        Console.WriteLine(memberNames(lastIndex) & lastIndex)
                    End If
                Next
                vQueue.Formatter = New System.Messaging.XmlMessageFormatter(New Type() {GetType(RenneTra.QSys.ABTransaction)})
                formatter = New System.Messaging.XmlMessageFormatter(New Type() {GetType(RenneTra.QSys.ABTransaction)})
                messages = vQueue.GetAllMessages()
                For i = 0 To messages.Length - 1
                    messages(i).Formatter = formatter
                    ' Deserialization happens here, outside the inner Try, so a body that is not
                    ' an ABTransaction ends the whole method through the outer Catch.
                    Dim reportRequest As RenneTra.QSys.ABTransaction = messages(i).Body
                    Try
                        TruckRegNo2 = reportRequest.TruckRegNo
                        SemiRegNo2 = reportRequest.SemiRegNo
                        TrailerRegNo2 = reportRequest.TrailerRegNo
                        ' Returns on the first message whose registrations can be read. The label
                        ' comes from the peeked message, not from messages(i).
                        Return vMessage.Label
                    Catch ex As Exception
                    End Try
                Next

                ' Reached only when reading the registrations failed for every message.
                Return ""

            Else
                Return ""
            End If
        Catch ex As Exception
            ' VB fills Err inside a Catch block, so this returns the exception's message with a
            ' suffix naming the routine.
            Return Err.Description & "->  in MSMQ_Peek_1stMSG_in_Q under classMSMQ"
        Finally
            ' Runs on every exit, including the Return inside the loop.
            vQueue.Dispose()
        End Try
    End Function


    '***** Send a Message to the Queue *****
    Public Function SendTextMessage(ByVal Label As String, ByVal vText As String, ByVal queuePath As String)
        Dim vQueue As MessageQueue

        ' The body is serialized with the default XML formatter, and the return type is Object
        ' because none is declared. Only ArgumentException is turned into a return value; other
        ' exceptions reach the caller, and vQueue is disposed only on the success path.
        Try
            vQueue = New MessageQueue(queuePath)
            Dim vMessage As New System.Messaging.Message
            vMessage.Body = vText
            vMessage.Label = Label
            vQueue.Send(vMessage)
            vQueue.Dispose()
            Return "Message Send"
        Catch ex As ArgumentException
            Return ex.Message
        End Try

    End Function
End Module
