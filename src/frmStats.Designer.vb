<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStats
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStats))
        Me.pnl1 = New System.Windows.Forms.Panel
        Me.lblTroubleTickets = New System.Windows.Forms.Label
        Me.lblTic = New System.Windows.Forms.Label
        Me.lblChatSessions = New System.Windows.Forms.Label
        Me.lblCallRequests = New System.Windows.Forms.Label
        Me.lblPageViews = New System.Windows.Forms.Label
        Me.lblVisitors = New System.Windows.Forms.Label
        Me.lblCha = New System.Windows.Forms.Label
        Me.lblCal = New System.Windows.Forms.Label
        Me.lblPag = New System.Windows.Forms.Label
        Me.lblVis = New System.Windows.Forms.Label
        Me.lblMessage = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.chkRemember = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.mainTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblTicketsHour = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblChatSessionsHour = New System.Windows.Forms.Label
        Me.lblCallRequestsHour = New System.Windows.Forms.Label
        Me.lblPageViewsHour = New System.Windows.Forms.Label
        Me.lblVisitorsHour = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.pnl1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl1
        '
        Me.pnl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl1.Controls.Add(Me.lblTroubleTickets)
        Me.pnl1.Controls.Add(Me.lblTic)
        Me.pnl1.Controls.Add(Me.lblChatSessions)
        Me.pnl1.Controls.Add(Me.lblCallRequests)
        Me.pnl1.Controls.Add(Me.lblPageViews)
        Me.pnl1.Controls.Add(Me.lblVisitors)
        Me.pnl1.Controls.Add(Me.lblCha)
        Me.pnl1.Controls.Add(Me.lblCal)
        Me.pnl1.Controls.Add(Me.lblPag)
        Me.pnl1.Controls.Add(Me.lblVis)
        Me.pnl1.Controls.Add(Me.lblMessage)
        Me.pnl1.Controls.Add(Me.lblTitle)
        Me.pnl1.Controls.Add(Me.chkRemember)
        Me.pnl1.Location = New System.Drawing.Point(10, 6)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(240, 158)
        Me.pnl1.TabIndex = 4
        '
        'lblTroubleTickets
        '
        Me.lblTroubleTickets.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblTroubleTickets.Location = New System.Drawing.Point(156, 132)
        Me.lblTroubleTickets.Name = "lblTroubleTickets"
        Me.lblTroubleTickets.Size = New System.Drawing.Size(39, 17)
        Me.lblTroubleTickets.TabIndex = 17
        Me.lblTroubleTickets.Text = "0"
        '
        'lblTic
        '
        Me.lblTic.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblTic.Location = New System.Drawing.Point(34, 132)
        Me.lblTic.Name = "lblTic"
        Me.lblTic.Size = New System.Drawing.Size(109, 17)
        Me.lblTic.TabIndex = 16
        Me.lblTic.Text = "Trouble Tickets:"
        '
        'lblChatSessions
        '
        Me.lblChatSessions.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblChatSessions.Location = New System.Drawing.Point(156, 92)
        Me.lblChatSessions.Name = "lblChatSessions"
        Me.lblChatSessions.Size = New System.Drawing.Size(39, 17)
        Me.lblChatSessions.TabIndex = 15
        Me.lblChatSessions.Text = "0"
        '
        'lblCallRequests
        '
        Me.lblCallRequests.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblCallRequests.Location = New System.Drawing.Point(156, 112)
        Me.lblCallRequests.Name = "lblCallRequests"
        Me.lblCallRequests.Size = New System.Drawing.Size(39, 17)
        Me.lblCallRequests.TabIndex = 14
        Me.lblCallRequests.Text = "0"
        '
        'lblPageViews
        '
        Me.lblPageViews.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblPageViews.Location = New System.Drawing.Point(156, 72)
        Me.lblPageViews.Name = "lblPageViews"
        Me.lblPageViews.Size = New System.Drawing.Size(39, 17)
        Me.lblPageViews.TabIndex = 13
        Me.lblPageViews.Text = "0"
        '
        'lblVisitors
        '
        Me.lblVisitors.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblVisitors.Location = New System.Drawing.Point(156, 52)
        Me.lblVisitors.Name = "lblVisitors"
        Me.lblVisitors.Size = New System.Drawing.Size(39, 17)
        Me.lblVisitors.TabIndex = 12
        Me.lblVisitors.Text = "0"
        '
        'lblCha
        '
        Me.lblCha.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblCha.Location = New System.Drawing.Point(34, 92)
        Me.lblCha.Name = "lblCha"
        Me.lblCha.Size = New System.Drawing.Size(109, 17)
        Me.lblCha.TabIndex = 11
        Me.lblCha.Text = "Chat Sessions:"
        '
        'lblCal
        '
        Me.lblCal.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblCal.Location = New System.Drawing.Point(33, 112)
        Me.lblCal.Name = "lblCal"
        Me.lblCal.Size = New System.Drawing.Size(112, 17)
        Me.lblCal.TabIndex = 10
        Me.lblCal.Text = "Call Requests:"
        '
        'lblPag
        '
        Me.lblPag.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblPag.Location = New System.Drawing.Point(34, 72)
        Me.lblPag.Name = "lblPag"
        Me.lblPag.Size = New System.Drawing.Size(87, 17)
        Me.lblPag.TabIndex = 9
        Me.lblPag.Text = "Page Views:"
        '
        'lblVis
        '
        Me.lblVis.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblVis.Location = New System.Drawing.Point(34, 52)
        Me.lblVis.Name = "lblVis"
        Me.lblVis.Size = New System.Drawing.Size(71, 17)
        Me.lblVis.TabIndex = 8
        Me.lblVis.Text = "Visitors:"
        '
        'lblMessage
        '
        Me.lblMessage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblMessage.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.Black
        Me.lblMessage.Location = New System.Drawing.Point(8, 24)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(224, 16)
        Me.lblMessage.TabIndex = 7
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(44, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(152, 16)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "Today's Stats"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkRemember
        '
        Me.chkRemember.Checked = True
        Me.chkRemember.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRemember.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.chkRemember.Location = New System.Drawing.Point(240, 96)
        Me.chkRemember.Name = "chkRemember"
        Me.chkRemember.Size = New System.Drawing.Size(128, 24)
        Me.chkRemember.TabIndex = 6
        Me.chkRemember.Text = "Remember Me"
        Me.chkRemember.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Linen
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.btnOk)
        Me.Panel1.Location = New System.Drawing.Point(10, 332)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(240, 40)
        Me.Panel1.TabIndex = 12
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Linen
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(5, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(80, 24)
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.Orange
        Me.btnOk.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(176, 8)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(56, 23)
        Me.btnOk.TabIndex = 8
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'mainTimer
        '
        Me.mainTimer.Enabled = True
        Me.mainTimer.Interval = 42000
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 313)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 17)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "WelbeRioCHAT Account stats are displayed every hour"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblTicketsHour)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.lblChatSessionsHour)
        Me.Panel2.Controls.Add(Me.lblCallRequestsHour)
        Me.Panel2.Controls.Add(Me.lblPageViewsHour)
        Me.Panel2.Controls.Add(Me.lblVisitorsHour)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Location = New System.Drawing.Point(10, 168)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(240, 143)
        Me.Panel2.TabIndex = 18
        '
        'lblTicketsHour
        '
        Me.lblTicketsHour.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblTicketsHour.Location = New System.Drawing.Point(156, 116)
        Me.lblTicketsHour.Name = "lblTicketsHour"
        Me.lblTicketsHour.Size = New System.Drawing.Size(39, 17)
        Me.lblTicketsHour.TabIndex = 17
        Me.lblTicketsHour.Text = "0"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(34, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 17)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Trouble Tickets:"
        '
        'lblChatSessionsHour
        '
        Me.lblChatSessionsHour.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblChatSessionsHour.Location = New System.Drawing.Point(156, 76)
        Me.lblChatSessionsHour.Name = "lblChatSessionsHour"
        Me.lblChatSessionsHour.Size = New System.Drawing.Size(39, 17)
        Me.lblChatSessionsHour.TabIndex = 15
        Me.lblChatSessionsHour.Text = "0"
        '
        'lblCallRequestsHour
        '
        Me.lblCallRequestsHour.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblCallRequestsHour.Location = New System.Drawing.Point(156, 96)
        Me.lblCallRequestsHour.Name = "lblCallRequestsHour"
        Me.lblCallRequestsHour.Size = New System.Drawing.Size(39, 17)
        Me.lblCallRequestsHour.TabIndex = 14
        Me.lblCallRequestsHour.Text = "0"
        '
        'lblPageViewsHour
        '
        Me.lblPageViewsHour.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblPageViewsHour.Location = New System.Drawing.Point(156, 56)
        Me.lblPageViewsHour.Name = "lblPageViewsHour"
        Me.lblPageViewsHour.Size = New System.Drawing.Size(39, 17)
        Me.lblPageViewsHour.TabIndex = 13
        Me.lblPageViewsHour.Text = "0"
        '
        'lblVisitorsHour
        '
        Me.lblVisitorsHour.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblVisitorsHour.Location = New System.Drawing.Point(156, 36)
        Me.lblVisitorsHour.Name = "lblVisitorsHour"
        Me.lblVisitorsHour.Size = New System.Drawing.Size(39, 17)
        Me.lblVisitorsHour.TabIndex = 12
        Me.lblVisitorsHour.Text = "0"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(34, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(109, 17)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Chat Sessions:"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(33, 96)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(112, 17)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Call Requests:"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(34, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(87, 17)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Page Views:"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(34, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 17)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Visitors:"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(44, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(152, 16)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Last Hour Stats"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CheckBox1
        '
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(240, 96)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(128, 24)
        Me.CheckBox1.TabIndex = 6
        Me.CheckBox1.Text = "Remember Me"
        Me.CheckBox1.Visible = False
        '
        'frmStats
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(5.0!, 9.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Orange
        Me.ClientSize = New System.Drawing.Size(260, 378)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnl1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmStats"
        Me.Opacity = 0.8
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "WelbeRioCHAT | Today's Stats"
        Me.TopMost = True
        Me.pnl1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnl1 As System.Windows.Forms.Panel
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents chkRemember As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lblCal As System.Windows.Forms.Label
    Friend WithEvents lblPag As System.Windows.Forms.Label
    Friend WithEvents lblVis As System.Windows.Forms.Label
    Friend WithEvents lblCha As System.Windows.Forms.Label
    Friend WithEvents lblChatSessions As System.Windows.Forms.Label
    Friend WithEvents lblCallRequests As System.Windows.Forms.Label
    Friend WithEvents lblPageViews As System.Windows.Forms.Label
    Friend WithEvents lblVisitors As System.Windows.Forms.Label
    Friend WithEvents lblTroubleTickets As System.Windows.Forms.Label
    Friend WithEvents lblTic As System.Windows.Forms.Label
    Friend WithEvents mainTimer As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblTicketsHour As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblChatSessionsHour As System.Windows.Forms.Label
    Friend WithEvents lblCallRequestsHour As System.Windows.Forms.Label
    Friend WithEvents lblPageViewsHour As System.Windows.Forms.Label
    Friend WithEvents lblVisitorsHour As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
End Class
