' Stand-in for the members of System.Messaging (MSMQ) that GalviVan calls: Mono's own
' MessageQueue.GetAllMessages is not implemented. Queues live in a store on disk that several
' processes share: a folder per queue (".\Private$\Name" gives "private$_name", names ignoring
' case) under the folder that the environment variable MSMQ_STORE names, by default "msmq" under
' the system's temp folder; one file per message, named in send order. A receive claims its file
' by renaming it, so two readers never get the same message.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Xml
Imports System.Xml.Serialization

Namespace System.Messaging

    Public Class MessageQueue
        Inherits ComponentModel.Component ' as the real one: Dispose, with nothing to release here
        Private ReadOnly folder As String
        Private Shared sequence As Integer

        Public Property Formatter As New XmlMessageFormatter()
        Public Property MessageReadPropertyFilter As New MessagePropertyFilter()

        Public Sub New(ByVal path As String)
            folder = QueueStore.Folder(path)
        End Sub

        Public Sub Send(ByVal message As Message)
            QueueStore.CheckExists(folder)
            Dim name As String = DateTime.UtcNow.Ticks.ToString("D19") & "-" & Interlocked.Increment(sequence).ToString("D10") & "-" & Process.GetCurrentProcess().Id
            Dim temporary As String = Path.Combine(folder, name & ".tmp")
            Using writer As New BinaryWriter(File.Create(temporary))
                writer.Write(message.Label)
                writer.Write(If(message.Formatter, Formatter).Write(message.Body))
            End Using
            File.Move(temporary, Path.Combine(folder, name & ".msg"))
        End Sub

        ''' <summary>Waits until a message arrives, then removes the oldest and gives it.</summary>
        Public Function Receive() As Message
            Do
                For Each file As String In Messages()
                    Dim claimed As String = file & "." & Guid.NewGuid().ToString("N")
                    Try
                        IO.File.Move(file, claimed)
                    Catch ex As IOException
                        Continue For
                    End Try
                    Dim message As Message = Load(claimed)
                    IO.File.Delete(claimed)
                    Return message
                Next
                Thread.Sleep(50)
            Loop
        End Function

        ''' <summary>Waits until a message arrives, then gives the oldest, leaving it in place.</summary>
        Public Function Peek() As Message
            Do
                Dim all As Message() = GetAllMessages()
                If all.Length > 0 Then Return all(0)
                Thread.Sleep(50)
            Loop
        End Function

        ''' <summary>A snapshot of the queue, oldest first; the messages stay in place.</summary>
        Public Function GetAllMessages() As Message()
            Dim all As New List(Of Message)
            For Each file As String In Messages()
                Try
                    all.Add(Load(file))
                Catch ex As FileNotFoundException
                    ' Received by another reader meanwhile.
                End Try
            Next
            Return all.ToArray()
        End Function

        Public Sub Purge()
            For Each file As String In Messages()
                IO.File.Delete(file)
            Next
        End Sub

        Private Function Messages() As String()
            QueueStore.CheckExists(folder)
            Dim files As String() = Directory.GetFiles(folder, "*.msg")
            Array.Sort(files, StringComparer.Ordinal)
            Return files
        End Function

        Private Function Load(ByVal file As String) As Message
            Dim message As New Message With {.Formatter = Formatter}
            Using reader As New BinaryReader(IO.File.OpenRead(file))
                Dim label As String = reader.ReadString()
                Dim body As String = reader.ReadString()
                If MessageReadPropertyFilter.Label Then message.Label = label
                If MessageReadPropertyFilter.Body Then message.BodyXml = body
            End Using
            Return message
        End Function
    End Class

    Public Class Message
        Private bodyValue As Object
        Friend BodyXml As String

        Public Property Label As String = ""
        Public Property Formatter As XmlMessageFormatter

        Public Property Body As Object
            Get
                If bodyValue Is Nothing AndAlso BodyXml IsNot Nothing Then bodyValue = Formatter.Read(BodyXml)
                Return bodyValue
            End Get
            Set(ByVal value As Object)
                bodyValue = value
                BodyXml = Nothing
            End Set
        End Property
    End Class

    ''' <summary>Writes a body as XML with XmlSerializer, and reads it as the first target type that fits.</summary>
    Public Class XmlMessageFormatter
        Private ReadOnly targetTypes As Type()

        Public Sub New()
            Me.New(New Type() {})
        End Sub

        Public Sub New(ByVal targetTypes As Type())
            Me.targetTypes = targetTypes
        End Sub

        Friend Function Write(ByVal body As Object) As String
            Dim text As New StringWriter()
            Call New XmlSerializer(body.GetType()).Serialize(text, body)
            Return text.ToString()
        End Function

        Friend Function Read(ByVal xml As String) As Object
            For Each target As Type In targetTypes
                Dim serializer As New XmlSerializer(target)
                Using reader As XmlReader = XmlReader.Create(New StringReader(xml))
                    If serializer.CanDeserialize(reader) Then Return serializer.Deserialize(reader)
                End Using
            Next
            Throw New InvalidOperationException("Cannot find a formatter capable of reading this message.")
        End Function
    End Class

    ''' <summary>Which properties a read fills in; of them, Body and Label are kept here.</summary>
    Public Class MessagePropertyFilter
        Public Property Body As Boolean = True
        Public Property Label As Boolean = True
        Public Property MessageType As Boolean = True
        Public Property Priority As Boolean = True
        Public Property Id As Boolean = True

        Public Sub ClearAll()
            Body = False
            Label = False
            MessageType = False
            Priority = False
            Id = False
        End Sub
    End Class

    Friend NotInheritable Class QueueStore

        ''' <summary>The folder of a queue path such as ".\Private$\Name", "." being this machine.</summary>
        Friend Shared Function Folder(ByVal queuePath As String) As String
            Dim root As String = Environment.GetEnvironmentVariable("MSMQ_STORE")
            If String.IsNullOrEmpty(root) Then root = Path.Combine(Path.GetTempPath(), "msmq")
            Dim parts As String() = queuePath.ToLowerInvariant().Split("\"c)
            If parts.Length < 2 OrElse (parts(0) <> "." AndAlso parts(0) <> Environment.MachineName.ToLowerInvariant()) Then
                Throw New ArgumentException("Invalid queue path name: " & queuePath)
            End If
            Return Path.Combine(root, String.Join("_", parts, 1, parts.Length - 1))
        End Function

        Friend Shared Sub CheckExists(ByVal folder As String)
            If Not Directory.Exists(folder) Then
                Throw New COMException("Queue does not exist or you do not have sufficient permissions to perform the operation.", &HC00E0003)
            End If
        End Sub
    End Class

End Namespace
