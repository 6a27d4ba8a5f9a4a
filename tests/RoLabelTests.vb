''' <summary>
''' Checks how RoLabel draws and how its Angle setter works. The first test lays a label turned 90
''' degrees out on a shown form, renders it into a bitmap and finds the box that holds its dark
''' pixels. The second test checks that an out-of-range angle throws.
''' </summary>
Public Class RoLabelTests

    <Fact()> Public Sub PaintsTheTextTurnedByAngle()
        Dim label As New RoLabel
        label.Size = New Size(24, 104)
        label.Angle = 90
        label.LabelText = "Slidebar"
        label.BackColor = Color.White
        label.ForeColor = Color.Black
        Using f As Form = Host.Show(label), bmp As New Bitmap(24, 104)
            label.DrawToBitmap(bmp, New Rectangle(0, 0, 24, 104))
            ' The bounds of the dark ink inside the border.
            Dim left As Integer = 24, right As Integer = -1, top As Integer = 104, bottom As Integer = -1
            ' Three-pixel margins on every side of the 24 by 104 image are skipped.
            For x As Integer = 3 To 20
                For y As Integer = 3 To 100
                    If bmp.GetPixel(x, y).GetBrightness() < 0.3 Then
                        left = Math.Min(left, x) : right = Math.Max(right, x)
                        top = Math.Min(top, y) : bottom = Math.Max(bottom, y)
                    End If
                Next
            Next
            Assert.True(right >= left, "no text was drawn")
            ' Turned text must be more than three times taller than wide.
            Assert.True(bottom - top > 3 * (right - left), "the text does not stand upright")
        End Using
    End Sub

    <Fact()> Public Sub AngleAbove360ThrowsAndKeepsTheOldAngle()
        Dim label As New RoLabel
        label.Angle = -360
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() label.Angle = 361)
        ' The failed set keeps -360, which shows -360 itself is in range.
        Assert.Equal(-360.0!, label.Angle)
    End Sub

End Class
