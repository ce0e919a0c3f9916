Imports System.Linq
Imports Xunit.Abstractions

<Assembly: TestCollectionOrderer("GalviVan.ExitLast", "GalviVan.Tests")>

''' <summary>Job 14, the Exit button. It closes the program's ports and main window, so it runs last.</summary>
Public Class ExitTests

    <Fact>
    Public Sub ExitClosesThePortsAndTheWindowAndLogsTheClosing()
        OnUi(Sub()
                 Dim main As Main_Renamed = My.Forms.Main_Renamed
                 Dim log As String = Path.Combine(Application.StartupPath, "Trek.log")
                 File.Delete(log)
                 main.cmdExit.PerformClick()
                 ' The five port states are compared as one array, so a failure message shows
                 ' which port was left open.
                 Assert.Equal({False, False, False, False, False}, {main.DisplayPort.PortOpen, My.Forms.frmPLC.ComPort.PortOpen,
                     My.Forms.frmQR.ComPort.PortOpen, My.Forms.frmQR.QR2ComPort.PortOpen, My.Forms.Display.ScalePort.PortOpen})
                 Assert.True(main.IsDisposed)
                 Dim lines As String() = File.ReadAllLines(log)
                 Assert.StartsWith("Date" & vbTab & "Time" & vbTab & "DirIn", lines(0))
                 Assert.StartsWith(main.txtDate.Text & vbTab & main.txtTime.Text & vbTab, lines(1))
             End Sub)
    End Sub

End Class

''' <summary>Orders the test classes so that ExitTests comes last.</summary>
Public Class ExitLast
    Implements ITestCollectionOrderer

    Public Function OrderTestCollections(ByVal testCollections As IEnumerable(Of ITestCollection)) As IEnumerable(Of ITestCollection) _
        Implements ITestCollectionOrderer.OrderTestCollections
        ' OrderBy on a Boolean key puts False before True and is stable, so the exit collection
        ' moves to the end and the others keep their order, because exiting disposes the main
        ' window that every other test shares.
        Return testCollections.OrderBy(Function(collection) collection.DisplayName.EndsWith(".ExitTests"))
    End Function

End Class
