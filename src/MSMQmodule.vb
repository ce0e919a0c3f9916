Imports System.Messaging
Imports MSMQ
''' <summary>
''' Queue paths and labels are module-wide fields, so every caller shares one set of values.
''' </summary>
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

    ''' <summary>
    ''' Returns "Create Ok" on success; otherwise both branches return Err.Description, so the
    ''' caller gets only the message text, whatever the error number.
    ''' </summary>
    Function CreateQ(ByRef Qname$, ByRef Qlabel$) As String

        On Error GoTo Labela

        Dim oMSMQo As New MSMQQueueInfo
        oMSMQo.PathName = Qname
        oMSMQo.Label = Qlabel
        ' Journal = 1 keeps a copy of each message removed from this queue in the queue's journal.
        oMSMQo.Journal = 1
        oMSMQo.Create() 'creating queue
        oMSMQo.Refresh()
        Return "Create Ok"
Labela:
        If Err.Number = -1072824315 Then
            Return Err.Description
        Else
            Return Err.Description
        End If
    End Function

    ''' <summary>
    ''' Errors are returned as text rather than thrown, so callers must compare the result to "The
    ''' queue is deleted!".
    ''' </summary>
    Function DeleteQ(ByRef Qname$) As String
        Dim oMSMQo As MSMQQueueInfo
        On Error GoTo Labela
        oMSMQo = CreateObject("MSMQ.MSMQQueueInfo", "")
        oMSMQo.PathName = Qname
        oMSMQo.Delete()
        Return "The queue is deleted!"

Labela:
        Return Err.Description

    End Function

    Function ReadMes(ByVal Qname$, ByVal Qlabel$) As String
        ' Always returns "OK", whatever the receive does.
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
        ' SendMessage takes the label first and the queue name second.
        RenneTra.QSys.SendMessage(Qlabel, Qname, "")
        Return "Message sent!"
Labela:
        If Err.Number = -1072824315 Then
            Return Err.Description

        Else
            Return Err.Description
        End If
    End Function


    ''' <summary>
    ''' Reads without removing anything from the queue. On success it sets TruckRegNo2, SemiRegNo2
    ''' and TrailerRegNo2 and returns the label of the peeked first message. Returns "" when the
    ''' queue is empty or no body yields the fields, and error text on any exception.
    ''' </summary>
    Public Function MSMQ_Peek_Mes(ByVal queuePath As String)
        Dim vQueue As MessageQueue
        Dim vMessage As System.Messaging.Message
        Dim i As Integer
        vQueue = New MessageQueue(queuePath)

        Try
            ' GetAllMessages takes a snapshot of the queue and leaves the messages in place.
            If vQueue.GetAllMessages.Length > 0 Then
                Dim propFilter As New MessagePropertyFilter()
                propFilter.ClearAll()
                propFilter.Body = True
                propFilter.Label = True
                propFilter.MessageType = True
                propFilter.Priority = True
                propFilter.Id = True
                ' The filter must be set before Peek, or the body and label are not retrieved.
                vQueue.MessageReadPropertyFilter = propFilter

                vMessage = vQueue.Peek()
                Dim x() As System.Reflection.MemberInfo
                Dim z As Integer = -1
                Dim t As Type = GetType(RenneTra.QSys.ABTransaction)
                ' Has room for 39 names; any more would fail the outer Try.
                Dim zz(38) As Object
                Dim msms() As System.Messaging.Message
                Dim xmlorm As System.Messaging.XmlMessageFormatter
                Dim Zmessage As System.Messaging.Message
                x = t.GetMembers()
                ' Skips the MsgElementBelogsTO accessors and the members every object has. The
                ' other member names are only written to the console.
                For Each m As System.Reflection.MemberInfo In x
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
                        z = z + 1
                        zz(z) = m.Name
                        Console.WriteLine(zz(z) & z)
                    End If
                Next
                vQueue.Formatter = New System.Messaging.XmlMessageFormatter(New Type() {GetType(RenneTra.QSys.ABTransaction)})
                msms = vQueue.GetAllMessages()
                xmlorm = New System.Messaging.XmlMessageFormatter(New Type() {GetType(RenneTra.QSys.ABTransaction)})
                msms = vQueue.GetAllMessages()
                For i = 0 To msms.Length - 1
                    msms(i).Formatter = xmlorm
                    Zmessage = msms(i)
                    Zmessage.Formatter = xmlorm
                    ' Body is read outside the inner Try, so a body that fails to deserialize ends
                    ' the whole loop through the outer Catch.
                    Dim reportRequest As RenneTra.QSys.ABTransaction = Zmessage.Body
                    Try
                        TruckRegNo2 = reportRequest.TruckRegNo
                        SemiRegNo2 = reportRequest.SemiRegNo
                        TrailerRegNo2 = reportRequest.TrailerRegNo
                        ' Returns on the first message whose registrations can be read. The label
                        ' comes from the peeked message, not from msms(i).
                        Return vMessage.Label
                    Catch ex As Exception
                    End Try
                Next

                Return ""

            Else
                Return ""
            End If
        Catch ex As Exception
            Return Err.Description & "->  in MSMQ_Peek_1stMSG_in_Q under classMSMQ"
        Finally
            vQueue.Dispose()
        End Try
    End Function


    '***** Send a Message to the Queue *****
    Public Function SendTextMessage(ByVal Label As String, ByVal vText As String, ByVal queuePath As String)
        Dim vQueue As MessageQueue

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
