<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_Renamed
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main_Renamed))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Tmr1 = New System.Windows.Forms.Timer(Me.components)
        Me.tmrDisplay = New System.Windows.Forms.Timer(Me.components)
        Me.tmrQ = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPing = New System.Windows.Forms.Timer(Me.components)
        Me.tmrScaleStatus = New System.Windows.Forms.Timer(Me.components)
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.lblSiteName = New System.Windows.Forms.Label()
        Me.lblHO = New System.Windows.Forms.Label()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.FLineDisp2 = New System.Windows.Forms.CheckBox()
        Me.OLineDisp2 = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.FLineDisp = New System.Windows.Forms.CheckBox()
        Me.OLineDisp = New System.Windows.Forms.CheckBox()
        Me.TxtTest = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnQR = New System.Windows.Forms.Button()
        Me.txtQr = New System.Windows.Forms.TextBox()
        Me.txtMass = New System.Windows.Forms.TextBox()
        Me.txtError0 = New System.Windows.Forms.TextBox()
        Me.txtTrailer = New System.Windows.Forms.TextBox()
        Me.txtSemi = New System.Windows.Forms.TextBox()
        Me.txtTruck = New System.Windows.Forms.TextBox()
        Me.lblMass = New System.Windows.Forms.Label()
        Me.lblErrorMessage = New System.Windows.Forms.Label()
        Me.lblQRData = New System.Windows.Forms.Label()
        Me.lblSemi = New System.Windows.Forms.Label()
        Me.lblTrailer = New System.Windows.Forms.Label()
        Me.lblTruckReg = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.Shape5 = New System.Windows.Forms.Label()
        Me.Shape4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Shape1 = New System.Windows.Forms.Label()
        Me.Shape0 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.Shape3 = New System.Windows.Forms.Label()
        Me.Shape2 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtMass3 = New System.Windows.Forms.TextBox()
        Me.txtMass1 = New System.Windows.Forms.TextBox()
        Me.txtMass2 = New System.Windows.Forms.TextBox()
        Me.txtMass4 = New System.Windows.Forms.TextBox()
        Me.txtStat1 = New System.Windows.Forms.TextBox()
        Me.txtStat2 = New System.Windows.Forms.TextBox()
        Me.txtStat3 = New System.Windows.Forms.TextBox()
        Me.txtStat4 = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DisplayPort = New AxMSCommLib.AxMSComm()
        Me.Text2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.txtTime = New System.Windows.Forms.TextBox()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.lblMotion = New System.Windows.Forms.Label()
        Me.lblZero = New System.Windows.Forms.Label()
        Me.txtError = New System.Windows.Forms.TextBox()
        Me.txtStat5 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtWeight = New System.Windows.Forms.TextBox()
        Me.pnlMain.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DisplayPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Tmr1
        '
        Me.Tmr1.Interval = 500
        '
        'tmrDisplay
        '
        Me.tmrDisplay.Interval = 500
        '
        'tmrQ
        '
        Me.tmrQ.Interval = 500
        '
        'tmrPing
        '
        Me.tmrPing.Interval = 3000
        '
        'tmrScaleStatus
        '
        Me.tmrScaleStatus.Enabled = True
        Me.tmrScaleStatus.Interval = 1000
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(137, 160, 187)
        Me.pnlMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlMain.Controls.Add(Me.lblSiteName)
        Me.pnlMain.Controls.Add(Me.lblHO)
        Me.pnlMain.Controls.Add(Me.Frame4)
        Me.pnlMain.Controls.Add(Me.GroupBox4)
        Me.pnlMain.Controls.Add(Me.PictureBox1)
        Me.pnlMain.Controls.Add(Me.cmdExit)
        Me.pnlMain.Controls.Add(Me.GroupBox3)
        Me.pnlMain.Controls.Add(Me.GroupBox2)
        Me.pnlMain.Controls.Add(Me.Panel1)
        Me.pnlMain.Controls.Add(Me.DisplayPort)
        Me.pnlMain.Controls.Add(Me.Text2)
        Me.pnlMain.Controls.Add(Me.TextBox1)
        Me.pnlMain.Controls.Add(Me.txtTime)
        Me.pnlMain.Controls.Add(Me.txtDate)
        Me.pnlMain.Controls.Add(Me.lblMotion)
        Me.pnlMain.Controls.Add(Me.lblZero)
        Me.pnlMain.Controls.Add(Me.txtError)
        Me.pnlMain.Controls.Add(Me.txtStat5)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Controls.Add(Me.txtWeight)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(920, 737)
        Me.pnlMain.TabIndex = 0
        '
        'lblSiteName
        '
        Me.lblSiteName.AutoSize = True
        Me.lblSiteName.Font = New System.Drawing.Font("Century Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSiteName.Location = New System.Drawing.Point(523, 690)
        Me.lblSiteName.Name = "lblSiteName"
        Me.lblSiteName.Size = New System.Drawing.Size(159, 26)
        Me.lblSiteName.TabIndex = 113
        Me.lblSiteName.Text = "Rennetra Lion"
        '
        'lblHO
        '
        Me.lblHO.AutoSize = True
        Me.lblHO.Font = New System.Drawing.Font("Century Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHO.Location = New System.Drawing.Point(523, 650)
        Me.lblHO.Name = "lblHO"
        Me.lblHO.Size = New System.Drawing.Size(77, 26)
        Me.lblHO.TabIndex = 112
        Me.lblHO.Text = "H\O : "
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.Frame4.Controls.Add(Me.FLineDisp2)
        Me.Frame4.Controls.Add(Me.OLineDisp2)
        Me.Frame4.Controls.Add(Me.Label10)
        Me.Frame4.Controls.Add(Me.Label9)
        Me.Frame4.Controls.Add(Me.Label8)
        Me.Frame4.Controls.Add(Me.FLineDisp)
        Me.Frame4.Controls.Add(Me.OLineDisp)
        Me.Frame4.Controls.Add(Me.TxtTest)
        Me.Frame4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Frame4.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.Color.FromArgb(40, 135, 214)
        Me.Frame4.Location = New System.Drawing.Point(470, 187)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(438, 196)
        Me.Frame4.TabIndex = 67
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Display Options and Operation Status"
        '
        'FLineDisp2
        '
        Me.FLineDisp2.AutoSize = True
        Me.FLineDisp2.Enabled = False
        Me.FLineDisp2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.FLineDisp2.Location = New System.Drawing.Point(9, 162)
        Me.FLineDisp2.Name = "FLineDisp2"
        Me.FLineDisp2.Size = New System.Drawing.Size(138, 21)
        Me.FLineDisp2.TabIndex = 63
        Me.FLineDisp2.Text = "Five Line Display"
        Me.FLineDisp2.UseVisualStyleBackColor = True
        '
        'OLineDisp2
        '
        Me.OLineDisp2.AutoSize = True
        Me.OLineDisp2.Enabled = False
        Me.OLineDisp2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.OLineDisp2.Location = New System.Drawing.Point(9, 135)
        Me.OLineDisp2.Name = "OLineDisp2"
        Me.OLineDisp2.Size = New System.Drawing.Size(140, 21)
        Me.OLineDisp2.TabIndex = 64
        Me.OLineDisp2.Text = "One Line Display"
        Me.OLineDisp2.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Century Gothic", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 109)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 17)
        Me.Label10.TabIndex = 62
        Me.Label10.Text = "Display 2"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Century Gothic", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 17)
        Me.Label9.TabIndex = 61
        Me.Label9.Text = "Display 1"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(279, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(118, 17)
        Me.Label8.TabIndex = 60
        Me.Label8.Text = "Operation Status"
        '
        'FLineDisp
        '
        Me.FLineDisp.AutoSize = True
        Me.FLineDisp.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FLineDisp.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.FLineDisp.Location = New System.Drawing.Point(9, 77)
        Me.FLineDisp.Name = "FLineDisp"
        Me.FLineDisp.Size = New System.Drawing.Size(138, 21)
        Me.FLineDisp.TabIndex = 58
        Me.FLineDisp.Text = "Five Line Display"
        Me.FLineDisp.UseVisualStyleBackColor = True
        '
        'OLineDisp
        '
        Me.OLineDisp.AutoSize = True
        Me.OLineDisp.FlatAppearance.BorderSize = 10
        Me.OLineDisp.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OLineDisp.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.OLineDisp.Location = New System.Drawing.Point(9, 52)
        Me.OLineDisp.Name = "OLineDisp"
        Me.OLineDisp.Size = New System.Drawing.Size(140, 21)
        Me.OLineDisp.TabIndex = 59
        Me.OLineDisp.Text = "One Line Display"
        Me.OLineDisp.UseVisualStyleBackColor = True
        '
        'TxtTest
        '
        Me.TxtTest.AcceptsReturn = True
        Me.TxtTest.BackColor = System.Drawing.SystemColors.Window
        Me.TxtTest.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtTest.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtTest.Location = New System.Drawing.Point(282, 49)
        Me.TxtTest.MaxLength = 0
        Me.TxtTest.Name = "TxtTest"
        Me.TxtTest.ReadOnly = True
        Me.TxtTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtTest.Size = New System.Drawing.Size(115, 24)
        Me.TxtTest.TabIndex = 56
        Me.TxtTest.TabStop = False
        Me.TxtTest.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.btnQR)
        Me.GroupBox4.Controls.Add(Me.txtQr)
        Me.GroupBox4.Controls.Add(Me.txtMass)
        Me.GroupBox4.Controls.Add(Me.txtError0)
        Me.GroupBox4.Controls.Add(Me.txtTrailer)
        Me.GroupBox4.Controls.Add(Me.txtSemi)
        Me.GroupBox4.Controls.Add(Me.txtTruck)
        Me.GroupBox4.Controls.Add(Me.lblMass)
        Me.GroupBox4.Controls.Add(Me.lblErrorMessage)
        Me.GroupBox4.Controls.Add(Me.lblQRData)
        Me.GroupBox4.Controls.Add(Me.lblSemi)
        Me.GroupBox4.Controls.Add(Me.lblTrailer)
        Me.GroupBox4.Controls.Add(Me.lblTruckReg)
        Me.GroupBox4.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(40, 135, 214)
        Me.GroupBox4.Location = New System.Drawing.Point(9, 391)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(438, 334)
        Me.GroupBox4.TabIndex = 111
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Data to MSMQ"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label3.Location = New System.Drawing.Point(340, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 17)
        Me.Label3.TabIndex = 107
        Me.Label3.Text = "No QR"
        '
        'btnQR
        '
        Me.btnQR.BackgroundImage = CType(resources.GetObject("btnQR.BackgroundImage"), System.Drawing.Image)
        Me.btnQR.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnQR.FlatAppearance.BorderSize = 0
        Me.btnQR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQR.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQR.Location = New System.Drawing.Point(328, 36)
        Me.btnQR.Name = "btnQR"
        Me.btnQR.Size = New System.Drawing.Size(75, 75)
        Me.btnQR.TabIndex = 67
        Me.btnQR.UseVisualStyleBackColor = True
        '
        'txtQr
        '
        Me.txtQr.BackColor = System.Drawing.SystemColors.Window
        Me.txtQr.Location = New System.Drawing.Point(10, 171)
        Me.txtQr.Multiline = True
        Me.txtQr.Name = "txtQr"
        Me.txtQr.ReadOnly = True
        Me.txtQr.Size = New System.Drawing.Size(422, 24)
        Me.txtQr.TabIndex = 106
        Me.txtQr.TabStop = False
        '
        'txtMass
        '
        Me.txtMass.AcceptsReturn = True
        Me.txtMass.BackColor = System.Drawing.SystemColors.Window
        Me.txtMass.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMass.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMass.Location = New System.Drawing.Point(151, 104)
        Me.txtMass.MaxLength = 0
        Me.txtMass.Name = "txtMass"
        Me.txtMass.ReadOnly = True
        Me.txtMass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMass.Size = New System.Drawing.Size(145, 24)
        Me.txtMass.TabIndex = 90
        Me.txtMass.TabStop = False
        Me.txtMass.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtError0
        '
        Me.txtError0.AcceptsReturn = True
        Me.txtError0.BackColor = System.Drawing.SystemColors.Window
        Me.txtError0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtError0.ForeColor = System.Drawing.Color.Red
        Me.txtError0.Location = New System.Drawing.Point(10, 226)
        Me.txtError0.MaxLength = 0
        Me.txtError0.Multiline = True
        Me.txtError0.Name = "txtError0"
        Me.txtError0.ReadOnly = True
        Me.txtError0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtError0.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtError0.Size = New System.Drawing.Size(422, 99)
        Me.txtError0.TabIndex = 102
        Me.txtError0.TabStop = False
        '
        'txtTrailer
        '
        Me.txtTrailer.AcceptsReturn = True
        Me.txtTrailer.BackColor = System.Drawing.SystemColors.Window
        Me.txtTrailer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTrailer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTrailer.Location = New System.Drawing.Point(151, 75)
        Me.txtTrailer.MaxLength = 0
        Me.txtTrailer.Name = "txtTrailer"
        Me.txtTrailer.ReadOnly = True
        Me.txtTrailer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTrailer.Size = New System.Drawing.Size(145, 24)
        Me.txtTrailer.TabIndex = 97
        Me.txtTrailer.TabStop = False
        Me.txtTrailer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSemi
        '
        Me.txtSemi.AcceptsReturn = True
        Me.txtSemi.BackColor = System.Drawing.SystemColors.Window
        Me.txtSemi.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSemi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSemi.Location = New System.Drawing.Point(151, 46)
        Me.txtSemi.MaxLength = 0
        Me.txtSemi.Name = "txtSemi"
        Me.txtSemi.ReadOnly = True
        Me.txtSemi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSemi.Size = New System.Drawing.Size(145, 24)
        Me.txtSemi.TabIndex = 93
        Me.txtSemi.TabStop = False
        Me.txtSemi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTruck
        '
        Me.txtTruck.AcceptsReturn = True
        Me.txtTruck.BackColor = System.Drawing.SystemColors.Window
        Me.txtTruck.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTruck.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTruck.Location = New System.Drawing.Point(151, 17)
        Me.txtTruck.MaxLength = 0
        Me.txtTruck.Name = "txtTruck"
        Me.txtTruck.ReadOnly = True
        Me.txtTruck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTruck.Size = New System.Drawing.Size(145, 24)
        Me.txtTruck.TabIndex = 88
        Me.txtTruck.TabStop = False
        Me.txtTruck.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMass
        '
        Me.lblMass.BackColor = System.Drawing.Color.Transparent
        Me.lblMass.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMass.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblMass.Location = New System.Drawing.Point(7, 107)
        Me.lblMass.Name = "lblMass"
        Me.lblMass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMass.Size = New System.Drawing.Size(137, 25)
        Me.lblMass.TabIndex = 89
        Me.lblMass.Text = "Mass"
        '
        'lblErrorMessage
        '
        Me.lblErrorMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblErrorMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblErrorMessage.ForeColor = System.Drawing.Color.FromArgb(40, 135, 214)
        Me.lblErrorMessage.Location = New System.Drawing.Point(7, 198)
        Me.lblErrorMessage.Name = "lblErrorMessage"
        Me.lblErrorMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblErrorMessage.Size = New System.Drawing.Size(97, 25)
        Me.lblErrorMessage.TabIndex = 101
        Me.lblErrorMessage.Text = "Error message"
        Me.lblErrorMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblQRData
        '
        Me.lblQRData.BackColor = System.Drawing.Color.Transparent
        Me.lblQRData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQRData.ForeColor = System.Drawing.Color.FromArgb(40, 135, 214)
        Me.lblQRData.Location = New System.Drawing.Point(7, 143)
        Me.lblQRData.Name = "lblQRData"
        Me.lblQRData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQRData.Size = New System.Drawing.Size(97, 25)
        Me.lblQRData.TabIndex = 100
        Me.lblQRData.Text = "QR data"
        Me.lblQRData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSemi
        '
        Me.lblSemi.BackColor = System.Drawing.Color.Transparent
        Me.lblSemi.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSemi.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblSemi.Location = New System.Drawing.Point(7, 49)
        Me.lblSemi.Name = "lblSemi"
        Me.lblSemi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSemi.Size = New System.Drawing.Size(137, 25)
        Me.lblSemi.TabIndex = 92
        Me.lblSemi.Text = "Semi Trailer Reg. No."
        '
        'lblTrailer
        '
        Me.lblTrailer.BackColor = System.Drawing.Color.Transparent
        Me.lblTrailer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTrailer.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblTrailer.Location = New System.Drawing.Point(7, 78)
        Me.lblTrailer.Name = "lblTrailer"
        Me.lblTrailer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTrailer.Size = New System.Drawing.Size(137, 25)
        Me.lblTrailer.TabIndex = 96
        Me.lblTrailer.Text = "Trailer Reg. No."
        '
        'lblTruckReg
        '
        Me.lblTruckReg.BackColor = System.Drawing.Color.Transparent
        Me.lblTruckReg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTruckReg.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblTruckReg.Location = New System.Drawing.Point(7, 20)
        Me.lblTruckReg.Name = "lblTruckReg"
        Me.lblTruckReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTruckReg.Size = New System.Drawing.Size(137, 25)
        Me.lblTruckReg.TabIndex = 91
        Me.lblTruckReg.Text = "Truck Reg."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(517, 389)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(345, 248)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 110
        Me.PictureBox1.TabStop = False
        '
        'cmdExit
        '
        Me.cmdExit.BackColor = System.Drawing.Color.FromArgb(137, 160, 187)
        Me.cmdExit.BackgroundImage = CType(resources.GetObject("cmdExit.BackgroundImage"), System.Drawing.Image)
        Me.cmdExit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.FlatAppearance.BorderSize = 0
        Me.cmdExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdExit.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(833, 650)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(75, 75)
        Me.cmdExit.TabIndex = 21
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.GroupBox3.Controls.Add(Me.Frame3)
        Me.GroupBox3.Controls.Add(Me.Frame1)
        Me.GroupBox3.Controls.Add(Me.Frame2)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox3.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(40, 135, 214)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 187)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(438, 196)
        Me.GroupBox3.TabIndex = 109
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Equipment Status"
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.Color.Transparent
        Me.Frame3.Controls.Add(Me.Shape5)
        Me.Frame3.Controls.Add(Me.Shape4)
        Me.Frame3.Controls.Add(Me.Label7)
        Me.Frame3.Controls.Add(Me.Label6)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(13, 132)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(407, 49)
        Me.Frame3.TabIndex = 69
        Me.Frame3.TabStop = False
        '
        'Shape5
        '
        Me.Shape5.BackColor = System.Drawing.Color.Red
        Me.Shape5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Shape5.Location = New System.Drawing.Point(384, 20)
        Me.Shape5.Name = "Shape5"
        Me.Shape5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape5.Size = New System.Drawing.Size(17, 16)
        Me.Shape5.TabIndex = 14
        '
        'Shape4
        '
        Me.Shape4.BackColor = System.Drawing.Color.Red
        Me.Shape4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Shape4.Location = New System.Drawing.Point(181, 19)
        Me.Shape4.Name = "Shape4"
        Me.Shape4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape4.Size = New System.Drawing.Size(17, 16)
        Me.Shape4.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label7.Location = New System.Drawing.Point(8, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(167, 25)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Open In Boom"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label6.Location = New System.Drawing.Point(211, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(167, 25)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Open Out Boom"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.Shape1)
        Me.Frame1.Controls.Add(Me.Shape0)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(13, 77)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(407, 49)
        Me.Frame1.TabIndex = 68
        Me.Frame1.TabStop = False
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.Color.Red
        Me.Shape1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Shape1.Location = New System.Drawing.Point(384, 20)
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape1.Size = New System.Drawing.Size(17, 16)
        Me.Shape1.TabIndex = 9
        '
        'Shape0
        '
        Me.Shape0.BackColor = System.Drawing.Color.Red
        Me.Shape0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Shape0.Location = New System.Drawing.Point(181, 20)
        Me.Shape0.Name = "Shape0"
        Me.Shape0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape0.Size = New System.Drawing.Size(17, 16)
        Me.Shape0.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label5.Location = New System.Drawing.Point(211, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(167, 25)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Truck in position"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label4.Location = New System.Drawing.Point(8, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(167, 25)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "No QR"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.Transparent
        Me.Frame2.Controls.Add(Me.Shape3)
        Me.Frame2.Controls.Add(Me.Shape2)
        Me.Frame2.Controls.Add(Me.Label12)
        Me.Frame2.Controls.Add(Me.Label13)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(15, 22)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(405, 49)
        Me.Frame2.TabIndex = 67
        Me.Frame2.TabStop = False
        '
        'Shape3
        '
        Me.Shape3.BackColor = System.Drawing.Color.Red
        Me.Shape3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Shape3.Location = New System.Drawing.Point(382, 21)
        Me.Shape3.Name = "Shape3"
        Me.Shape3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape3.Size = New System.Drawing.Size(17, 16)
        Me.Shape3.TabIndex = 4
        '
        'Shape2
        '
        Me.Shape2.BackColor = System.Drawing.Color.Red
        Me.Shape2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Shape2.Location = New System.Drawing.Point(179, 21)
        Me.Shape2.Name = "Shape2"
        Me.Shape2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape2.Size = New System.Drawing.Size(17, 16)
        Me.Shape2.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label12.Location = New System.Drawing.Point(6, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(167, 25)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "In Approach"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label13.Location = New System.Drawing.Point(209, 17)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(167, 25)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Out Approach"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.GroupBox2.Controls.Add(Me.txtMass3)
        Me.GroupBox2.Controls.Add(Me.txtMass1)
        Me.GroupBox2.Controls.Add(Me.txtMass2)
        Me.GroupBox2.Controls.Add(Me.txtMass4)
        Me.GroupBox2.Controls.Add(Me.txtStat1)
        Me.GroupBox2.Controls.Add(Me.txtStat2)
        Me.GroupBox2.Controls.Add(Me.txtStat3)
        Me.GroupBox2.Controls.Add(Me.txtStat4)
        Me.GroupBox2.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(40, 135, 214)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 43)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(199, 136)
        Me.GroupBox2.TabIndex = 108
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Dongle Weights"
        '
        'txtMass3
        '
        Me.txtMass3.AcceptsReturn = True
        Me.txtMass3.BackColor = System.Drawing.SystemColors.Window
        Me.txtMass3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMass3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMass3.Location = New System.Drawing.Point(41, 79)
        Me.txtMass3.MaxLength = 0
        Me.txtMass3.Name = "txtMass3"
        Me.txtMass3.ReadOnly = True
        Me.txtMass3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMass3.Size = New System.Drawing.Size(152, 24)
        Me.txtMass3.TabIndex = 92
        Me.txtMass3.TabStop = False
        Me.txtMass3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMass1
        '
        Me.txtMass1.AcceptsReturn = True
        Me.txtMass1.BackColor = System.Drawing.SystemColors.Window
        Me.txtMass1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMass1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMass1.Location = New System.Drawing.Point(41, 27)
        Me.txtMass1.MaxLength = 0
        Me.txtMass1.Name = "txtMass1"
        Me.txtMass1.ReadOnly = True
        Me.txtMass1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMass1.Size = New System.Drawing.Size(152, 24)
        Me.txtMass1.TabIndex = 90
        Me.txtMass1.TabStop = False
        Me.txtMass1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMass2
        '
        Me.txtMass2.AcceptsReturn = True
        Me.txtMass2.BackColor = System.Drawing.SystemColors.Window
        Me.txtMass2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMass2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMass2.Location = New System.Drawing.Point(41, 53)
        Me.txtMass2.MaxLength = 0
        Me.txtMass2.Name = "txtMass2"
        Me.txtMass2.ReadOnly = True
        Me.txtMass2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMass2.Size = New System.Drawing.Size(152, 24)
        Me.txtMass2.TabIndex = 91
        Me.txtMass2.TabStop = False
        Me.txtMass2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMass4
        '
        Me.txtMass4.AcceptsReturn = True
        Me.txtMass4.BackColor = System.Drawing.SystemColors.Window
        Me.txtMass4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMass4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMass4.Location = New System.Drawing.Point(41, 105)
        Me.txtMass4.MaxLength = 0
        Me.txtMass4.Name = "txtMass4"
        Me.txtMass4.ReadOnly = True
        Me.txtMass4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMass4.Size = New System.Drawing.Size(152, 24)
        Me.txtMass4.TabIndex = 93
        Me.txtMass4.TabStop = False
        Me.txtMass4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtStat1
        '
        Me.txtStat1.AcceptsReturn = True
        Me.txtStat1.BackColor = System.Drawing.SystemColors.Window
        Me.txtStat1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStat1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStat1.Location = New System.Drawing.Point(12, 27)
        Me.txtStat1.MaxLength = 0
        Me.txtStat1.Name = "txtStat1"
        Me.txtStat1.ReadOnly = True
        Me.txtStat1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStat1.Size = New System.Drawing.Size(23, 24)
        Me.txtStat1.TabIndex = 94
        Me.txtStat1.TabStop = False
        Me.txtStat1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtStat2
        '
        Me.txtStat2.AcceptsReturn = True
        Me.txtStat2.BackColor = System.Drawing.SystemColors.Window
        Me.txtStat2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStat2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStat2.Location = New System.Drawing.Point(12, 53)
        Me.txtStat2.MaxLength = 0
        Me.txtStat2.Name = "txtStat2"
        Me.txtStat2.ReadOnly = True
        Me.txtStat2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStat2.Size = New System.Drawing.Size(23, 24)
        Me.txtStat2.TabIndex = 95
        Me.txtStat2.TabStop = False
        Me.txtStat2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtStat3
        '
        Me.txtStat3.AcceptsReturn = True
        Me.txtStat3.BackColor = System.Drawing.SystemColors.Window
        Me.txtStat3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStat3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStat3.Location = New System.Drawing.Point(12, 79)
        Me.txtStat3.MaxLength = 0
        Me.txtStat3.Name = "txtStat3"
        Me.txtStat3.ReadOnly = True
        Me.txtStat3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStat3.Size = New System.Drawing.Size(23, 24)
        Me.txtStat3.TabIndex = 96
        Me.txtStat3.TabStop = False
        Me.txtStat3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtStat4
        '
        Me.txtStat4.AcceptsReturn = True
        Me.txtStat4.BackColor = System.Drawing.SystemColors.Window
        Me.txtStat4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStat4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStat4.Location = New System.Drawing.Point(12, 105)
        Me.txtStat4.MaxLength = 0
        Me.txtStat4.Name = "txtStat4"
        Me.txtStat4.ReadOnly = True
        Me.txtStat4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStat4.Size = New System.Drawing.Size(23, 24)
        Me.txtStat4.TabIndex = 97
        Me.txtStat4.TabStop = False
        Me.txtStat4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.NoMove2D
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Font = New System.Drawing.Font("Century Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(920, 37)
        Me.Panel1.TabIndex = 107
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Century Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label2.Location = New System.Drawing.Point(362, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(196, 26)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = " Version 2.2 LIO04"
        '
        'DisplayPort
        '
        Me.DisplayPort.CausesValidation = False
        Me.DisplayPort.Enabled = True
        Me.DisplayPort.Location = New System.Drawing.Point(870, 391)
        Me.DisplayPort.Name = "DisplayPort"
        Me.DisplayPort.OcxState = CType(resources.GetObject("DisplayPort.OcxState"), System.Windows.Forms.AxHost.State)
        Me.DisplayPort.CommPort = 8
        Me.DisplayPort.Size = New System.Drawing.Size(38, 38)
        Me.DisplayPort.TabIndex = 106
        '
        'Text2
        '
        Me.Text2.AcceptsReturn = True
        Me.Text2.BackColor = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.Text2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text2.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Text2.Location = New System.Drawing.Point(423, 132)
        Me.Text2.MaxLength = 0
        Me.Text2.Name = "Text2"
        Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text2.Size = New System.Drawing.Size(65, 24)
        Me.Text2.TabIndex = 104
        Me.Text2.Text = "Time "
        Me.Text2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox1
        '
        Me.TextBox1.AcceptsReturn = True
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(153, 180, 209)
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.TextBox1.Location = New System.Drawing.Point(250, 132)
        Me.TextBox1.MaxLength = 0
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1.Size = New System.Drawing.Size(65, 24)
        Me.TextBox1.TabIndex = 102
        Me.TextBox1.Text = "Date "
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTime
        '
        Me.txtTime.AcceptsReturn = True
        Me.txtTime.BackColor = System.Drawing.SystemColors.Window
        Me.txtTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTime.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTime.Location = New System.Drawing.Point(487, 132)
        Me.txtTime.MaxLength = 0
        Me.txtTime.Name = "txtTime"
        Me.txtTime.ReadOnly = True
        Me.txtTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTime.Size = New System.Drawing.Size(105, 24)
        Me.txtTime.TabIndex = 105
        Me.txtTime.TabStop = False
        Me.txtTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDate
        '
        Me.txtDate.AcceptsReturn = True
        Me.txtDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDate.Font = New System.Drawing.Font("Century Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDate.Location = New System.Drawing.Point(312, 132)
        Me.txtDate.MaxLength = 0
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDate.Size = New System.Drawing.Size(105, 24)
        Me.txtDate.TabIndex = 103
        Me.txtDate.TabStop = False
        Me.txtDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMotion
        '
        Me.lblMotion.AutoSize = True
        Me.lblMotion.BackColor = System.Drawing.Color.Red
        Me.lblMotion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMotion.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblMotion.Location = New System.Drawing.Point(217, 77)
        Me.lblMotion.Name = "lblMotion"
        Me.lblMotion.Size = New System.Drawing.Size(50, 17)
        Me.lblMotion.TabIndex = 101
        Me.lblMotion.Text = "Motion"
        '
        'lblZero
        '
        Me.lblZero.AutoSize = True
        Me.lblZero.BackColor = System.Drawing.Color.FromArgb(0, 192, 0)
        Me.lblZero.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZero.Location = New System.Drawing.Point(229, 76)
        Me.lblZero.Name = "lblZero"
        Me.lblZero.Size = New System.Drawing.Size(38, 17)
        Me.lblZero.TabIndex = 100
        Me.lblZero.Text = "Zero"
        '
        'txtError
        '
        Me.txtError.AcceptsReturn = True
        Me.txtError.BackColor = System.Drawing.SystemColors.Window
        Me.txtError.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtError.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtError.Location = New System.Drawing.Point(626, 43)
        Me.txtError.MaxLength = 0
        Me.txtError.Multiline = True
        Me.txtError.Name = "txtError"
        Me.txtError.ReadOnly = True
        Me.txtError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtError.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtError.Size = New System.Drawing.Size(282, 129)
        Me.txtError.TabIndex = 99
        Me.txtError.TabStop = False
        '
        'txtStat5
        '
        Me.txtStat5.AcceptsReturn = True
        Me.txtStat5.BackColor = System.Drawing.SystemColors.Window
        Me.txtStat5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStat5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStat5.Location = New System.Drawing.Point(568, 43)
        Me.txtStat5.MaxLength = 0
        Me.txtStat5.Name = "txtStat5"
        Me.txtStat5.ReadOnly = True
        Me.txtStat5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStat5.Size = New System.Drawing.Size(23, 21)
        Me.txtStat5.TabIndex = 98
        Me.txtStat5.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label1.Location = New System.Drawing.Point(563, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 42)
        Me.Label1.TabIndex = 89
        Me.Label1.Text = "kg"
        '
        'txtWeight
        '
        Me.txtWeight.BackColor = System.Drawing.Color.Black
        Me.txtWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 50.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeight.ForeColor = System.Drawing.Color.Red
        Me.txtWeight.Location = New System.Drawing.Point(273, 43)
        Me.txtWeight.Name = "txtWeight"
        Me.txtWeight.Size = New System.Drawing.Size(289, 83)
        Me.txtWeight.TabIndex = 88
        Me.txtWeight.Text = "0"
        Me.txtWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Main_Renamed
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(920, 737)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 4)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Main_Renamed"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Version 2.1 LIO04"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DisplayPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Tmr1 As System.Windows.Forms.Timer
    Friend WithEvents tmrDisplay As System.Windows.Forms.Timer
    Friend WithEvents tmrQ As System.Windows.Forms.Timer
    Friend WithEvents tmrPing As System.Windows.Forms.Timer
    Friend WithEvents tmrScaleStatus As System.Windows.Forms.Timer
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Public WithEvents DisplayPort As AxMSCommLib.AxMSComm
    Public WithEvents Text2 As System.Windows.Forms.TextBox
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
    Public WithEvents txtTime As System.Windows.Forms.TextBox
    Public WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents lblMotion As System.Windows.Forms.Label
    Friend WithEvents lblZero As System.Windows.Forms.Label
    Public WithEvents txtError As System.Windows.Forms.TextBox
    Public WithEvents txtStat5 As System.Windows.Forms.TextBox
    Public WithEvents txtStat4 As System.Windows.Forms.TextBox
    Public WithEvents txtStat3 As System.Windows.Forms.TextBox
    Public WithEvents txtStat2 As System.Windows.Forms.TextBox
    Public WithEvents txtStat1 As System.Windows.Forms.TextBox
    Public WithEvents txtMass4 As System.Windows.Forms.TextBox
    Public WithEvents txtMass3 As System.Windows.Forms.TextBox
    Public WithEvents txtMass2 As System.Windows.Forms.TextBox
    Public WithEvents txtMass1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtWeight As System.Windows.Forms.TextBox
    Public WithEvents Frame4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnQR As System.Windows.Forms.Button
    Public WithEvents TxtTest As System.Windows.Forms.TextBox
    Public WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents Shape5 As System.Windows.Forms.Label
    Public WithEvents Shape4 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Shape1 As System.Windows.Forms.Label
    Public WithEvents Shape0 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Shape3 As System.Windows.Forms.Label
    Public WithEvents Shape2 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtQr As System.Windows.Forms.TextBox
    Public WithEvents txtMass As System.Windows.Forms.TextBox
    Public WithEvents txtError0 As System.Windows.Forms.TextBox
    Public WithEvents txtTrailer As System.Windows.Forms.TextBox
    Public WithEvents txtSemi As System.Windows.Forms.TextBox
    Public WithEvents txtTruck As System.Windows.Forms.TextBox
    Public WithEvents lblMass As System.Windows.Forms.Label
    Public WithEvents lblErrorMessage As System.Windows.Forms.Label
    Public WithEvents lblQRData As System.Windows.Forms.Label
    Public WithEvents lblSemi As System.Windows.Forms.Label
    Public WithEvents lblTrailer As System.Windows.Forms.Label
    Public WithEvents lblTruckReg As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FLineDisp2 As System.Windows.Forms.CheckBox
    Friend WithEvents OLineDisp2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents FLineDisp As System.Windows.Forms.CheckBox
    Friend WithEvents OLineDisp As System.Windows.Forms.CheckBox
    Friend WithEvents lblSiteName As System.Windows.Forms.Label
    Friend WithEvents lblHO As System.Windows.Forms.Label
End Class
