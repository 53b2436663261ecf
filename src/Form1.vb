Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Public Class Form1

    ''' <summary>
    ''' Common dialogs such as ColorDialog need a single-threaded apartment, so this is set before
    ''' Application.Run creates the form.
    ''' </summary>
    <STAThread()>
    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New Form1)
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles Button1.Click

        ' ShowDialog blocks until the picker closes; Cancel leaves the background colour
        ' unchanged.
        Dim result As DialogResult = ColorDialog1.ShowDialog()
        If result = DialogResult.OK Then _
           Me.BackColor = ColorDialog1.Color


    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Form1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    
    Private Sub Button1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Button1.Paint
        Dim g As Graphics = e.Graphics
        ' The ellipse is inset 3 pixels on each side so the 2-pixel pen stays inside the button,
        ' e.g. a 56x32 button gives 50x26 at (3,3), whatever part of it is repainted.
        Dim width As Integer = Button1.ClientSize.Width
        Dim height As Integer = Button1.ClientSize.Height

        ' Draw an ellipse in a thin, blue pen.
        g.SmoothingMode = SmoothingMode.HighQuality
        Using bluePen As New Pen(Color.Blue, 2)
            g.DrawEllipse(bluePen, 3, 3, width - 6, height - 6)
        End Using
    End Sub

    'Focus on drawing on the painting area using Custom GDI+ Drawings
    'Specify the objects to be used for drawing
    'Put the drawing objects in control by drawing the containers and edit them.

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim clipLeft As Integer = g.VisibleClipBounds.Left
        Dim clipTop As Integer = g.VisibleClipBounds.Top
        Dim clipwidth As Integer = g.VisibleClipBounds.Width
        Dim clipHeight As Integer = g.VisibleClipBounds.Height
        ' The clip bounds are read above, before ResetClip removes the Graphics clip.
        g.ResetClip()
        g.Flush()
        ' These quality settings affect only the drawing calls that follow.
        g.PixelOffsetMode = PixelOffsetMode.HighQuality
        g.SmoothingMode = SmoothingMode.HighQuality
        g.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
        Dim p1 As New Pen(Color.Blue, 10)
        p1.StartCap = LineCap.ArrowAnchor
        p1.EndCap = LineCap.NoAnchor
        p1.LineJoin = LineJoin.MiterClipped
        p1.DashCap = DashCap.Triangle
        p1.DashStyle = DashStyle.Dot
        p1.DashOffset = 5!
        g.DrawRectangle(p1, 300, 100, 100, 100)

        ' The gradient spans only 20 pixels and tiles, so the 100-pixel ellipse shows about five
        ' repeated bands.
        Dim rect As New Rectangle(50, 50, 20, 20)
        Dim b As New LinearGradientBrush(rect, _
            Color.DarkBlue, Color.Blue, LinearGradientMode.Horizontal)
        g.FillEllipse(b, 20, 20, 100, 100)

        'Create a hatchstyle brush
        Dim lineBrush As HatchBrush = New HatchBrush(HatchStyle.Cross, Color.Red, Color.Transparent)

        'create a textured brush with an input bitmap image
        Dim MyImage As Bitmap = New Bitmap(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Soap Bubbles.bmp"))
        Dim sameBrush As TextureBrush = New TextureBrush(MyImage)

        '**********************************************************************************************
        g.FillRectangle(lineBrush, 10, 10, 600, 600)


        'Now draw the image to the screen along with the filled rectangle
        g.DrawImage(MyImage, New Point() {New Point(0, 0), New Point(60, 0), New Point(80, 80)})

        'Create a textured pen and use it to draw a closed curve
        Using curveBrush As New TextureBrush(MyImage), curvePen As New Pen(curveBrush, 20)
            g.DrawClosedCurve(curvePen, New Point() {New Point(100, 200), New Point(150, 270), New Point(200, 180), New Point(250, 300)})
        End Using

        'You can make use of transparency in brushes and pens to achieve translucent drawing images on a given object or background.
        Using polygonPen As New Pen(Color.FromArgb(150, Color.LightCyan), 6)
            g.DrawPolygon(polygonPen, New Point() {New Point(200, 50), New Point(150, 70), New Point(200, 90), New Point(260, 80), New Point(250, 60)})
        End Using

        ' The texture brush fills the glyphs with the bitmap instead of a solid colour.
        Using textFont As New Font("Arial", 24, FontStyle.Italic, GraphicsUnit.Point)
            g.DrawString("This is a test", textFont, sameBrush, 200, 200)
        End Using

        '**********************************************************************************************

        Dim myPath As New GraphicsPath

        myPath.StartFigure()
        myPath.AddLine(New PointF(100, 100), New PointF(50, 150))
        ' The curve begins where the line ends, and CloseFigure joins it back to (100,100).
        myPath.AddCurve(New Point() {New Point(50, 150), New Point(100, 200), New Point(150, 150)})
        myPath.CloseFigure()

        ' The default Alternate fill mode can leave overlaps between the ellipse and the crossing
        ' lines unfilled.
        myPath.StartFigure()
        myPath.AddEllipse(100, 210, 100, 50)
        myPath.AddLine(100, 210, 150, 300)
        myPath.AddLine(150, 300, 200, 210)
        myPath.AddLine(200, 210, 150, 350)
        myPath.AddLine(150, 350, 100, 210)
        myPath.CloseFigure()

        'Make up a region
        Dim region1 As Region = New Region(myPath)

        'fill the region using the linear gradient brush, b in the graphics object g
        g.FillRegion(b, region1)

        'Get the data stream that represents the region
        Dim TestData As RegionData = region1.GetRegionData()

        'instantiate the string s; ISO-8859-1 keeps every byte, where ASCII turns those above 127 into "?"
        Dim s As String = System.Text.Encoding.GetEncoding(28591).GetString(TestData.Data)

        'assign the bytes of s to the region data

        TestData.Data = System.Text.Encoding.GetEncoding(28591).GetBytes(s)

        'Instantiate the region
        Dim region2 As Region = New Region(TestData)

        ' Translate moves the region itself 50 pixels right and down.
        region2.Translate(50, 50)

        'Fill the region by using the LinearGradientBrush object b in the graphics object g
        g.FillRegion(b, region2)

        ' Dispose what this paint made, so GDI+ handles don't pile up and the bitmap's file is released.
        region2.Dispose()
        region1.Dispose()
        myPath.Dispose()
        sameBrush.Dispose()
        MyImage.Dispose()
        lineBrush.Dispose()
        b.Dispose()
        p1.Dispose()
    End Sub

 
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Repaints the whole client area, not just the newly exposed strip.
        Me.Invalidate()

    End Sub

End Class
