' Each job of Form1 run as the program joins it; the tests share the display, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests

    <Fact>
    Public Sub MainOpensForm1WithButton1()
        Dim seen As Form = Nothing
        Dim hasButton1 As Boolean
        Dim closeFirstForm As EventHandler = Sub(sender, e)
                                                 ' Checking seen first means only the first form
                                                 ' found is recorded and closed, even though Idle
                                                 ' keeps firing.
                                                 If seen Is Nothing AndAlso Application.OpenForms.Count > 0 Then
                                                     seen = Application.OpenForms(0)
                                                     hasButton1 = seen.Controls.ContainsKey("Button1")
                                                     seen.Close()
                                                 End If
                                             End Sub
        ' Application.Idle is a shared static event, so the handler is attached before Form1.Main
        ' is entered; the test thread gets no control back until that call returns, and closing
        ' the first open form is what lets it finish.
        AddHandler Application.Idle, closeFirstForm
        Try
            Form1.Main()
        Finally
            ' Removing in Finally keeps a failing Main from leaving this handler to close forms in
            ' later tests.
            RemoveHandler Application.Idle, closeFirstForm
        End Try
        Assert.IsType(Of Form1)(seen)
        Assert.True(hasButton1)
    End Sub

    <Fact>
    Public Sub PaintFillsTheMovedRegionOverTheBackground()
        Using form As New Form1 With {.ClientSize = New Size(650, 650)}, bitmap As New Bitmap(650, 650)
            ' DrawToBitmap renders the form without showing it. The point (150, 200) must come out
            ' dark blue (R and G under 40, B over 120), while (5, 400) must match BackColor
            ' exactly.
            form.DrawToBitmap(bitmap, New Rectangle(0, 0, 650, 650))
            Dim region2 As Color = bitmap.GetPixel(150, 200)
            Assert.True(region2.R < 40 AndAlso region2.G < 40 AndAlso region2.B > 120, region2.ToString())
            Assert.Equal(form.BackColor.ToArgb(), bitmap.GetPixel(5, 400).ToArgb())
        End Using
    End Sub

    ' Clicks Button1 on a shown Form1, presses the colour dialog's button with the given text and
    ' returns the form's BackColor after that.
    Private Shared Function BackColorAfterClick(ByVal press As String) As Color
        Using form As New Form1
            form.Show()
            Dim pressInDialog As EventHandler = Sub(sender, e)
                                                    ' The dialog is taken as the last open form. If no
                                                    ' button has the given text, the null-conditional
                                                    ' call does nothing and the next Idle tries again.
                                                    Dim dialog = Application.OpenForms.OfType(Of Form).Last()
                                                    dialog.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = press)?.PerformClick()
                                                End Sub
            AddHandler Application.Idle, pressInDialog
            Try
                ' PerformClick does not return while the dialog is open, so the Idle handler must
                ' close it by pressing a button.
                CType(form.Controls("Button1"), Button).PerformClick()
            Finally
                RemoveHandler Application.Idle, pressInDialog
            End Try
            Return form.BackColor
        End Using
    End Function

    <Fact>
    Public Sub Button1ClickSetsBackColorOnOkOnly()
        Assert.Equal(Form.DefaultBackColor, BackColorAfterClick("Cancel"))
        ' The values are compared with ToArgb because Color equality also compares whether a
        ' colour is named, and a colour coming back from the dialog may not be the named
        ' RosyBrown.
        Assert.Equal(Color.RosyBrown.ToArgb(), BackColorAfterClick("OK").ToArgb())
    End Sub

    <Fact>
    Public Sub Button1PaintsBlueEllipseInsetThreePixels()
        Using form As New Form1, bitmap As New Bitmap(56, 32)
            form.Controls("Button1").DrawToBitmap(bitmap, New Rectangle(0, 0, 56, 32))
            ' On the 56 by 32 button, (3, 16) is the left edge at mid-height, three pixels in. The
            ' corner (0, 0) lies outside the ellipse and must differ from it.
            Dim edge As Color = bitmap.GetPixel(3, 16)
            Assert.True(edge.B > 150 AndAlso edge.R < 100, edge.ToString())
            Assert.NotEqual(edge.ToArgb(), bitmap.GetPixel(0, 0).ToArgb())
        End Using
    End Sub

    ' Notes the clip rectangle of each paint.
    Private Class PaintNotingForm
        Inherits Form1
        Public ReadOnly Clips As New List(Of Rectangle)
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Clips.Add(e.ClipRectangle)
            MyBase.OnPaint(e)
        End Sub
    End Class

    <Fact>
    Public Sub ResizeRepaintsTheWholeClientArea()
        Using form As New PaintNotingForm
            form.Show()
            ' Update and DoEvents flush the first paint, so Clips holds only the paints caused by
            ' the resize.
            form.Update()
            Application.DoEvents()
            form.Clips.Clear()
            form.Width += 100
            form.Update()
            ' The whole ClientRectangle must appear as a clip, which shows the resize invalidated
            ' everything and not just the new strip.
            Assert.Contains(form.ClientRectangle, form.Clips)
        End Using
    End Sub

End Class
