Imports System.Drawing.Drawing2D
Public Class cScreenGx

    Public Image As System.Drawing.Image
    Public ImageDelta As System.Drawing.Image
    Public RectEnable As Boolean
    Private pts, pte As Point
    Public RectangleValid As Boolean

    Public Sub New(ByVal pImage As Bitmap)
        MyBase.New()


        'This call is required by the Windows Form Designer.
        InitializeComponent()


        Image = pImage
        pb1.Image = pImage
        pb1.Refresh()

        'Add any initialization after the InitializeComponent() call


    End Sub

    Public Sub New(ByVal pImage As Bitmap, ByVal Rect As Rectangle)
        MyBase.New()


        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Image = pImage
        _Rt = Rect
        pts = Rect.Location
        pte = New Point
        ' Here pte holds the width and height, e.g. Rect 10,20,100,50 gives pte 100,50, while
        ' MouseUp stores an absolute point.
        pte.X = Rect.Right - Rect.Location.X
        pte.Y = Rect.Bottom - Rect.Location.Y
        RectEnable = True
        RectangleValid = True
        pb1.Image = pImage
        pb1.Refresh()


        'Add any initialization after the InitializeComponent() call


    End Sub


    Private _Rt As Rectangle
    Public Property RectangleData() As Rectangle
        Get
            Return _Rt
        End Get
        Set(ByVal Value As Rectangle)
            _Rt = Value
            pb1.Refresh()
        End Set
    End Property

    Private Sub pb1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pb1.Resize
        Dim sz As System.Drawing.Size = pb1.Size
        ' Leaves a 70-pixel strip below the picture for the buttons.
        sz.Height += 70
        Me.Size = sz

        Using g As Graphics = Me.CreateGraphics
            g.Clear(Color.FromArgb(235, 228, 255))
        End Using

        ' With width 300, Cancel sits at 160 and Save at 226.
        cmdCancel.Left = Me.Width - 140
        cmdCancel.Top = pb1.Height + 10
        cmdSave.Top = pb1.Height + 10
        cmdSave.Left = cmdCancel.Left + cmdCancel.Width + 10
    End Sub

    Private Sub pb1_MouseDown(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles pb1.MouseDown

        pte = New Point
        ' Stays False until a paint draws a rectangle with positive size.
        RectangleValid = False
        ' Client coordinates of the form; they match pb1 coordinates only because pb1 sits at 0,0.
        pts = Me.PointToClient(MousePosition)
        Me.Cursor = Cursors.Cross
    End Sub

    Private Sub pb1_MouseUp(ByVal sender As Object, _
ByVal e As System.Windows.Forms.MouseEventArgs) _
Handles pb1.MouseUp
        pte = Me.PointToClient(MousePosition)
        RectEnable = True
        _Rt = New Rectangle(pts.X, pts.Y, _
          pte.X - pts.X, pte.Y - pts.Y)
        pb1.Refresh()
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub pb1_Paint(ByVal sender As Object, _
ByVal e As System.Windows.Forms.PaintEventArgs) _
Handles pb1.Paint
        ' A drag up or left gives a negative width or height, so nothing is drawn and
        ' RectangleValid stays False.
        If _Rt.Width > 0 And _Rt.Height > 0 And RectEnable Then
            Dim rt As Rectangle = _Rt
            With rt
                .X -= 2
                .Y -= 2
                .Width += 4
                .Height += 4
            End With
            RectangleValid = True
            Dim brush As New LinearGradientBrush(_Rt, Color.Purple, Color.Blue, LinearGradientMode.Horizontal)
            Dim pen As New Pen(brush)
            e.Graphics.DrawRectangle(pen, _Rt)
            pen.Dispose()
            brush.Dispose()
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        RectangleValid = False
        Me.Close()
    End Sub


    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Hide the outline and let the repaint run before grabbing, so the frame is not part of
        ' the image.
        RectEnable = False
        pb1.Refresh()
        Application.DoEvents()

        ImageDelta = Core.Grab_Area(Me.Handle.ToInt32, _Rt)
        RectEnable = True
        pb1.Refresh()
        Application.DoEvents()
        Me.Close()
    End Sub
End Class
