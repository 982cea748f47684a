' Acts as a test bench for several custom controls and helper classes. Load copies the progress
' bar's current settings into the editor controls, and each editor's change handler writes its
' value back to the bar. A timer animates the bar and its time text. Other handlers drive the
' scrolling and blinking labels, an email tab (address parsing, attachments, quick and bulk send),
' card number checking, and an SNTP time query that runs on a BackgroundWorker. Load must run
' first, because it fills the enum combo boxes and the time server list that later handlers read.
Option Explicit On

Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting an editor here can raise its change handler, but that handler only writes the
        ' bar's own value back, so the bar keeps its state.
        With Me.mpbBar
            Me.btnBackground.BackColor = .BackColor
            Me.btnForground.BackColor = .ForeColor
            Me.btnBarStart.BackColor = .BarColor1
            Me.btnBarEnd.BackColor = .BarColor2
            Me.cmbGrdStyle.Text = .Gradient.ToString
            Me.cmbHatch.Text = .Hatch.ToString
            Me.nudGrdAngle.Value = CDec(.GradientAngle)
            Me.chkAngle.Checked = .IsAngleScaleable
            Me.chkDisplayText.Checked = .DisplayText
            Me.chkPercentage.Checked = .ShowPercentage
            Me.chkWholebar.Checked = .GradientWholeBar
            Me.nudAlpha.Value = CDec(.Alpha)
            ' The sample text uses the same h:mm:ss.t layout the timer produces, and Value starts
            ' at zero so the first tick begins from Minimum.
            .Text = "0:12:34.5"
            .Minimum = 0
            .Value = 0
        End With

        Me.cmbGrdStyle.Items.Clear()
        ' The items are the enum member names, so the text later chosen here can be turned back
        ' into a value by Enum.Parse in cmbGrdStyle_SelectedIndexChanged.
        Me.cmbGrdStyle.Items.AddRange(System.Enum.GetNames(GetType(Cytetix.Win.GradientEnum)))
        ' The text is set again after the list is rebuilt, so the box shows the bar's current
        ' style among the new items.
        Me.cmbGrdStyle.Text = Me.mpbBar.Gradient.ToString

        Me.cmbHatch.Items.Clear()
        Me.cmbHatch.Items.AddRange(System.Enum.GetNames(GetType(Cytetix.Win.HatchEnum)))
        Me.cmbHatch.Text = Me.mpbBar.Hatch.ToString

        ' For example, a bar 205 pixels wide gets Maximum 200. A bar 5 pixels wide or narrower
        ' keeps its existing Maximum.
        If Me.mpbBar.Width > 5 Then Me.mpbBar.Maximum = Me.mpbBar.Width - 5
        ' PerformClick does nothing while the Email tab is hidden, so the handler is called itself.
        btnClear_Click(btnClear, EventArgs.Empty)

        lstTimeServer.Items.Clear()
        lstTimeServer.Items.AddRange(Cytetix.SNTPClient.TimeServers)
        ' Index 1 is the second server, so TimeServers must hold at least two entries or this
        ' assignment throws ArgumentOutOfRangeException.
        lstTimeServer.SelectedIndex = 1
    End Sub

    Private Sub btnBackground_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackground.Click
        ' The dialog opens on the bar's current color. Only OK updates both the swatch button and
        ' the bar; Cancel leaves both as they were.
        Me.dlgColor.Color = Me.mpbBar.BackColor
        If Me.dlgColor.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.btnBackground.BackColor = Me.dlgColor.Color
            Me.mpbBar.BackColor = Me.btnBackground.BackColor
        End If
    End Sub

    Private Sub btnForground_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForground.Click
        Me.dlgColor.Color = Me.mpbBar.ForeColor
        If Me.dlgColor.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.btnForground.BackColor = Me.dlgColor.Color
            Me.mpbBar.ForeColor = Me.btnForground.BackColor
        End If
    End Sub

    Private Sub btnBarStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarStart.Click
        Me.dlgColor.Color = Me.mpbBar.BarColor1
        If Me.dlgColor.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.btnBarStart.BackColor = Me.dlgColor.Color
            Me.mpbBar.BarColor1 = Me.btnBarStart.BackColor
        End If
    End Sub

    Private Sub btnBarEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarEnd.Click
        Me.dlgColor.Color = Me.mpbBar.BarColor2
        If Me.dlgColor.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.btnBarEnd.BackColor = Me.dlgColor.Color
            Me.mpbBar.BarColor2 = Me.btnBarEnd.BackColor
        End If
    End Sub


    Private Sub cmbGrdStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGrdStyle.SelectedIndexChanged
        ' Enum.Parse throws if the text is not a member name. The list holds only names from
        ' GetNames, so a selection from it always parses.
        Me.mpbBar.Gradient = CType([Enum].Parse(GetType(Cytetix.Win.GradientEnum), Me.cmbGrdStyle.Text), Cytetix.Win.GradientEnum)
    End Sub

    Private Sub nudGrdAngle_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudGrdAngle.Leave, nudGrdAngle.ValueChanged
        ' Leave is handled as well, so the value is pushed again when focus moves away after
        ' typing.
        Me.mpbBar.GradientAngle = CType(Me.nudGrdAngle.Value, Single)
    End Sub

    Private Sub nudAlpha_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudAlpha.Leave, nudAlpha.ValueChanged
        ' The Decimal-to-Byte conversion rounds and throws OverflowException outside 0 to 255, so
        ' the control's range must stay inside that span.
        Me.mpbBar.Alpha = CType(Me.nudAlpha.Value, Byte)
    End Sub

    Private Sub cmbHatch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbHatch.SelectedIndexChanged
        Me.mpbBar.Hatch = CType([Enum].Parse(GetType(Cytetix.Win.HatchEnum), Me.cmbHatch.Text), Cytetix.Win.HatchEnum)
    End Sub

    Private Sub chkWholebar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWholebar.CheckedChanged
        Me.mpbBar.GradientWholeBar = Me.chkWholebar.Checked
    End Sub

    Private Sub chkAngle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAngle.CheckedChanged
        Me.mpbBar.IsAngleScaleable = Me.chkAngle.Checked
    End Sub

    Private Sub chkDisplayText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDisplayText.CheckedChanged
        Me.mpbBar.DisplayText = Me.chkDisplayText.Checked
    End Sub


    Private Sub chkPercentage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPercentage.CheckedChanged
        Me.mpbBar.ShowPercentage = Me.chkPercentage.Checked
    End Sub

    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        Me.dlgFont.Font = Me.mpbBar.Font
        ' The chosen color also goes to the foreground swatch, so the swatch keeps matching
        ' ForeColor just as btnForground_Click keeps it.
        Me.dlgFont.Color = Me.mpbBar.ForeColor
        If Me.dlgFont.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.mpbBar.Font = Me.dlgFont.Font
            Me.btnForground.BackColor = Me.dlgFont.Color
            Me.mpbBar.ForeColor = Me.dlgFont.Color
        End If
    End Sub

    ''' <summary>
    ''' rnd supplies random tenths for the timer text. A single card object is reused and refilled
    ''' on every keystroke in txtCard.
    ''' </summary>
    Private rnd As New System.Random
    Private Card As New Cytetix.MoneyCard
    Private Sub tmrDemo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDemo.Tick
        ' The bar advances by its Step until Value reaches Maximum. The next tick then wraps it
        ' back to Minimum.
        If Me.mpbBar.Value < Me.mpbBar.Maximum Then
            Me.mpbBar.PerformStep()
        Else
            Me.mpbBar.Value = Me.mpbBar.Minimum
        End If
        ' Value counts seconds, and the random part adds 0 to 900 milliseconds in steps of 100.
        ' For example, Value 75 with a draw of 3 gives 1 minute, 15 seconds and 300 ms.
        Dim tmpTime As New TimeSpan(0, 0, 0, CInt(Me.mpbBar.Value), rnd.Next(0, 10) * 100)
        ' Flooring milliseconds over 100 keeps the single tenths digit, so the example above
        ' prints 00:01:15.3.
        Me.mpbBar.Text = String.Format("{0:00}:{1:00}:{2:00}.{3:0}", tmpTime.Hours, tmpTime.Minutes, tmpTime.Seconds, Math.Floor(tmpTime.Milliseconds / 100))
    End Sub

    Private Sub chkContinuous_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkContinuous.CheckedChanged
        Me.lblScroll.Continuous = Me.chkContinuous.Checked
    End Sub

    Private Sub chkIsBlinking_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsBlinking.CheckedChanged
        Me.lblBlink.IsBlinking = Me.chkIsBlinking.Checked
    End Sub

    Private Sub chkBlinkImage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBlinkImage.CheckedChanged
        Me.lblBlink.BlinkImage = Me.chkBlinkImage.Checked
    End Sub

    Private Sub chkIsScrolling_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIsScrolling.CheckStateChanged
        ' The check box has three states: Checked starts scrolling, Indeterminate pauses, and
        ' Unchecked stops.
        If Me.chkIsScrolling.CheckState = Windows.Forms.CheckState.Checked Then
            Me.lblScroll.IsScrolling = True
        ElseIf Me.chkIsScrolling.CheckState = Windows.Forms.CheckState.Indeterminate Then
            Me.lblScroll.Pause()
        ElseIf Me.chkIsScrolling.CheckState = Windows.Forms.CheckState.Unchecked Then
            Me.lblScroll.Stop()
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' The handler is also called from Load to set up a blank tab. lblEmail and lblDomain are
        ' cleared because they only mirror the parsed To address.
        Me.txtSmtpServer.ResetText()
        Me.txtTo.ResetText()
        Me.txtCC.ResetText()
        Me.txtBcc.ResetText()
        Me.lblEmail.ResetText()
        Me.lblDomain.ResetText()
        Me.txtMessage.ResetText()
        Me.txtSubject.ResetText()
        Me.lstAttachments.Items.Clear()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If Me.dlgOpenFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' FileNames holds every selected file, so a multi-file choice adds all of them in one
            ' step.
            Me.lstAttachments.Items.AddRange(Me.dlgOpenFile.FileNames)
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' SelectedIndex is -1 when nothing is selected, and RemoveAt would throw on that. Only the
        ' item at SelectedIndex is removed.
        If Me.lstAttachments.SelectedIndex >= 0 Then
            Me.lstAttachments.Items.RemoveAt(lstAttachments.SelectedIndex)
        End If
    End Sub

    Private Sub txtTo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTo.TextChanged
        Dim EmPattern As String = "^([a-z0-9!#$%&'*+/=?^_`{|}~-]+(?:\.[a-z0-9!#$%&'*+/=?^_`{|}~-]+)*)@((?:(?:[a-z0-9]+?\.)+(?:aero|asia|biz|cat|com|coop|info|jobs|mobi|museum|name|net|org|pro|tel|travel|gov|edu|mil|int|[a-z]{2}))|(?:[[](?:(?:25[0-5]|2[0-4][0-9]|[01]?[0-9]{1,2})\.){3}(?:25[0-5]|2[0-4][0-9]|[01]?[0-9]{1,2})[]]))$"
        Dim tmpMatch As System.Text.RegularExpressions.Match
        tmpMatch = System.Text.RegularExpressions.Regex.Match(Me.txtTo.Text, EmPattern, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        If tmpMatch.Success Then
            Me.lblEmail.Text = tmpMatch.Groups(1).Value
            Me.lblDomain.Text = tmpMatch.Groups(2).Value
        Else
            Me.lblEmail.ResetText()
            Me.lblDomain.ResetText()
        End If
    End Sub

    Private Sub btnQuickSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuickSend.Click
        ' The attachment items are copied to strings. With no attachments, an empty array is
        ' passed instead.
        Dim tmpList As New List(Of String)
        For Each tmpItem In Me.lstAttachments.Items
            tmpList.Add(tmpItem.ToString)
        Next
        If tmpList.Count > 0 Then
            Cytetix.eMail.QuickSend(Me.txtSmtpServer.Text, Me.txtTo.Text, Me.txtTo.Text, Me.txtSubject.Text, Me.txtMessage.Text, Me.txtCC.Text, Me.txtBcc.Text, tmpList.ToArray)
        Else
            Cytetix.eMail.QuickSend(Me.txtSmtpServer.Text, Me.txtTo.Text, Me.txtTo.Text, Me.txtSubject.Text, Me.txtMessage.Text, Me.txtCC.Text, Me.txtBcc.Text, New String() {})
        End If

    End Sub

    Private Sub btnBulkSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBulkSend.Click
        ' The steps match btnQuickSend_Click except that the same fields go to BulkSend.
        Dim tmpList As New List(Of String)
        For Each tmpItem In Me.lstAttachments.Items
            tmpList.Add(tmpItem.ToString)
        Next
        If tmpList.Count > 0 Then
            Cytetix.eMail.BulkSend(Me.txtSmtpServer.Text, Me.txtTo.Text, Me.txtTo.Text, Me.txtSubject.Text, Me.txtMessage.Text, Me.txtCC.Text, Me.txtBcc.Text, tmpList.ToArray)
        Else
            Cytetix.eMail.BulkSend(Me.txtSmtpServer.Text, Me.txtTo.Text, Me.txtTo.Text, Me.txtSubject.Text, Me.txtMessage.Text, Me.txtCC.Text, Me.txtBcc.Text, New String() {})
        End If
    End Sub

    Private Sub txtCard_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCard.TextChanged
        ' Assigning CardNumber comes first, because IsValid and CardType are read from the same
        ' object right after it.
        Me.Card.CardNumber = Me.txtCard.Text
        ' IIf evaluates both strings and returns an Object, hence the ToString.
        Me.lblValid.Text = IIf(Me.Card.IsValid, "Valid", "NOT Valid").ToString
        Me.lblCardType.Text = Me.Card.CardType
    End Sub

    Private Sub btnGetTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetTime.Click
        ' The client is built on the UI thread from the selected server. The button is disabled
        ' because RunWorkerAsync throws while the worker is still busy.
        Dim tmpClient As New Cytetix.SNTPClient(Me.lstTimeServer.Text)
        Me.btnGetTime.Enabled = False
        Me.bgwTimer.RunWorkerAsync(tmpClient)
    End Sub

    Private Sub bgwTimer_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwTimer.DoWork
        ' This runs on a pool thread, so it touches no controls. The same client object is handed
        ' back as the result.
        Dim tmpClient As Cytetix.SNTPClient = DirectCast(e.Argument, Cytetix.SNTPClient)
        tmpClient.Connect(False)
        e.Result = tmpClient
    End Sub

    Private Sub bgwTimer_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwTimer.RunWorkerCompleted
        ' The completion handler runs on the UI thread, so it can write to txtTime. If Connect
        ' threw, reading e.Result raises that error here instead.
        Dim tmpClient As Cytetix.SNTPClient = DirectCast(e.Result, Cytetix.SNTPClient)
        If Not tmpClient.IsResponseValid() Then
            Me.txtTime.Text = "Not Valid Response"
        Else
            Me.txtTime.Text = tmpClient.ToString
        End If
        Me.btnGetTime.Enabled = True
    End Sub

    Private Sub chkRightToLeft_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRightToLeft.CheckedChanged
        ' The check box maps directly to the label's RightToLeft setting, Yes when checked and No
        ' when cleared.
        If Me.chkRightToLeft.Checked Then
            Me.lblScroll.RightToLeft = Windows.Forms.RightToLeft.Yes
        Else
            Me.lblScroll.RightToLeft = Windows.Forms.RightToLeft.No
        End If
    End Sub

End Class
