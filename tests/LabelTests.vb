Imports System.Reflection
Imports System.Threading
Imports Cytetix.Win

''' <summary>
''' BlinkLabel and ScrollLabel as Form1's Labels tab drives them. What a label shows is read
''' through Label, below the labels' own Text; ScrollLabel's drawing position is its field l_x.
''' </summary>
Public Class LabelTests

    ''' <summary>
    ''' Reads the private drawing position by reflection; if l_x is renamed, GetField returns
    ''' Nothing and the call throws NullReferenceException.
    ''' </summary>
    Private Shared Function X(ByVal lbl As ScrollLabel) As Single
        Return CSng(GetType(ScrollLabel).GetField("l_x", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(lbl))
    End Function

    ''' <summary>
    ''' Measures with the label's own Graphics and Font, giving the text width that the l_x ranges
    ''' below are built from.
    ''' </summary>
    Private Shared Function TextWidth(ByVal lbl As ScrollLabel) As Single
        Using g As Graphics = lbl.CreateGraphics()
            Return g.MeasureString(lbl.Text, lbl.Font).Width
        End Using
    End Function

    ''' <summary>
    ''' True when the label's area on the screen holds a dark pixel of its text, inside its border.
    ''' </summary>
    Private Shared Function ShowsText(ByVal lbl As Control) As Boolean
        ' Shrinking by 2 on each side keeps the border lines out of the sample, and clipping to
        ' the primary screen keeps CopyFromScreen within real pixels.
        Dim r As Rectangle = Rectangle.Intersect(lbl.RectangleToScreen(Rectangle.Inflate(lbl.ClientRectangle, -2, -2)), Screen.PrimaryScreen.Bounds)
        Using bmp As New Bitmap(r.Width, r.Height), g As Graphics = Graphics.FromImage(bmp)
            g.CopyFromScreen(r.Location, Point.Empty, r.Size)
            For y As Integer = 0 To r.Height - 1
                For x As Integer = 0 To r.Width - 1
                    ' One pixel below 0.3 lightness is enough; black text has brightness 0.
                    If bmp.GetPixel(x, y).GetBrightness() < 0.3 Then Return True
                Next
            Next
        End Using
        Return False
    End Function

    ''' <summary>
    ''' The condition is never true, so WaitFor processes messages for the whole period and its
    ''' False result is dropped.
    ''' </summary>
    Private Shared Sub Pump(ByVal iMilliseconds As Integer)
        WaitFor(Function() False, iMilliseconds)
    End Sub

    <Fact()> _
    Public Sub BlinkingBlanksTextAndImageOnOneTickAndShowsThemOnTheNext()
        Using f As TestWinControl.Form1 = ShowForm()
            Dim lbl As Label = f.lblBlink
            f.lblBlink.Delay = 40
            f.chkBlinkImage.Checked = True
            f.chkIsBlinking.Checked = True
            ' Three waits in turn prove the label alternates between blank and shown, rather than
            ' blanking once.
            Assert.True(WaitFor(Function() lbl.Text = "" AndAlso lbl.Image Is Nothing))
            Assert.True(WaitFor(Function() lbl.Text = "Blink Text" AndAlso lbl.Image IsNot Nothing))
            Assert.True(WaitFor(Function() lbl.Text = ""))

            ' Blinking stops during a blank phase; 200 ms is five 40 ms periods, after which text
            ' and image must be back.
            f.chkIsBlinking.Checked = False
            Pump(200)
            Assert.Equal("Blink Text", lbl.Text)
            Assert.NotNull(lbl.Image)
        End Using
    End Sub

    <Fact()> _
    Public Sub ThreeStateBoxScrollsPausesWhereItIsAndStops()
        Using f As TestWinControl.Form1 = ShowForm()
            Dim lbl As ScrollLabel = f.lblScroll
            lbl.Delay = 20
            f.chkIsScrolling.CheckState = CheckState.Checked
            ' The state changes as soon as the box does, before any timer tick.
            Assert.Equal(ScrollState.Running, lbl.ScrollState)
            Dim xStart As Single = X(lbl)
            ' Running starts from the centred position, checked to one decimal: a 200 wide label
            ' with 120 wide text starts at 40.
            Assert.Equal((lbl.Width - TextWidth(lbl)) / 2, xStart, 1)
            Assert.True(WaitFor(Function() X(lbl) < xStart))
            ' Each tick moves by exactly Speed, so the distance moved is a whole multiple of it.
            Assert.Equal(0.0F, (xStart - X(lbl)) Mod lbl.Speed)

            f.chkIsScrolling.CheckState = CheckState.Indeterminate
            Assert.Equal(ScrollState.Paused, lbl.ScrollState)
            Dim xPaused As Single = X(lbl)
            ' Refresh paints the paused text now, so ShowsText samples what is on screen rather
            ' than a stale frame.
            lbl.Refresh()
            ' Five 20 ms ticks pass with no movement while paused.
            Pump(100)
            Assert.Equal(xPaused, X(lbl))
            Assert.True(ShowsText(lbl))
            f.chkIsScrolling.CheckState = CheckState.Checked
            ' Resuming from Paused keeps the position instead of recentring.
            Assert.Equal(xPaused, X(lbl))
            Assert.True(WaitFor(Function() X(lbl) < xPaused))

            f.chkIsScrolling.CheckState = CheckState.Unchecked
            Assert.Equal(ScrollState.Stopped, lbl.ScrollState)
            ' Stopping restores the whole text on the underlying Label.
            Assert.Equal("Text to scroll", DirectCast(lbl, Label).Text)
            f.chkIsScrolling.CheckState = CheckState.Checked
            ' After Stopped, a restart begins again from the centred start.
            Assert.Equal(xStart, X(lbl))
        End Using
    End Sub

    <Fact()> _
    Public Sub ContinuousTilesWithNoGapAndRightToLeftScrollsTheOtherWay()
        Using f As TestWinControl.Form1 = ShowForm()
            Dim lbl As ScrollLabel = f.lblScroll
            Dim sWidth As Single = TextWidth(lbl)
            lbl.Delay = 5
            f.chkContinuous.Checked = True
            f.chkIsScrolling.CheckState = CheckState.Checked
            ' Copies tile rightward from l_x, which steps back one text width once the first copy
            ' has left, so it stays within a text width of the left edge.
            Dim xStart As Single = X(lbl)
            Assert.InRange(xStart, -sWidth, 0)
            For i As Integer = 1 To 40
                Pump(10)
                ' Forty 10 ms samples at a 5 ms delay span many ticks, and each sample must stay
                ' inside the wrapping band, shifted right by Speed.
                Assert.InRange(X(lbl), lbl.Speed - sWidth, lbl.Speed)
            Next
            Assert.NotEqual(xStart, X(lbl))

            ' Scrolling is stopped before direction changes, so the restart picks up right to left
            ' from its own start.
            f.chkIsScrolling.CheckState = CheckState.Unchecked
            f.chkRightToLeft.Checked = True
            f.chkIsScrolling.CheckState = CheckState.Checked
            ' Right to left, l_x is the right edge and copies tile leftward from past the control.
            xStart = X(lbl)
            Assert.InRange(xStart, lbl.Width, lbl.Width + sWidth)
            Assert.True(WaitFor(Function() X(lbl) > xStart))
            For i As Integer = 1 To 40
                Pump(10)
                ' Mirror of the left-to-right band, measured from the control's right edge.
                Assert.InRange(X(lbl), lbl.Width - lbl.Speed, lbl.Width + sWidth - lbl.Speed)
            Next
        End Using
    End Sub

    <Fact()> _
    Public Sub ContinuousWithEmptyTextReturnsEachWayRound()
        ' With no text the measured width is zero, which the tiling steps move by.
        For Each rtl As RightToLeft In {RightToLeft.No, RightToLeft.Yes}
            For Each align As ContentAlignment In {ContentAlignment.MiddleCenter, ContentAlignment.MiddleLeft}
                ' Each combination gets its own background thread and form, so if the form's work
                ' never returns, Join's 10-second limit fails the test naming the combination, and
                ' IsBackground lets the run exit without that thread.
                Dim t As New Thread(Sub()
                                        Using f As TestWinControl.Form1 = ShowForm()
                                            f.lblScroll.Text = ""
                                            f.lblScroll.TextAlign = align
                                            f.lblScroll.RightToLeft = rtl
                                            f.lblScroll.Delay = 5
                                            f.chkContinuous.Checked = True
                                            f.chkIsScrolling.CheckState = CheckState.Checked
                                            Pump(100)
                                        End Using
                                    End Sub)
                t.IsBackground = True
                t.Start()
                Assert.True(t.Join(10000), rtl.ToString() & " " & align.ToString())
            Next
        Next
    End Sub

End Class
