<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebBrowser
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            wbOperator.Dispose()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWebBrowser))
        Me.btnHide = New System.Windows.Forms.Button
        Me.wbOperator = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'btnHide
        '
        Me.btnHide.AutoSize = True
        Me.btnHide.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnHide.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHide.Location = New System.Drawing.Point(602, 0)
        Me.btnHide.Margin = New System.Windows.Forms.Padding(0)
        Me.btnHide.Name = "btnHide"
        Me.btnHide.Size = New System.Drawing.Size(22, 25)
        Me.btnHide.TabIndex = 1
        Me.btnHide.Text = "-"
        Me.btnHide.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnHide.UseVisualStyleBackColor = True
        Me.btnHide.Visible = False
        '
        'wbOperator
        '
        Me.wbOperator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbOperator.Location = New System.Drawing.Point(0, 0)
        Me.wbOperator.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbOperator.Name = "wbOperator"
        Me.wbOperator.ScriptErrorsSuppressed = True
        Me.wbOperator.Size = New System.Drawing.Size(946, 496)
        Me.wbOperator.TabIndex = 0
        Me.wbOperator.Url = New System.Uri("http://www.helpdesk.example/webservices/blank.htm", System.UriKind.Absolute)
        '
        'frmWebBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.ClientSize = New System.Drawing.Size(946, 496)
        Me.Controls.Add(Me.btnHide)
        Me.Controls.Add(Me.wbOperator)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWebBrowser"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wbOperator As System.Windows.Forms.WebBrowser
    Friend WithEvents btnHide As System.Windows.Forms.Button
End Class
