Imports System.Linq

''' <summary>Jobs 13, 15, 16 and 17: the site name, the Moxa ping, registration clearing, dragging the windows.</summary>
Public Class MainWindowTests

    <Fact>
    Public Sub SiteNameAsksTheAccessCodeAndRefusesWrongOrNonNumericCodes()
        OnUi(Sub()
                 Dim main As Main_Renamed = My.Forms.Main_Renamed
                 Dim oldName As String = My.Settings.Site_Name
                 WillAnswer("abc")
                 ' A key press in the weight box is what brings up the access-code prompt; the
                 ' harness answers it with "abc", so box 0 is the prompt and box 1 is the refusal
                 ' of a non-numeric code.
                 Invoke(main.txtWeight, "OnKeyPress", New KeyPressEventArgs("1"c))
                 Dim boxes As String() = TakeBoxes()
                 Assert.StartsWith("Please enter access code for : ", boxes(0))
                 Assert.Equal("Please enter an valid access code and must be Numeric!", boxes(1))
                 WillAnswer("12345")
                 Invoke(main.txtWeight, "OnKeyPress", New KeyPressEventArgs("1"c))
                 ' The prompt shows again as box 0, so box 1 is the refusal of the numeric but
                 ' wrong code "12345", and the site name stays as it was.
                 Assert.Equal("Please try again!", TakeBoxes()(1))
                 Assert.Equal(oldName, main.lblSiteName.Text)

                 ' Behind the check: the new name goes to the label and is kept for the next start.
                 WillAnswer("Test Site")
                 ' Calling ChangeSiteName directly skips the access check, so the only box is the
                 ' request for the new name.
                 Invoke(main, "ChangeSiteName")
                 Assert.Equal("Please enter NEW site name.", TakeBoxes().Single())
                 Assert.Equal("Test Site", main.lblSiteName.Text)
                 ' Reload rereads the stored settings, so the next assertion proves that the name
                 ' was saved and not only held in memory.
                 My.Settings.Reload()
                 Assert.Equal("Test Site", My.Settings.Site_Name)
                 ' The old name is put back so that later tests and later runs start from it.
                 My.Settings.Site_Name = oldName
                 My.Settings.Save()
                 main.lblSiteName.Text = oldName
             End Sub)
    End Sub

    <Fact>
    Public Sub MoxaIsPingedEveryThreeSeconds()
        OnUi(Sub()
                 Dim main As Main_Renamed = My.Forms.Main_Renamed
                 Assert.True(main.tmrPing.Enabled)
                 ' Clearing Pingreq and waiting up to five seconds for it to be set again shows
                 ' that the ping timer fires within one of its three-second intervals.
                 SetField(main, "Pingreq", False)
                 Assert.True(Pump(Function() CBool(Field(main, "Pingreq")), 5))
             End Sub)
    End Sub

    <Fact>
    Public Sub RegistrationIsClearedAfterClearWaitTicksBelowTheLoadedMass()
        OnUi(Sub()
                 Dim main As Main_Renamed = My.Forms.Main_Renamed
                 Idle()
                 ScaleFrame = Frame(2500)
                 Assert.True(Pump(Function() My.Forms.Display.ScaleLoaded))
                 ' 0S matches the field's Short type, which reflection's SetValue needs.
                 SetField(main, "clearCount", 0S)
                 SendTextMessage("REG", "CLR1;IN", XTimeIn)
                 Assert.True(Pump(Function() main.txtTruck.Text = "CLR1"))
                 ' While the scale still reads 2500, above the LoadedMass of 2000, the
                 ' registration must outlast 2.5 seconds.
                 Pump(Function() False, 2.5)
                 Assert.Equal("CLR1", TruckRegNo)
                 ' 1000 is below LoadedMass, so the clearing countdown starts; the registration is
                 ' still held after 1.5 seconds and must be gone within the next 4.
                 ScaleFrame = Frame(1000)
                 Pump(Function() False, 1.5)
                 Assert.Equal("CLR1", TruckRegNo)
                 Assert.True(Pump(Function() TruckRegNo = "" AndAlso main.txtTruck.Text = "" AndAlso My.Forms.frmMini.txtTruck.Text = "", 4))
             End Sub)
    End Sub

    <Fact>
    Public Sub DraggingTheTopPanelMovesTheMainAndMiniWindows()
        OnUi(Sub()
                 For Each window As Form In New Form() {My.Forms.Main_Renamed, My.Forms.frmMini}
                     Dim panel As Control = window.Controls.Find("Panel1", True).Single()
                     Dim start As Drawing.Point = window.Location
                     ' Pressing at (10,5) and moving to (14,8) should move the window by (4,3);
                     ' after the button is released, a move to (40,40) must leave it there.
                     Invoke(panel, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 5, 0))
                     Invoke(panel, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 14, 8, 0))
                     Assert.Equal(start + New Drawing.Size(4, 3), window.Location)
                     Invoke(panel, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 14, 8, 0))
                     Invoke(panel, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 40, 40, 0))
                     Assert.Equal(start + New Drawing.Size(4, 3), window.Location)
                 Next
             End Sub)
    End Sub

End Class
