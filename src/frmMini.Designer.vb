<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMini
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMini))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTrailer = New System.Windows.Forms.TextBox()
        Me.txtSemi = New System.Windows.Forms.TextBox()
        Me.txtTruck = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Shape1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Shape5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Shape3 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.Shape0 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Shape4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.Shape2 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.NoMove2D
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(143, 37)
        Me.Panel1.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Century Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(18, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 26)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Mini App"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.txtTrailer)
        Me.Panel2.Controls.Add(Me.txtSemi)
        Me.Panel2.Controls.Add(Me.txtTruck)
        Me.Panel2.Controls.Add(Me.GroupBox3)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.Frame3)
        Me.Panel2.Controls.Add(Me.Frame1)
        Me.Panel2.Controls.Add(Me.Frame2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 37)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(143, 473)
        Me.Panel2.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 422)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 15)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Trailer Reg"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 375)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 15)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "Semi Trailer Reg"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(42, 330)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 15)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "Truck Reg"
        '
        'txtTrailer
        '
        Me.txtTrailer.AcceptsReturn = True
        Me.txtTrailer.BackColor = System.Drawing.SystemColors.Window
        Me.txtTrailer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTrailer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTrailer.Location = New System.Drawing.Point(10, 438)
        Me.txtTrailer.MaxLength = 0
        Me.txtTrailer.Name = "txtTrailer"
        Me.txtTrailer.ReadOnly = True
        Me.txtTrailer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTrailer.Size = New System.Drawing.Size(124, 21)
        Me.txtTrailer.TabIndex = 45
        Me.txtTrailer.TabStop = False
        '
        'txtSemi
        '
        Me.txtSemi.AcceptsReturn = True
        Me.txtSemi.BackColor = System.Drawing.SystemColors.Window
        Me.txtSemi.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSemi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSemi.Location = New System.Drawing.Point(10, 391)
        Me.txtSemi.MaxLength = 0
        Me.txtSemi.Name = "txtSemi"
        Me.txtSemi.ReadOnly = True
        Me.txtSemi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSemi.Size = New System.Drawing.Size(124, 21)
        Me.txtSemi.TabIndex = 44
        Me.txtSemi.TabStop = False
        '
        'txtTruck
        '
        Me.txtTruck.AcceptsReturn = True
        Me.txtTruck.BackColor = System.Drawing.SystemColors.Window
        Me.txtTruck.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTruck.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTruck.Location = New System.Drawing.Point(10, 346)
        Me.txtTruck.MaxLength = 0
        Me.txtTruck.Name = "txtTruck"
        Me.txtTruck.ReadOnly = True
        Me.txtTruck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTruck.Size = New System.Drawing.Size(124, 21)
        Me.txtTruck.TabIndex = 43
        Me.txtTruck.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.GroupBox3.Controls.Add(Me.Shape1)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(8, 278)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox3.Size = New System.Drawing.Size(128, 49)
        Me.GroupBox3.TabIndex = 42
        Me.GroupBox3.TabStop = False
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.Color.Red
        Me.Shape1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Shape1.Location = New System.Drawing.Point(102, 20)
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape1.Size = New System.Drawing.Size(17, 16)
        Me.Shape1.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(6, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(90, 25)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Truck in position"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.Shape5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(7, 223)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(130, 49)
        Me.GroupBox2.TabIndex = 41
        Me.GroupBox2.TabStop = False
        '
        'Shape5
        '
        Me.Shape5.BackColor = System.Drawing.Color.Red
        Me.Shape5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Shape5.Location = New System.Drawing.Point(104, 20)
        Me.Shape5.Name = "Shape5"
        Me.Shape5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape5.Size = New System.Drawing.Size(17, 16)
        Me.Shape5.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(6, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(92, 25)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Open Out Boom"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.Shape3)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(7, 168)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(130, 49)
        Me.GroupBox1.TabIndex = 40
        Me.GroupBox1.TabStop = False
        '
        'Shape3
        '
        Me.Shape3.BackColor = System.Drawing.Color.Red
        Me.Shape3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Shape3.Location = New System.Drawing.Point(104, 20)
        Me.Shape3.Name = "Shape3"
        Me.Shape3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape3.Size = New System.Drawing.Size(17, 16)
        Me.Shape3.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(8, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(90, 25)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Out Approach"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.Frame3.Controls.Add(Me.Shape0)
        Me.Frame3.Controls.Add(Me.Label4)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(7, 113)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(130, 49)
        Me.Frame3.TabIndex = 39
        Me.Frame3.TabStop = False
        '
        'Shape0
        '
        Me.Shape0.BackColor = System.Drawing.Color.Red
        Me.Shape0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Shape0.Location = New System.Drawing.Point(104, 20)
        Me.Shape0.Name = "Shape0"
        Me.Shape0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape0.Size = New System.Drawing.Size(17, 16)
        Me.Shape0.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(90, 25)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "No QR"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.Frame1.Controls.Add(Me.Shape4)
        Me.Frame1.Controls.Add(Me.Label7)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(7, 58)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(130, 49)
        Me.Frame1.TabIndex = 38
        Me.Frame1.TabStop = False
        '
        'Shape4
        '
        Me.Shape4.BackColor = System.Drawing.Color.Red
        Me.Shape4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Shape4.Location = New System.Drawing.Point(104, 20)
        Me.Shape4.Name = "Shape4"
        Me.Shape4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape4.Size = New System.Drawing.Size(17, 16)
        Me.Shape4.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(90, 25)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Open In Boom"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.Frame2.Controls.Add(Me.Shape2)
        Me.Frame2.Controls.Add(Me.Label12)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 3)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(128, 49)
        Me.Frame2.TabIndex = 37
        Me.Frame2.TabStop = False
        '
        'Shape2
        '
        Me.Shape2.BackColor = System.Drawing.Color.Red
        Me.Shape2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Shape2.Location = New System.Drawing.Point(102, 21)
        Me.Shape2.Name = "Shape2"
        Me.Shape2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape2.Size = New System.Drawing.Size(17, 16)
        Me.Shape2.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(6, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(90, 25)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "In Approach"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMini
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(137, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(143, 510)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMini"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Mini App"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtTrailer As System.Windows.Forms.TextBox
    Public WithEvents txtSemi As System.Windows.Forms.TextBox
    Public WithEvents txtTruck As System.Windows.Forms.TextBox
    Public WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public WithEvents Shape1 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents Shape5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents Shape3 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents Shape0 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Shape4 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Shape2 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
