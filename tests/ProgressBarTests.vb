Imports Cytetix.Win

Public Class ProgressBarTests

    ''' <summary>
    ''' A bar 141 by 21 with no border paints its bar in the 140 by 20 pixels from 0,0.
    ''' </summary>
    Private Shared Function NewBar() As Cytetix.Win.ProgressBar
        Return New Cytetix.Win.ProgressBar With {.Size = New Size(141, 21), .BorderStyle = BorderStyle.None, .BackColor = Color.White}
    End Function

    ''' <summary>
    ''' DrawToBitmap renders the bar without a window, so these tests need no form.
    ''' </summary>
    Private Shared Function Paint(ByVal bar As Cytetix.Win.ProgressBar) As Bitmap
        Dim bmp As New Bitmap(bar.Width, bar.Height)
        bar.DrawToBitmap(bmp, New Rectangle(0, 0, bar.Width, bar.Height))
        Return bmp
    End Function

    Private Shared Sub AssertNear(ByVal expected As Color, ByVal actual As Color)
        Dim iTolerance As Integer = 40
        ' Each channel may differ by 40, so Blue (0,0,255) accepts (30,10,220).
        Assert.True(Math.Abs(CInt(expected.R) - actual.R) <= iTolerance AndAlso Math.Abs(CInt(expected.G) - actual.G) <= iTolerance AndAlso Math.Abs(CInt(expected.B) - actual.B) <= iTolerance, _
                    String.Format("expected about {0}, painted {1}", expected, actual))
    End Sub

    ''' <summary>
    ''' Row-major ARGB values, so two paintings compare element by element.
    ''' </summary>
    Private Shared Function Pixels(ByVal bmp As Bitmap) As Integer()
        Dim lst As New List(Of Integer)
        For y As Integer = 0 To bmp.Height - 1
            For x As Integer = 0 To bmp.Width - 1
                lst.Add(bmp.GetPixel(x, y).ToArgb())
            Next
        Next
        Return lst.ToArray()
    End Function

    <Fact()> _
    Public Sub ValueOutsideTheRangeIsIgnoredIncrementClampsAndPerformStepSteps()
        Dim bar As Cytetix.Win.ProgressBar = NewBar()
        bar.Maximum = 120
        bar.Minimum = 20
        bar.Value = 70
        ' Values outside Minimum..Maximum leave Value as it was instead of clamping.
        bar.Value = 121
        Assert.Equal(70L, bar.Value)
        bar.Value = 19
        Assert.Equal(70L, bar.Value)
        ' Increment clamps: 70 + 100 = 170 becomes 120, and 120 − 500 becomes 20.
        bar.Increment(100)
        Assert.Equal(120L, bar.Value)
        bar.Increment(-500)
        Assert.Equal(20L, bar.Value)
        bar.Step = 7
        ' PerformStep adds Step: 20 + 7 = 27.
        bar.PerformStep()
        Assert.Equal(27L, bar.Value)
    End Sub

    <Fact()> _
    Public Sub CopyTakesTheLookAndWithCopyValuesTheRangeValueStepAndText()
        Dim src As Cytetix.Win.ProgressBar = NewBar()
        With src
            .Maximum = 50 : .Minimum = 10 : .Value = 30 : .Step = 5 : .Text = "half"
            .Gradient = GradientEnum.Rainbow : .GradientAngle = 30 : .GradientWholeBar = True
            .Hatch = HatchEnum.Cross : .Alpha = 100 : .BarColor1 = Color.Red : .BarColor2 = Color.Yellow
            .ForeColor = Color.Navy : .TextAlign = ContentAlignment.TopLeft : .ShowPercentage = True
            .DisplayText = False : .BorderStyle = BorderStyle.FixedSingle : .IsAngleScaleable = False
            .BorderStyle2 = Border3DStyle.Etched
        End With
        Dim dst As New Cytetix.Win.ProgressBar()
        Cytetix.Win.ProgressBar.Copy(src, dst)
        With dst
            ' Copy without the flag carries every look property, including BackColor White.
            Assert.Equal(New Object() {GradientEnum.Rainbow, 30.0F, True, HatchEnum.Cross, CByte(100), Color.White, Color.Red, Color.Yellow, Color.Navy, ContentAlignment.TopLeft, True, False, BorderStyle.FixedSingle, False, Border3DStyle.Etched}, _
                         New Object() {.Gradient, .GradientAngle, .GradientWholeBar, .Hatch, .Alpha, .BackColor, .BarColor1, .BarColor2, .ForeColor, .TextAlign, .ShowPercentage, .DisplayText, .BorderStyle, .IsAngleScaleable, .BorderStyle2})
            ' Range, value, step and text keep the new bar's defaults: 0 to 100, value 0, step 1,
            ' no text.
            Assert.Equal(New Object() {100L, 0L, 0L, 1, ""}, New Object() {.Maximum, .Minimum, .Value, .Step, .Text})
        End With

        ' Passing True also copies range, value, step and text.
        Cytetix.Win.ProgressBar.Copy(src, dst, True)
        Assert.Equal(New Object() {50L, 10L, 30L, 5, "half"}, New Object() {dst.Maximum, dst.Minimum, dst.Value, dst.Step, dst.Text})
    End Sub

    ''' <summary>
    ''' A full bar from Blue to LimeGreen; two pixels, at fractions of the bar, show each style.
    ''' </summary>
    <Theory()> _
    <InlineData(GradientEnum.None, 0, 0.05, 0.5, "Blue", 0.95, 0.5, "Blue")> _
    <InlineData(GradientEnum.Horizontal, 0, 0.01, 0.5, "Blue", 0.99, 0.5, "LimeGreen")> _
    <InlineData(GradientEnum.Vertical, 0, 0.5, 0.03, "Blue", 0.5, 0.97, "LimeGreen")> _
    <InlineData(GradientEnum.ForwardDiagonal, 0, 0.01, 0.03, "Blue", 0.99, 0.97, "LimeGreen")> _
    <InlineData(GradientEnum.BackwardDiagonal, 0, 0.99, 0.03, "Blue", 0.01, 0.97, "LimeGreen")> _
    <InlineData(GradientEnum.CustomAngle, 180, 0.99, 0.5, "Blue", 0.01, 0.5, "LimeGreen")> _
    <InlineData(GradientEnum.Rainbow, 0, 0.01, 0.5, "Red", 0.5714, 0.5, "Blue")> _
    Public Sub EachGradientStylePaintsItsColours(ByVal style As GradientEnum, ByVal sAngle As Single, ByVal x1 As Double, ByVal y1 As Double, ByVal sColor1 As String, ByVal x2 As Double, ByVal y2 As Double, ByVal sColor2 As String)
        Dim bar As Cytetix.Win.ProgressBar = NewBar()
        bar.Gradient = style
        bar.GradientAngle = sAngle
        ' A full bar makes the gradient span the whole 140 pixel width.
        bar.Value = bar.Maximum
        Using bmp As Bitmap = Paint(bar)
            ' Fractions scale to the last pixel index, 139 and 19; CInt rounds half to even, so
            ' 0.99 × 139 = 137.61 gives 138 and 0.5 × 19 = 9.5 gives 10.
            AssertNear(Color.FromName(sColor1), bmp.GetPixel(CInt(x1 * 139), CInt(y1 * 19)))
            AssertNear(Color.FromName(sColor2), bmp.GetPixel(CInt(x2 * 139), CInt(y2 * 19)))
        End Using
    End Sub

    <Fact()> _
    Public Sub ContinuousFillsTheDoneFractionWithTheGradientColourAtIt()
        Dim bar As Cytetix.Win.ProgressBar = NewBar()
        bar.Gradient = GradientEnum.Continuous
        ' With the default 0 to 100 range, 25 fills a quarter of the bar, 35 of its 140 pixels.
        bar.Value = 25
        Dim grd As New Cytetix.Gradient With {.StartColor = Color.Blue, .EndColor = Color.LimeGreen}
        Using bmp As Bitmap = Paint(bar)
            ' Pixel 10 lies inside the filled quarter, which is one flat colour, that of the
            ' gradient at 0.25; pixel 100 lies beyond it on the white background.
            Assert.Equal(grd.ColorAt(0.25).ToArgb(), bmp.GetPixel(10, 10).ToArgb())
            Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(100, 10).ToArgb())
        End Using
    End Sub

    <Fact()> _
    Public Sub HatchLaysBackColourLinesOverTheBar()
        Dim bar As Cytetix.Win.ProgressBar = NewBar()
        bar.Value = bar.Maximum
        Using bmp As Bitmap = Paint(bar)
            ' Columns 2 to 131 of row 10, well inside the bar; with no hatch none of them shows
            ' the background.
            Assert.DoesNotContain(Color.White.ToArgb(), Enumerable.Range(2, 130).Select(Function(x) bmp.GetPixel(x, 10).ToArgb()))
        End Using
        bar.Hatch = HatchEnum.Vertical
        Using bmp As Bitmap = Paint(bar)
            Dim row As Integer() = Enumerable.Range(2, 130).Select(Function(x) bmp.GetPixel(x, 10).ToArgb()).ToArray()
            ' Vertical hatch lines show White through the bar, between columns still in the bar's
            ' Blue.
            Assert.Contains(Color.White.ToArgb(), row)
            Assert.Contains(Color.Blue.ToArgb(), row)
        End Using
    End Sub

    <Fact()> _
    Public Sub PercentageIsDrawnAsTheDoneFractionWithTwoDecimals()
        Dim bar As Cytetix.Win.ProgressBar = NewBar()
        ' 50 of the default 0 to 100 range is half done.
        bar.Value = 50
        bar.DisplayText = False
        Dim iBare As Integer() = Pixels(Paint(bar))
        bar.DisplayText = True
        bar.ShowPercentage = True
        Dim iPercent As Integer() = Pixels(Paint(bar))
        bar.ShowPercentage = False
        bar.Text = "(50.00%)"
        ' The painted percentage must match, pixel for pixel, the plain text "(50.00%)".
        Assert.Equal(iPercent, Pixels(Paint(bar)))
        ' Confirms the percentage draws something at all.
        Assert.NotEqual(iBare, iPercent)
    End Sub

End Class
