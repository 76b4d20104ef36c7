''' <summary>
''' The alert popup: a borderless, topmost window at the lower right of the working area that
''' shows a clickable title and text, a close mark and the program's name, and closes itself
''' after WaitTime milliseconds.
''' </summary>
Public Class NotifyWindow
    Inherits System.Windows.Forms.Form

    Public Event TitleClicked As EventHandler
    Public Event TextClicked As EventHandler

    Public TitleColor As Color = Color.Blue
    Public TitleFont As Font = SystemFonts.DefaultFont
    Public TitleHoverFont As Font = SystemFonts.DefaultFont
    Public closeColor As Color = Color.DarkBlue
    Public closeFont As Font = SystemFonts.DefaultFont
    Public closeHoverFont As Font = SystemFonts.DefaultFont
    Public HoverFont As Font = SystemFonts.DefaultFont
    Public LogoFont As Font = SystemFonts.DefaultFont
    Public TextColor As Color = Color.Black
    Public WaitTime As Integer = 6000
    Public WaitOnMouseOver As Boolean

    Private sTitle As String
    Private sText As String
    Private ptMouse As New Point(-1, -1)
    Private WithEvents tmrWait As New Timer

    Public Sub New(ByVal title As String, ByVal text As String)
        MyBase.New()
        sTitle = title & ""
        sText = text & ""
        FormBorderStyle = FormBorderStyle.None
        ShowInTaskbar = False
        TopMost = True
        StartPosition = FormStartPosition.Manual
        Me.Text = sTitle
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
    End Sub

    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Sub SetDimensions(ByVal width As Integer, ByVal height As Integer)
        Size = New Size(width, height)
    End Sub

    Public Sub Notify()
        AlignOverTray(Me)
        tmrWait.Interval = Math.Max(WaitTime, 1)
        Show()
        tmrWait.Start()
    End Sub

    Private ReadOnly Property TitleRect() As Rectangle
        Get
            Return New Rectangle(8, 6, Width - 36, 20)
        End Get
    End Property

    Private ReadOnly Property CloseRect() As Rectangle
        Get
            Return New Rectangle(Width - 22, 6, 16, 16)
        End Get
    End Property

    Private ReadOnly Property TextRect() As Rectangle
        Get
            Return New Rectangle(8, 30, Width - 16, Height - 52)
        End Get
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        g.Clear(BackColor)
        g.DrawRectangle(Pens.Black, 0, 0, Width - 1, Height - 1)
        Using brTitle As New SolidBrush(TitleColor), brClose As New SolidBrush(closeColor), brText As New SolidBrush(TextColor)
            g.DrawString(sTitle, If(TitleRect.Contains(ptMouse), TitleHoverFont, TitleFont), brTitle, TitleRect)
            g.DrawString("X", If(CloseRect.Contains(ptMouse), closeHoverFont, closeFont), brClose, CloseRect)
            g.DrawString(sText, If(TextRect.Contains(ptMouse), HoverFont, Font), brText, TextRect)
            g.DrawString(Application.ProductName, LogoFont, brText, 8, Height - 20)
        End Using
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        ptMouse = e.Location
        Cursor = If(TitleRect.Contains(ptMouse) OrElse CloseRect.Contains(ptMouse) OrElse TextRect.Contains(ptMouse), Cursors.Hand, Cursors.Default)
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        ptMouse = New Point(-1, -1)
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        If CloseRect.Contains(e.Location) Then
            Close()
        ElseIf TitleRect.Contains(e.Location) Then
            RaiseEvent TitleClicked(Me, EventArgs.Empty)
        ElseIf TextRect.Contains(e.Location) Then
            RaiseEvent TextClicked(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub tmrWait_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrWait.Tick
        If WaitOnMouseOver AndAlso ClientRectangle.Contains(PointToClient(Cursor.Position)) Then Exit Sub
        tmrWait.Stop()
        Close()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then tmrWait.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
