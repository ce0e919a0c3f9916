' Stand-in for the MSMQ COM objects that MSMQmodule and UpgradeSupport use (MSMQQueueInfo,
' MSMQApplication): there is no COM here. A queue is made and deleted in the queue store of the
' System.Messaging stand-in; CreateObject("MSMQ.MSMQQueueInfo") finds this class by its full name.
Imports System.Messaging
Imports System.Runtime.InteropServices

Namespace MSMQ

    Public Class MSMQQueueInfo
        Public Property PathName As String
        Public Property Label As String
        Public Property Journal As Integer

        Public Sub Create()
            Dim folder As String = QueueStore.Folder(PathName)
            If Directory.Exists(folder) Then Throw New COMException("A queue with the same path name already exists.", &HC00E0005)
            Directory.CreateDirectory(folder)
        End Sub

        Public Sub Refresh()
            QueueStore.CheckExists(QueueStore.Folder(PathName))
        End Sub

        Public Sub Delete()
            Dim folder As String = QueueStore.Folder(PathName)
            QueueStore.CheckExists(folder)
            Directory.Delete(folder, True)
        End Sub
    End Class

    Public Class MSMQApplication
    End Class

End Namespace
