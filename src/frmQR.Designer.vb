<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQR
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdExit As System.Windows.Forms.Button
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents ComPort As AxMSCommLib.AxMSComm
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQR))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.ComPort = New AxMSCommLib.AxMSComm()
        Me.QR2ComPort = New AxMSCommLib.AxMSComm()
        CType(Me.ComPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QR2ComPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdExit
        '
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(88, 16)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(49, 21)
        Me.cmdExit.TabIndex = 1
        Me.cmdExit.Text = "E&XIT"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = True
        Me.Text1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.Location = New System.Drawing.Point(144, 16)
        Me.Text1.MaxLength = 0
        Me.Text1.Name = "Text1"
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.Size = New System.Drawing.Size(393, 20)
        Me.Text1.TabIndex = 0
        Me.Text1.Text = "Text1"
        '
        'ComPort
        '
        Me.ComPort.Enabled = True
        Me.ComPort.Location = New System.Drawing.Point(48, 0)
        Me.ComPort.Name = "ComPort"
        Me.ComPort.OcxState = CType(resources.GetObject("ComPort.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ComPort.Size = New System.Drawing.Size(38, 38)
        Me.ComPort.TabIndex = 2
        '
        'QR2ComPort
        '
        Me.QR2ComPort.Enabled = True
        Me.QR2ComPort.Location = New System.Drawing.Point(4, 0)
        Me.QR2ComPort.Name = "QR2ComPort"
        Me.QR2ComPort.OcxState = CType(resources.GetObject("QR2ComPort.OcxState"), System.Windows.Forms.AxHost.State)
        Me.QR2ComPort.CommPort = 14
        Me.QR2ComPort.InputLen = 1
        Me.QR2ComPort.Size = New System.Drawing.Size(38, 38)
        Me.QR2ComPort.TabIndex = 3
        '
        'frmQR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(544, 47)
        Me.Controls.Add(Me.QR2ComPort)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.ComPort)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "frmQR"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "QR reader"
        CType(Me.ComPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QR2ComPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents QR2ComPort As AxMSCommLib.AxMSComm
#End Region
End Class
