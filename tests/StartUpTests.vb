''' <summary>Job 1, the start behind the trial check, and job 2, Trek.ini.</summary>
Public Class StartUpTests

    <Fact>
    Public Sub StartUpOpensThePortsMakesTheQueuesAndAppliesTrekIni()
        OnUi(Sub()
                 Dim main As Main_Renamed = My.Forms.Main_Renamed
                 Assert.True(My.Forms.frmPLC.ComPort.PortOpen)
                 ' The S suffix makes the expected port number a Short literal.
                 Assert.Equal(6S, My.Forms.frmPLC.ComPort.CommPort)
                 Assert.True(My.Forms.frmQR.ComPort.PortOpen)
                 Assert.True(My.Forms.frmQR.QR2ComPort.PortOpen)
                 Assert.True(My.Forms.Display.ScalePort.PortOpen)
                 Assert.True(main.DisplayPort.PortOpen)
                 ' Three queues are logged as newly created, while XTimeIn is expected to already
                 ' exist; both kinds of message go to txtError0.
                 Assert.Contains("Create Ok " & XTimeOut, main.txtError0.Text)
                 Assert.Contains("A queue with the same path name already exists. " & XTimeIn, main.txtError0.Text)
                 Assert.Contains("Create Ok " & MesIn, main.txtError0.Text)
                 Assert.Contains("Create Ok " & MesOut, main.txtError0.Text)
                 ' The test expects a created queue to appear as a folder under Work\queues, with
                 ' a lowercase name.
                 Assert.True(Directory.Exists(Path.Combine(Work, "queues", "private$_trekscaletomes")))
                 Assert.Equal(2000.0F, My.Forms.Display.LoadedValue)
                 Assert.Equal(500.0F, My.Forms.Display.ZeroValue)
                 Assert.True(main.btnQR.Enabled)
                 Assert.True(main.OLineDisp.Checked)
                 ' The Moxa connection message goes to txtError, not to the queue log in
                 ' txtError0.
                 Assert.Contains("Moxa connected!", main.txtError.Text)
                 Assert.True(main.Visible)
                 Assert.True(My.Forms.frmMini.Visible)
                 Assert.Equal(My.Settings.Site_Name, main.lblSiteName.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub TrekIniGivesDefaultsForMissingKeysAndFilesAndKeepsWhatIsWritten()
        Dim ini As String = Path.Combine(My.Application.Info.DirectoryPath, "Test.ini")
        ' This makes the test begin with no file; File.Delete does not throw when the file is
        ' absent.
        File.Delete(ini)
        Assert.Equal("dflt", ReadINI("Moxa", "Ip", "Test.ini", "dflt"))
        WriteINI("Moxa", "Ip", "10.0.0.9", "Test.ini")
        WriteINI("Display", "OneLine", "No", "Test.ini")
        ' This write replaces the Moxa/Ip entry, so section and key names match regardless of
        ' case, as the lowercase read below confirms.
        WriteINI("MOXA", "IP", "127.0.0.1", "Test.ini")
        Assert.Equal("127.0.0.1", ReadINI("moxa", "ip", "Test.ini", "dflt"))
        Assert.Equal("No", ReadINI("Display", "OneLine", "Test.ini", "Yes"))
        Assert.Equal("dflt", ReadINI("Display", "Missing", "Test.ini", "dflt"))
        Assert.Equal("dflt", ReadINI("Missing", "OneLine", "Test.ini", "dflt"))
        ' Four lines are expected: two section headers and two keys, since the overwrite added
        ' none.
        Assert.Equal(4, File.ReadAllLines(ini).Length)
    End Sub

End Class
