Imports Cytetix.Win

''' <summary>
''' Form1's own handlers on the Email and Progress Bar tabs.
''' </summary>
Public Class Form1Tests

    <Fact()> _
    Public Sub EmailTabStartsEmptyAndSplitsTheToAddress()
        Using f As TestWinControl.Form1 = ShowForm()
            Assert.Equal("", f.lblEmail.Text)
            Assert.Equal("", f.lblDomain.Text)

            ' Changing the To box splits it at the @: the part before goes to lblEmail and the
            ' part after to lblDomain.
            f.txtTo.Text = "jane.doe@mail.example.com"
            Assert.Equal("jane.doe", f.lblEmail.Text)
            Assert.Equal("mail.example.com", f.lblDomain.Text)

            ' With nothing after the @, both labels go back to empty.
            f.txtTo.Text = "jane.doe@"
            Assert.Equal("", f.lblEmail.Text)
            Assert.Equal("", f.lblDomain.Text)
        End Using
    End Sub

    <Fact()> _
    Public Sub RemoveTakesOnlyASelectedAttachmentAndClearEmptiesTheTab()
        Using f As TestWinControl.Form1 = ShowForm()
            f.TabControl1.SelectedTab = f.tbpEmail
            f.lstAttachments.Items.AddRange(New Object() {"a.txt", "b.txt"})
            ' With no attachment selected, Remove leaves the list as it was.
            f.btnRemove.PerformClick()
            Assert.Equal(2, f.lstAttachments.Items.Count)
            f.lstAttachments.SelectedIndex = 0
            f.btnRemove.PerformClick()
            Assert.Equal(New Object() {"b.txt"}, f.lstAttachments.Items.Cast(Of Object)().ToArray())

            ' Filling To also fills the two labels, so the check after Clear covers them as well
            ' as the boxes.
            For Each txt As TextBox In {f.txtSmtpServer, f.txtTo, f.txtCC, f.txtBcc, f.txtSubject, f.txtMessage}
                txt.Text = "ann@example.com"
            Next
            f.btnClear.PerformClick()
            For Each ctl As Control In {f.txtSmtpServer, f.txtTo, f.txtCC, f.txtBcc, f.txtSubject, f.txtMessage, f.lblEmail, f.lblDomain}
                Assert.Equal("", ctl.Text)
            Next
            Assert.Equal(0, f.lstAttachments.Items.Count)
        End Using
    End Sub

    <Fact()> _
    Public Sub ProgressBarTabControlsSetTheBar()
        Using f As TestWinControl.Form1 = ShowForm()
            ' Each combo holds its enum's names in the order Enum.GetNames gives, and the hatch
            ' combo starts on None.
            Assert.Equal([Enum].GetNames(GetType(GradientEnum)), f.cmbGrdStyle.Items.Cast(Of String)().ToArray())
            Assert.Equal([Enum].GetNames(GetType(HatchEnum)), f.cmbHatch.Items.Cast(Of String)().ToArray())
            Assert.Equal("None", f.cmbHatch.Text)

            ' Each control sets its matching bar property as soon as it changes, with no separate
            ' apply step.
            f.cmbGrdStyle.SelectedItem = "Rainbow"
            f.cmbHatch.SelectedItem = "DiagonalCross"
            f.nudGrdAngle.Value = 45
            f.nudAlpha.Value = 128
            f.chkWholebar.Checked = True
            f.chkAngle.Checked = False
            f.chkDisplayText.Checked = True
            f.chkPercentage.Checked = True

            With f.mpbBar
                Assert.Equal(GradientEnum.Rainbow, .Gradient)
                Assert.Equal(HatchEnum.DiagonalCross, .Hatch)
                Assert.Equal(45.0F, .GradientAngle)
                Assert.Equal(CByte(128), .Alpha)
                Assert.True(.GradientWholeBar)
                Assert.False(.IsAngleScaleable)
                Assert.True(.DisplayText)
                Assert.True(.ShowPercentage)
            End With
        End Using
    End Sub

    <Fact()> _
    Public Sub DemoTimerStepsTheBarWritesItsTimeAndStartsOver()
        Using f As TestWinControl.Form1 = ShowForm()
            ' Maximum is the bar's width less 5.
            Assert.Equal(f.mpbBar.Width - 5, f.mpbBar.Maximum)
            ' Waits for the demo timer to carry the bar to 10 or more, then stops it so Value
            ' holds still for the checks below.
            Assert.True(WaitFor(Function() f.mpbBar.Value >= 10))
            f.tmrDemo.Stop()
            Assert.Equal(0L, f.mpbBar.Value Mod f.mpbBar.Step)
            ' Text shows Value as seconds in hh:mm:ss with one more digit after a point; Value 12
            ' gives 00:00:12 and a digit.
            Assert.Matches("^" & TimeSpan.FromSeconds(f.mpbBar.Value).ToString("hh\:mm\:ss") & "\.\d$", f.mpbBar.Text)

            ' At Maximum the next tick starts the bar over, so Value soon falls below 10.
            f.mpbBar.Value = f.mpbBar.Maximum
            f.tmrDemo.Start()
            Assert.True(WaitFor(Function() f.mpbBar.Value < 10))
        End Using
    End Sub

End Class
