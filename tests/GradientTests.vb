''' <summary>
''' Checks Gradient.ColorAt on a black-to-white gradient: 0, 0.5 and 1 give black, mid grey and
''' white, and positions beyond the range give the colour of their wrapped position.
''' </summary>
Public Class GradientTests

    <Fact()> _
    Public Sub ColorAtBlendsFromStartToEndAndWrapsValuesOutsideMinusOneToOne()
        Dim grd As New Cytetix.Gradient With {.StartColor = Color.FromArgb(255, 0, 0, 0), .EndColor = Color.FromArgb(255, 255, 255, 255)}
        Assert.Equal(Color.FromArgb(255, 0, 0, 0), grd.ColorAt(0))
        ' Half of 255 is 127.5, which the test expects as 128.
        Assert.Equal(Color.FromArgb(255, 128, 128, 128), grd.ColorAt(0.5))
        Assert.Equal(Color.FromArgb(255, 255, 255, 255), grd.ColorAt(1))
        ' Scaled by 100 and wrapped into 0 to 100: 1.5 and -1.5 give 50, 2.25 gives 25.
        Assert.Equal(grd.ColorAt(0.5), grd.ColorAt(1.5))
        Assert.Equal(grd.ColorAt(0.5), grd.ColorAt(-1.5))
        Assert.Equal(grd.ColorAt(0.25), grd.ColorAt(2.25))
    End Sub

End Class
