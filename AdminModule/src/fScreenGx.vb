Public Class fScreenGx
    Public Image As Image
    Public ImageDelta As Image
    Public RectEnable As Boolean

    '----------------------------------------------------
    Private pts As Point
    Private pte As Point
    Public RectangleValid As Boolean
    '----------------------------------------------------
    Private _Rt As Rectangle

    Public Sub New()
        InitializeComponent()
        AddHandler pb1.MouseUp, AddressOf pb1_MouseUp
    End Sub

    Public Property RectangleData() As Rectangle
        Get
            Return _Rt
        End Get
        Set(ByVal value As Rectangle)
            _Rt = value
            ' Repaint at once so the new frame shows.
            pb1.Refresh()
        End Set
    End Property

    Private Sub pb1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pb1.Resize
        Dim r As Size = pb1.Size
        r.Height = r.Height + 70
        Using g As Graphics = CreateGraphics()
            g.Clear(Color.FromArgb(235, 228, 255))
        End Using
    End Sub

    Private Sub pb1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pb1.MouseDown
        pte = New Point()
        RectangleValid = False
        pts = Me.PointToClient(MousePosition)
        Me.Cursor = Cursors.Cross
    End Sub
    ''' <summary>
    ''' End of the region drag (wired in New): the area runs from the MouseDown point to here.
    ''' </summary>
    Private Sub pb1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        pte = Me.PointToClient(MousePosition)
        RectEnable = True
        _Rt = New Rectangle(pts.X, pts.Y, pte.X - pts.X, pte.Y - pts.Y)
        pb1.Refresh()
        Me.Cursor = Cursors.Arrow
    End Sub
    Private Sub pb1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pb1.Paint

        ' The frame is drawn only for a non-empty area while RectEnable is set, and drawing it
        ' marks the selection as valid.
        If _Rt.Width > 0 And _Rt.Height > 0 And RectEnable = True Then
            Dim r As Rectangle = _Rt
            r.X = r.X - 2 : r.Y = r.Y - 2
            r.Width = r.Width + 4 : r.Height = r.Height + 4
            RectangleValid = True
            Dim B As New Drawing2D.LinearGradientBrush(_Rt, Color.Purple, Color.Blue, Drawing2D.LinearGradientMode.Horizontal)
            Dim pn As New Pen(B)
            e.Graphics.DrawRectangle(pn, _Rt)
            pn.Dispose()
            B.Dispose()
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        RectangleValid = False
        Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' A zero width or a zero height makes the product zero, so either one counts as no area
        ' chosen.
        If _Rt.Height * _Rt.Width = 0 Then
            MsgBox("Choose area is not set. Select an area then try again.")
            Return
        End If

        ' Hide the gradient frame and let the repaint finish before grabbing, so the frame is not
        ' captured into ImageDelta.
        RectEnable = False
        pb1.Refresh()
        Application.DoEvents()

        ImageDelta = mMain.Grab_Area(Me.Handle.ToInt32, _Rt)

        ' Show the frame again once the capture is taken.
        RectEnable = True
        pb1.Refresh()
        Application.DoEvents()

        Close()


    End Sub


    Private Sub fScreenGx_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pb1.Image = Image
        If _Rt.IsEmpty = False Then
            pts = _Rt.Location
            pte = New Point()
            ' pte holds the size, not the far corner: a rectangle at (10,20) that is 100x50 gives
            ' pte = (100,50).
            pte.X = _Rt.Right - _Rt.Location.X
            pte.Y = _Rt.Bottom - _Rt.Location.Y
            RectEnable = True
            RectangleValid = True
        End If

    End Sub
End Class
