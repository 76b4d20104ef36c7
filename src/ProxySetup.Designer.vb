<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProxySetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAddress = New System.Windows.Forms.Label
        Me.txtProxyIP1 = New System.Windows.Forms.TextBox
        Me.txtProxyIP2 = New System.Windows.Forms.TextBox
        Me.txtProxyIP3 = New System.Windows.Forms.TextBox
        Me.txtProxyIP4 = New System.Windows.Forms.TextBox
        Me.lblPort = New System.Windows.Forms.Label
        Me.txtProxyPort = New System.Windows.Forms.TextBox
        Me.lblUserName = New System.Windows.Forms.Label
        Me.txtProxyUserName = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtProxyPassword = New System.Windows.Forms.TextBox
        Me.lblDomain = New System.Windows.Forms.Label
        Me.txtProxyDomain = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblAddress
        '
        Me.lblAddress.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblAddress.Location = New System.Drawing.Point(8, 12)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(100, 18)
        Me.lblAddress.Text = "Proxy Address"
        '
        'txtProxyIP1
        '
        Me.txtProxyIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyIP1.Location = New System.Drawing.Point(110, 10)
        Me.txtProxyIP1.Name = "txtProxyIP1"
        Me.txtProxyIP1.Size = New System.Drawing.Size(34, 21)
        Me.txtProxyIP1.TabIndex = 1
        Me.txtProxyIP1.MaxLength = 3
        '
        'txtProxyIP2
        '
        Me.txtProxyIP2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyIP2.Location = New System.Drawing.Point(148, 10)
        Me.txtProxyIP2.Name = "txtProxyIP2"
        Me.txtProxyIP2.Size = New System.Drawing.Size(34, 21)
        Me.txtProxyIP2.TabIndex = 2
        Me.txtProxyIP2.MaxLength = 3
        '
        'txtProxyIP3
        '
        Me.txtProxyIP3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyIP3.Location = New System.Drawing.Point(186, 10)
        Me.txtProxyIP3.Name = "txtProxyIP3"
        Me.txtProxyIP3.Size = New System.Drawing.Size(34, 21)
        Me.txtProxyIP3.TabIndex = 3
        Me.txtProxyIP3.MaxLength = 3
        '
        'txtProxyIP4
        '
        Me.txtProxyIP4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyIP4.Location = New System.Drawing.Point(224, 10)
        Me.txtProxyIP4.Name = "txtProxyIP4"
        Me.txtProxyIP4.Size = New System.Drawing.Size(34, 21)
        Me.txtProxyIP4.TabIndex = 4
        Me.txtProxyIP4.MaxLength = 3
        '
        'lblPort
        '
        Me.lblPort.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblPort.Location = New System.Drawing.Point(8, 39)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(100, 18)
        Me.lblPort.Text = "Port"
        '
        'txtProxyPort
        '
        Me.txtProxyPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyPort.Location = New System.Drawing.Point(110, 37)
        Me.txtProxyPort.Name = "txtProxyPort"
        Me.txtProxyPort.Size = New System.Drawing.Size(60, 21)
        Me.txtProxyPort.TabIndex = 5
        '
        'lblUserName
        '
        Me.lblUserName.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblUserName.Location = New System.Drawing.Point(8, 66)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(100, 18)
        Me.lblUserName.Text = "User Name"
        '
        'txtProxyUserName
        '
        Me.txtProxyUserName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyUserName.Location = New System.Drawing.Point(110, 64)
        Me.txtProxyUserName.Name = "txtProxyUserName"
        Me.txtProxyUserName.Size = New System.Drawing.Size(148, 21)
        Me.txtProxyUserName.TabIndex = 6
        '
        'lblPassword
        '
        Me.lblPassword.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblPassword.Location = New System.Drawing.Point(8, 93)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(100, 18)
        Me.lblPassword.Text = "Password"
        '
        'txtProxyPassword
        '
        Me.txtProxyPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyPassword.Location = New System.Drawing.Point(110, 91)
        Me.txtProxyPassword.Name = "txtProxyPassword"
        Me.txtProxyPassword.Size = New System.Drawing.Size(148, 21)
        Me.txtProxyPassword.TabIndex = 7
        Me.txtProxyPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'lblDomain
        '
        Me.lblDomain.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblDomain.Location = New System.Drawing.Point(8, 120)
        Me.lblDomain.Name = "lblDomain"
        Me.lblDomain.Size = New System.Drawing.Size(100, 18)
        Me.lblDomain.Text = "Domain"
        '
        'txtProxyDomain
        '
        Me.txtProxyDomain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyDomain.Location = New System.Drawing.Point(110, 118)
        Me.txtProxyDomain.Name = "txtProxyDomain"
        Me.txtProxyDomain.Size = New System.Drawing.Size(148, 21)
        Me.txtProxyDomain.TabIndex = 8
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Linen
        Me.btnCancel.Location = New System.Drawing.Point(124, 150)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.Linen
        Me.btnOk.Location = New System.Drawing.Point(194, 150)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(64, 23)
        Me.btnOk.TabIndex = 9
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'ProxySetup
        '
        Me.AcceptButton = Me.btnOk
        Me.BackColor = System.Drawing.Color.Orange
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(268, 184)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.txtProxyIP1)
        Me.Controls.Add(Me.txtProxyIP2)
        Me.Controls.Add(Me.txtProxyIP3)
        Me.Controls.Add(Me.txtProxyIP4)
        Me.Controls.Add(Me.lblPort)
        Me.Controls.Add(Me.txtProxyPort)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.txtProxyUserName)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtProxyPassword)
        Me.Controls.Add(Me.lblDomain)
        Me.Controls.Add(Me.txtProxyDomain)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProxySetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NorbeLia - Proxy"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents txtProxyIP1 As System.Windows.Forms.TextBox
    Friend WithEvents txtProxyIP2 As System.Windows.Forms.TextBox
    Friend WithEvents txtProxyIP3 As System.Windows.Forms.TextBox
    Friend WithEvents txtProxyIP4 As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents txtProxyPort As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtProxyUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtProxyPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblDomain As System.Windows.Forms.Label
    Friend WithEvents txtProxyDomain As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
End Class
