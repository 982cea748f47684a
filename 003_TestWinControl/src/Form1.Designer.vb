<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.chkIsBlinking = New System.Windows.Forms.CheckBox
        Me.chkBlinkImage = New System.Windows.Forms.CheckBox
        Me.chkContinuous = New System.Windows.Forms.CheckBox
        Me.chkIsScrolling = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tbpLabels = New System.Windows.Forms.TabPage
        Me.chkRightToLeft = New System.Windows.Forms.CheckBox
        Me.lblBlink = New Cytetix.Win.BlinkLabel(Me.components)
        Me.lblScroll = New Cytetix.Win.ScrollLabel(Me.components)
        Me.tbpProgress = New System.Windows.Forms.TabPage
        Me.pnlProgress = New System.Windows.Forms.Panel
        Me.chkPercentage = New System.Windows.Forms.CheckBox
        Me.btnBarEnd = New System.Windows.Forms.Button
        Me.btnBarStart = New System.Windows.Forms.Button
        Me.btnForground = New System.Windows.Forms.Button
        Me.btnBackground = New System.Windows.Forms.Button
        Me.nudAlpha = New System.Windows.Forms.NumericUpDown
        Me.lblAlpha = New System.Windows.Forms.Label
        Me.btnFont = New System.Windows.Forms.Button
        Me.lblForground = New System.Windows.Forms.Label
        Me.mpbBar = New Cytetix.Win.ProgressBar
        Me.chkDisplayText = New System.Windows.Forms.CheckBox
        Me.nudGrdAngle = New System.Windows.Forms.NumericUpDown
        Me.lblGrdAngle = New System.Windows.Forms.Label
        Me.chkAngle = New System.Windows.Forms.CheckBox
        Me.chkWholebar = New System.Windows.Forms.CheckBox
        Me.cmbHatch = New System.Windows.Forms.ComboBox
        Me.lblHatch = New System.Windows.Forms.Label
        Me.cmbGrdStyle = New System.Windows.Forms.ComboBox
        Me.lblGrdStyle = New System.Windows.Forms.Label
        Me.lblGrdEnd = New System.Windows.Forms.Label
        Me.lblGrdStart = New System.Windows.Forms.Label
        Me.lblBackground = New System.Windows.Forms.Label
        Me.tbpEmail = New System.Windows.Forms.TabPage
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.btnBulkSend = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnQuickSend = New System.Windows.Forms.Button
        Me.txtMessage = New System.Windows.Forms.TextBox
        Me.lblSubject = New System.Windows.Forms.Label
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lstAttachments = New System.Windows.Forms.ListBox
        Me.lblAttachment = New System.Windows.Forms.Label
        Me.txtBcc = New System.Windows.Forms.TextBox
        Me.lblBcc = New System.Windows.Forms.Label
        Me.txtCC = New System.Windows.Forms.TextBox
        Me.lblCC = New System.Windows.Forms.Label
        Me.lblDomain = New System.Windows.Forms.Label
        Me.lblEmail = New System.Windows.Forms.Label
        Me.txtTo = New System.Windows.Forms.TextBox
        Me.lblTo = New System.Windows.Forms.Label
        Me.txtSmtpServer = New System.Windows.Forms.TextBox
        Me.lblSmtpServer = New System.Windows.Forms.Label
        Me.tbpOther = New System.Windows.Forms.TabPage
        Me.txtTime = New System.Windows.Forms.TextBox
        Me.btnGetTime = New System.Windows.Forms.Button
        Me.lstTimeServer = New System.Windows.Forms.ComboBox
        Me.lblTimeServer = New System.Windows.Forms.Label
        Me.lblCardType = New System.Windows.Forms.Label
        Me.lblValid = New System.Windows.Forms.Label
        Me.txtCard = New System.Windows.Forms.TextBox
        Me.lblCard = New System.Windows.Forms.Label
        Me.tmrDemo = New System.Windows.Forms.Timer(Me.components)
        Me.dlgFont = New System.Windows.Forms.FontDialog
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.dlgOpenFile = New System.Windows.Forms.OpenFileDialog
        Me.bgwTimer = New System.ComponentModel.BackgroundWorker
        Me.TabControl1.SuspendLayout()
        Me.tbpLabels.SuspendLayout()
        Me.tbpProgress.SuspendLayout()
        Me.pnlProgress.SuspendLayout()
        CType(Me.nudAlpha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGrdAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpEmail.SuspendLayout()
        Me.tbpOther.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkIsBlinking
        '
        Me.chkIsBlinking.AutoSize = True
        Me.chkIsBlinking.Location = New System.Drawing.Point(153, 3)
        Me.chkIsBlinking.Name = "chkIsBlinking"
        Me.chkIsBlinking.Size = New System.Drawing.Size(102, 23)
        Me.chkIsBlinking.TabIndex = 1
        Me.chkIsBlinking.Text = "Is Blinking"
        Me.chkIsBlinking.UseVisualStyleBackColor = True
        '
        'chkBlinkImage
        '
        Me.chkBlinkImage.AutoSize = True
        Me.chkBlinkImage.Location = New System.Drawing.Point(153, 32)
        Me.chkBlinkImage.Name = "chkBlinkImage"
        Me.chkBlinkImage.Size = New System.Drawing.Size(112, 23)
        Me.chkBlinkImage.TabIndex = 2
        Me.chkBlinkImage.Text = "Blink Image"
        Me.chkBlinkImage.UseVisualStyleBackColor = True
        '
        'chkContinuous
        '
        Me.chkContinuous.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkContinuous.AutoSize = True
        Me.chkContinuous.Location = New System.Drawing.Point(6, 224)
        Me.chkContinuous.Name = "chkContinuous"
        Me.chkContinuous.Size = New System.Drawing.Size(143, 23)
        Me.chkContinuous.TabIndex = 5
        Me.chkContinuous.Text = "Continuos Scroll"
        Me.chkContinuous.UseVisualStyleBackColor = True
        '
        'chkIsScrolling
        '
        Me.chkIsScrolling.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkIsScrolling.AutoSize = True
        Me.chkIsScrolling.Location = New System.Drawing.Point(6, 195)
        Me.chkIsScrolling.Name = "chkIsScrolling"
        Me.chkIsScrolling.Size = New System.Drawing.Size(107, 23)
        Me.chkIsScrolling.TabIndex = 4
        Me.chkIsScrolling.Text = "Is Scrolling"
        Me.chkIsScrolling.ThreeState = True
        Me.chkIsScrolling.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tbpLabels)
        Me.TabControl1.Controls.Add(Me.tbpProgress)
        Me.TabControl1.Controls.Add(Me.tbpEmail)
        Me.TabControl1.Controls.Add(Me.tbpOther)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(810, 324)
        Me.TabControl1.TabIndex = 6
        '
        'tbpLabels
        '
        Me.tbpLabels.Controls.Add(Me.chkRightToLeft)
        Me.tbpLabels.Controls.Add(Me.lblBlink)
        Me.tbpLabels.Controls.Add(Me.chkIsScrolling)
        Me.tbpLabels.Controls.Add(Me.chkIsBlinking)
        Me.tbpLabels.Controls.Add(Me.chkContinuous)
        Me.tbpLabels.Controls.Add(Me.chkBlinkImage)
        Me.tbpLabels.Controls.Add(Me.lblScroll)
        Me.tbpLabels.Location = New System.Drawing.Point(4, 28)
        Me.tbpLabels.Name = "tbpLabels"
        Me.tbpLabels.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpLabels.Size = New System.Drawing.Size(802, 292)
        Me.tbpLabels.TabIndex = 0
        Me.tbpLabels.Text = "Labels"
        Me.tbpLabels.UseVisualStyleBackColor = True
        '
        'chkRightToLeft
        '
        Me.chkRightToLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkRightToLeft.AutoSize = True
        Me.chkRightToLeft.Location = New System.Drawing.Point(6, 253)
        Me.chkRightToLeft.Name = "chkRightToLeft"
        Me.chkRightToLeft.Size = New System.Drawing.Size(117, 23)
        Me.chkRightToLeft.TabIndex = 6
        Me.chkRightToLeft.Text = "Right-to-Left"
        Me.chkRightToLeft.UseVisualStyleBackColor = True
        '
        'lblBlink
        '
        Me.lblBlink.BlinkImage = False
        Me.lblBlink.Delay = 500
        Me.lblBlink.Image = Global.TestWinControl.My.Resources.Resources.print4
        Me.lblBlink.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBlink.IsBlinking = False
        Me.lblBlink.Location = New System.Drawing.Point(7, 3)
        Me.lblBlink.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBlink.Name = "lblBlink"
        Me.lblBlink.Size = New System.Drawing.Size(114, 29)
        Me.lblBlink.TabIndex = 0
        Me.lblBlink.Text = "Blink Text"
        Me.lblBlink.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblScroll
        '
        Me.lblScroll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblScroll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblScroll.Delay = 100
        Me.lblScroll.IsScrolling = False
        Me.lblScroll.Location = New System.Drawing.Point(7, 77)
        Me.lblScroll.Name = "lblScroll"
        Me.lblScroll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScroll.Size = New System.Drawing.Size(789, 115)
        Me.lblScroll.Speed = 2
        Me.lblScroll.TabIndex = 3
        Me.lblScroll.Text = "Text to scroll"
        Me.lblScroll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbpProgress
        '
        Me.tbpProgress.Controls.Add(Me.pnlProgress)
        Me.tbpProgress.Location = New System.Drawing.Point(4, 28)
        Me.tbpProgress.Name = "tbpProgress"
        Me.tbpProgress.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpProgress.Size = New System.Drawing.Size(802, 292)
        Me.tbpProgress.TabIndex = 1
        Me.tbpProgress.Text = "Progress Bar"
        Me.tbpProgress.UseVisualStyleBackColor = True
        '
        'pnlProgress
        '
        Me.pnlProgress.Controls.Add(Me.cmbHatch)
        Me.pnlProgress.Controls.Add(Me.chkPercentage)
        Me.pnlProgress.Controls.Add(Me.btnBarEnd)
        Me.pnlProgress.Controls.Add(Me.btnBarStart)
        Me.pnlProgress.Controls.Add(Me.btnForground)
        Me.pnlProgress.Controls.Add(Me.btnBackground)
        Me.pnlProgress.Controls.Add(Me.nudAlpha)
        Me.pnlProgress.Controls.Add(Me.btnFont)
        Me.pnlProgress.Controls.Add(Me.lblForground)
        Me.pnlProgress.Controls.Add(Me.chkDisplayText)
        Me.pnlProgress.Controls.Add(Me.nudGrdAngle)
        Me.pnlProgress.Controls.Add(Me.chkAngle)
        Me.pnlProgress.Controls.Add(Me.chkWholebar)
        Me.pnlProgress.Controls.Add(Me.cmbGrdStyle)
        Me.pnlProgress.Controls.Add(Me.lblGrdEnd)
        Me.pnlProgress.Controls.Add(Me.lblGrdStart)
        Me.pnlProgress.Controls.Add(Me.lblBackground)
        Me.pnlProgress.Controls.Add(Me.mpbBar)
        Me.pnlProgress.Controls.Add(Me.lblAlpha)
        Me.pnlProgress.Controls.Add(Me.lblGrdAngle)
        Me.pnlProgress.Controls.Add(Me.lblHatch)
        Me.pnlProgress.Controls.Add(Me.lblGrdStyle)
        Me.pnlProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProgress.Location = New System.Drawing.Point(3, 3)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(796, 286)
        Me.pnlProgress.TabIndex = 22
        '
        'chkPercentage
        '
        Me.chkPercentage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPercentage.AutoSize = True
        Me.chkPercentage.Location = New System.Drawing.Point(630, 103)
        Me.chkPercentage.Name = "chkPercentage"
        Me.chkPercentage.Size = New System.Drawing.Size(161, 23)
        Me.chkPercentage.TabIndex = 20
        Me.chkPercentage.Text = "Display Percentage"
        Me.chkPercentage.UseVisualStyleBackColor = True
        '
        'btnBarEnd
        '
        Me.btnBarEnd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBarEnd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBarEnd.Location = New System.Drawing.Point(114, 102)
        Me.btnBarEnd.Name = "btnBarEnd"
        Me.btnBarEnd.Size = New System.Drawing.Size(226, 23)
        Me.btnBarEnd.TabIndex = 7
        '
        'btnBarStart
        '
        Me.btnBarStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBarStart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBarStart.Location = New System.Drawing.Point(114, 70)
        Me.btnBarStart.Name = "btnBarStart"
        Me.btnBarStart.Size = New System.Drawing.Size(226, 23)
        Me.btnBarStart.TabIndex = 5
        '
        'btnForground
        '
        Me.btnForground.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnForground.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnForground.Location = New System.Drawing.Point(114, 38)
        Me.btnForground.Name = "btnForground"
        Me.btnForground.Size = New System.Drawing.Size(226, 23)
        Me.btnForground.TabIndex = 3
        '
        'btnBackground
        '
        Me.btnBackground.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBackground.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBackground.Location = New System.Drawing.Point(114, 6)
        Me.btnBackground.Name = "btnBackground"
        Me.btnBackground.Size = New System.Drawing.Size(226, 23)
        Me.btnBackground.TabIndex = 1
        '
        'nudAlpha
        '
        Me.nudAlpha.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudAlpha.Location = New System.Drawing.Point(472, 100)
        Me.nudAlpha.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudAlpha.Name = "nudAlpha"
        Me.nudAlpha.Size = New System.Drawing.Size(64, 27)
        Me.nudAlpha.TabIndex = 15
        Me.nudAlpha.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'lblAlpha
        '
        Me.lblAlpha.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAlpha.Location = New System.Drawing.Point(357, 102)
        Me.lblAlpha.Name = "lblAlpha"
        Me.lblAlpha.Size = New System.Drawing.Size(109, 23)
        Me.lblAlpha.TabIndex = 14
        Me.lblAlpha.Text = "Alpha Blend"
        Me.lblAlpha.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnFont
        '
        Me.btnFont.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFont.Location = New System.Drawing.Point(542, 100)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(82, 26)
        Me.btnFont.TabIndex = 16
        Me.btnFont.Text = "Font"
        '
        'lblForground
        '
        Me.lblForground.Location = New System.Drawing.Point(10, 38)
        Me.lblForground.Name = "lblForground"
        Me.lblForground.Size = New System.Drawing.Size(100, 23)
        Me.lblForground.TabIndex = 2
        Me.lblForground.Text = "Text Color"
        Me.lblForground.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mpbBar
        '
        Me.mpbBar.Alpha = CType(0, Byte)
        Me.mpbBar.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mpbBar.BackColor = System.Drawing.SystemColors.Control
        Me.mpbBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.mpbBar.DisplayText = False
        Me.mpbBar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mpbBar.GradientAngle = 0
        Me.mpbBar.Location = New System.Drawing.Point(5, 134)
        Me.mpbBar.Name = "mpbBar"
        Me.mpbBar.Size = New System.Drawing.Size(788, 149)
        Me.mpbBar.Step = 2
        Me.mpbBar.TabIndex = 21
        Me.mpbBar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDisplayText
        '
        Me.chkDisplayText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDisplayText.Location = New System.Drawing.Point(630, 70)
        Me.chkDisplayText.Name = "chkDisplayText"
        Me.chkDisplayText.Size = New System.Drawing.Size(128, 24)
        Me.chkDisplayText.TabIndex = 19
        Me.chkDisplayText.Text = "Display Text"
        '
        'nudGrdAngle
        '
        Me.nudGrdAngle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudGrdAngle.Location = New System.Drawing.Point(472, 68)
        Me.nudGrdAngle.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.nudGrdAngle.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.nudGrdAngle.Name = "nudGrdAngle"
        Me.nudGrdAngle.Size = New System.Drawing.Size(64, 27)
        Me.nudGrdAngle.TabIndex = 13
        '
        'lblGrdAngle
        '
        Me.lblGrdAngle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGrdAngle.Location = New System.Drawing.Point(351, 70)
        Me.lblGrdAngle.Name = "lblGrdAngle"
        Me.lblGrdAngle.Size = New System.Drawing.Size(115, 23)
        Me.lblGrdAngle.TabIndex = 12
        Me.lblGrdAngle.Text = "Gradient Angle"
        Me.lblGrdAngle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkAngle
        '
        Me.chkAngle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAngle.Location = New System.Drawing.Point(630, 38)
        Me.chkAngle.Name = "chkAngle"
        Me.chkAngle.Size = New System.Drawing.Size(153, 24)
        Me.chkAngle.TabIndex = 18
        Me.chkAngle.Text = "Angle is scalable"
        '
        'chkWholebar
        '
        Me.chkWholebar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkWholebar.Location = New System.Drawing.Point(630, 6)
        Me.chkWholebar.Name = "chkWholebar"
        Me.chkWholebar.Size = New System.Drawing.Size(163, 24)
        Me.chkWholebar.TabIndex = 17
        Me.chkWholebar.Text = "Gradient Wholebar"
        '
        'cmbHatch
        '
        Me.cmbHatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbHatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHatch.Location = New System.Drawing.Point(472, 36)
        Me.cmbHatch.Name = "cmbHatch"
        Me.cmbHatch.Size = New System.Drawing.Size(152, 27)
        Me.cmbHatch.TabIndex = 11
        '
        'lblHatch
        '
        Me.lblHatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHatch.Location = New System.Drawing.Point(378, 38)
        Me.lblHatch.Name = "lblHatch"
        Me.lblHatch.Size = New System.Drawing.Size(88, 23)
        Me.lblHatch.TabIndex = 10
        Me.lblHatch.Text = "Hatch Style"
        Me.lblHatch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbGrdStyle
        '
        Me.cmbGrdStyle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbGrdStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGrdStyle.Location = New System.Drawing.Point(472, 5)
        Me.cmbGrdStyle.Name = "cmbGrdStyle"
        Me.cmbGrdStyle.Size = New System.Drawing.Size(152, 27)
        Me.cmbGrdStyle.TabIndex = 9
        '
        'lblGrdStyle
        '
        Me.lblGrdStyle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGrdStyle.Location = New System.Drawing.Point(357, 6)
        Me.lblGrdStyle.Name = "lblGrdStyle"
        Me.lblGrdStyle.Size = New System.Drawing.Size(109, 23)
        Me.lblGrdStyle.TabIndex = 8
        Me.lblGrdStyle.Text = "Gradient Style"
        Me.lblGrdStyle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGrdEnd
        '
        Me.lblGrdEnd.Location = New System.Drawing.Point(8, 102)
        Me.lblGrdEnd.Name = "lblGrdEnd"
        Me.lblGrdEnd.Size = New System.Drawing.Size(102, 23)
        Me.lblGrdEnd.TabIndex = 6
        Me.lblGrdEnd.Text = "Gradient End"
        Me.lblGrdEnd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGrdStart
        '
        Me.lblGrdStart.Location = New System.Drawing.Point(3, 70)
        Me.lblGrdStart.Name = "lblGrdStart"
        Me.lblGrdStart.Size = New System.Drawing.Size(107, 23)
        Me.lblGrdStart.TabIndex = 4
        Me.lblGrdStart.Text = "Gradient Start"
        Me.lblGrdStart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBackground
        '
        Me.lblBackground.Location = New System.Drawing.Point(10, 6)
        Me.lblBackground.Name = "lblBackground"
        Me.lblBackground.Size = New System.Drawing.Size(100, 23)
        Me.lblBackground.TabIndex = 0
        Me.lblBackground.Text = "Background"
        Me.lblBackground.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbpEmail
        '
        Me.tbpEmail.Controls.Add(Me.txtSubject)
        Me.tbpEmail.Controls.Add(Me.btnBulkSend)
        Me.tbpEmail.Controls.Add(Me.btnClear)
        Me.tbpEmail.Controls.Add(Me.btnQuickSend)
        Me.tbpEmail.Controls.Add(Me.txtMessage)
        Me.tbpEmail.Controls.Add(Me.lblSubject)
        Me.tbpEmail.Controls.Add(Me.btnRemove)
        Me.tbpEmail.Controls.Add(Me.btnAdd)
        Me.tbpEmail.Controls.Add(Me.lstAttachments)
        Me.tbpEmail.Controls.Add(Me.lblAttachment)
        Me.tbpEmail.Controls.Add(Me.txtBcc)
        Me.tbpEmail.Controls.Add(Me.lblBcc)
        Me.tbpEmail.Controls.Add(Me.txtCC)
        Me.tbpEmail.Controls.Add(Me.lblCC)
        Me.tbpEmail.Controls.Add(Me.lblDomain)
        Me.tbpEmail.Controls.Add(Me.lblEmail)
        Me.tbpEmail.Controls.Add(Me.txtTo)
        Me.tbpEmail.Controls.Add(Me.lblTo)
        Me.tbpEmail.Controls.Add(Me.txtSmtpServer)
        Me.tbpEmail.Controls.Add(Me.lblSmtpServer)
        Me.tbpEmail.Location = New System.Drawing.Point(4, 28)
        Me.tbpEmail.Name = "tbpEmail"
        Me.tbpEmail.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpEmail.Size = New System.Drawing.Size(802, 292)
        Me.tbpEmail.TabIndex = 2
        Me.tbpEmail.Text = "Email"
        Me.tbpEmail.UseVisualStyleBackColor = True
        '
        'txtSubject
        '
        Me.txtSubject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubject.Location = New System.Drawing.Point(83, 170)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(718, 27)
        Me.txtSubject.TabIndex = 19
        '
        'btnBulkSend
        '
        Me.btnBulkSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBulkSend.Location = New System.Drawing.Point(557, 258)
        Me.btnBulkSend.Name = "btnBulkSend"
        Me.btnBulkSend.Size = New System.Drawing.Size(119, 29)
        Me.btnBulkSend.TabIndex = 18
        Me.btnBulkSend.Text = "Bulk Send"
        Me.btnBulkSend.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Location = New System.Drawing.Point(6, 258)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(87, 31)
        Me.btnClear.TabIndex = 17
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnQuickSend
        '
        Me.btnQuickSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuickSend.Location = New System.Drawing.Point(682, 258)
        Me.btnQuickSend.Name = "btnQuickSend"
        Me.btnQuickSend.Size = New System.Drawing.Size(119, 29)
        Me.btnQuickSend.TabIndex = 16
        Me.btnQuickSend.Text = "Quick Send"
        Me.btnQuickSend.UseVisualStyleBackColor = True
        '
        'txtMessage
        '
        Me.txtMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMessage.Location = New System.Drawing.Point(6, 198)
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessage.Size = New System.Drawing.Size(795, 54)
        Me.txtMessage.TabIndex = 15
        '
        'lblSubject
        '
        Me.lblSubject.AutoSize = True
        Me.lblSubject.Location = New System.Drawing.Point(9, 176)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(61, 19)
        Me.lblSubject.TabIndex = 14
        Me.lblSubject.Text = "Subject"
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Location = New System.Drawing.Point(715, 134)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(86, 30)
        Me.btnRemove.TabIndex = 13
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Location = New System.Drawing.Point(715, 103)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(86, 30)
        Me.btnAdd.TabIndex = 12
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'lstAttachments
        '
        Me.lstAttachments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAttachments.FormattingEnabled = True
        Me.lstAttachments.ItemHeight = 19
        Me.lstAttachments.Location = New System.Drawing.Point(109, 103)
        Me.lstAttachments.Name = "lstAttachments"
        Me.lstAttachments.Size = New System.Drawing.Size(600, 61)
        Me.lstAttachments.TabIndex = 11
        '
        'lblAttachment
        '
        Me.lblAttachment.AutoSize = True
        Me.lblAttachment.Location = New System.Drawing.Point(6, 100)
        Me.lblAttachment.Name = "lblAttachment"
        Me.lblAttachment.Size = New System.Drawing.Size(97, 19)
        Me.lblAttachment.TabIndex = 10
        Me.lblAttachment.Text = "Attachments"
        '
        'txtBcc
        '
        Me.txtBcc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBcc.Location = New System.Drawing.Point(477, 68)
        Me.txtBcc.Name = "txtBcc"
        Me.txtBcc.Size = New System.Drawing.Size(324, 27)
        Me.txtBcc.TabIndex = 9
        '
        'lblBcc
        '
        Me.lblBcc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBcc.AutoSize = True
        Me.lblBcc.Location = New System.Drawing.Point(439, 73)
        Me.lblBcc.Name = "lblBcc"
        Me.lblBcc.Size = New System.Drawing.Size(32, 19)
        Me.lblBcc.TabIndex = 8
        Me.lblBcc.Text = "Bcc"
        '
        'txtCC
        '
        Me.txtCC.Location = New System.Drawing.Point(44, 70)
        Me.txtCC.Name = "txtCC"
        Me.txtCC.Size = New System.Drawing.Size(318, 27)
        Me.txtCC.TabIndex = 7
        '
        'lblCC
        '
        Me.lblCC.AutoSize = True
        Me.lblCC.Location = New System.Drawing.Point(9, 73)
        Me.lblCC.Name = "lblCC"
        Me.lblCC.Size = New System.Drawing.Size(29, 19)
        Me.lblCC.TabIndex = 6
        Me.lblCC.Text = "CC"
        '
        'lblDomain
        '
        Me.lblDomain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDomain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDomain.Location = New System.Drawing.Point(628, 37)
        Me.lblDomain.Name = "lblDomain"
        Me.lblDomain.Size = New System.Drawing.Size(173, 27)
        Me.lblDomain.TabIndex = 5
        Me.lblDomain.Text = "Label4"
        '
        'lblEmail
        '
        Me.lblEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEmail.Location = New System.Drawing.Point(477, 37)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(145, 27)
        Me.lblEmail.TabIndex = 4
        Me.lblEmail.Text = "Label3"
        '
        'txtTo
        '
        Me.txtTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTo.Location = New System.Drawing.Point(145, 37)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(326, 27)
        Me.txtTo.TabIndex = 3
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(5, 40)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(134, 19)
        Me.lblTo.TabIndex = 2
        Me.lblTo.Text = "To Email Address"
        '
        'txtSmtpServer
        '
        Me.txtSmtpServer.Location = New System.Drawing.Point(145, 4)
        Me.txtSmtpServer.Name = "txtSmtpServer"
        Me.txtSmtpServer.Size = New System.Drawing.Size(262, 27)
        Me.txtSmtpServer.TabIndex = 1
        '
        'lblSmtpServer
        '
        Me.lblSmtpServer.AutoSize = True
        Me.lblSmtpServer.Location = New System.Drawing.Point(40, 7)
        Me.lblSmtpServer.Name = "lblSmtpServer"
        Me.lblSmtpServer.Size = New System.Drawing.Size(99, 19)
        Me.lblSmtpServer.TabIndex = 0
        Me.lblSmtpServer.Text = "SMTP Server"
        '
        'tbpOther
        '
        Me.tbpOther.Controls.Add(Me.txtTime)
        Me.tbpOther.Controls.Add(Me.btnGetTime)
        Me.tbpOther.Controls.Add(Me.lstTimeServer)
        Me.tbpOther.Controls.Add(Me.lblTimeServer)
        Me.tbpOther.Controls.Add(Me.lblCardType)
        Me.tbpOther.Controls.Add(Me.lblValid)
        Me.tbpOther.Controls.Add(Me.txtCard)
        Me.tbpOther.Controls.Add(Me.lblCard)
        Me.tbpOther.Location = New System.Drawing.Point(4, 28)
        Me.tbpOther.Name = "tbpOther"
        Me.tbpOther.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpOther.Size = New System.Drawing.Size(802, 292)
        Me.tbpOther.TabIndex = 3
        Me.tbpOther.Text = "Other"
        Me.tbpOther.UseVisualStyleBackColor = True
        '
        'txtTime
        '
        Me.txtTime.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTime.Location = New System.Drawing.Point(110, 83)
        Me.txtTime.Multiline = True
        Me.txtTime.Name = "txtTime"
        Me.txtTime.ReadOnly = True
        Me.txtTime.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTime.Size = New System.Drawing.Size(686, 203)
        Me.txtTime.TabIndex = 7
        '
        'btnGetTime
        '
        Me.btnGetTime.Location = New System.Drawing.Point(343, 49)
        Me.btnGetTime.Name = "btnGetTime"
        Me.btnGetTime.Size = New System.Drawing.Size(109, 28)
        Me.btnGetTime.TabIndex = 6
        Me.btnGetTime.Text = "Get Time"
        Me.btnGetTime.UseVisualStyleBackColor = True
        '
        'lstTimeServer
        '
        Me.lstTimeServer.FormattingEnabled = True
        Me.lstTimeServer.Location = New System.Drawing.Point(110, 50)
        Me.lstTimeServer.Name = "lstTimeServer"
        Me.lstTimeServer.Size = New System.Drawing.Size(227, 27)
        Me.lstTimeServer.TabIndex = 5
        '
        'lblTimeServer
        '
        Me.lblTimeServer.AutoSize = True
        Me.lblTimeServer.Location = New System.Drawing.Point(6, 53)
        Me.lblTimeServer.Name = "lblTimeServer"
        Me.lblTimeServer.Size = New System.Drawing.Size(98, 19)
        Me.lblTimeServer.TabIndex = 4
        Me.lblTimeServer.Text = "SNTP Server"
        '
        'lblCardType
        '
        Me.lblCardType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCardType.Location = New System.Drawing.Point(410, 6)
        Me.lblCardType.Name = "lblCardType"
        Me.lblCardType.Size = New System.Drawing.Size(267, 24)
        Me.lblCardType.TabIndex = 3
        Me.lblCardType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblValid
        '
        Me.lblValid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblValid.Location = New System.Drawing.Point(283, 6)
        Me.lblValid.Name = "lblValid"
        Me.lblValid.Size = New System.Drawing.Size(121, 24)
        Me.lblValid.TabIndex = 2
        Me.lblValid.Text = "NOT Valid"
        Me.lblValid.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCard
        '
        Me.txtCard.Location = New System.Drawing.Point(67, 3)
        Me.txtCard.Name = "txtCard"
        Me.txtCard.Size = New System.Drawing.Size(210, 27)
        Me.txtCard.TabIndex = 1
        '
        'lblCard
        '
        Me.lblCard.AutoSize = True
        Me.lblCard.Location = New System.Drawing.Point(6, 3)
        Me.lblCard.Name = "lblCard"
        Me.lblCard.Size = New System.Drawing.Size(59, 19)
        Me.lblCard.TabIndex = 0
        Me.lblCard.Text = "Card #"
        '
        'tmrDemo
        '
        Me.tmrDemo.Enabled = True
        Me.tmrDemo.Interval = 10
        '
        'dlgColor
        '
        Me.dlgColor.AnyColor = True
        Me.dlgColor.FullOpen = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(834, 350)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.TabControl1.ResumeLayout(False)
        Me.tbpLabels.ResumeLayout(False)
        Me.tbpLabels.PerformLayout()
        Me.tbpProgress.ResumeLayout(False)
        Me.pnlProgress.ResumeLayout(False)
        Me.pnlProgress.PerformLayout()
        CType(Me.nudAlpha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGrdAngle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpEmail.ResumeLayout(False)
        Me.tbpEmail.PerformLayout()
        Me.tbpOther.ResumeLayout(False)
        Me.tbpOther.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblBlink As Cytetix.Win.BlinkLabel
    Friend WithEvents chkIsBlinking As System.Windows.Forms.CheckBox
    Friend WithEvents chkBlinkImage As System.Windows.Forms.CheckBox
    Friend WithEvents lblScroll As Cytetix.Win.ScrollLabel
    Friend WithEvents chkContinuous As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsScrolling As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tbpLabels As System.Windows.Forms.TabPage
    Friend WithEvents tbpProgress As System.Windows.Forms.TabPage
    Friend WithEvents tbpEmail As System.Windows.Forms.TabPage
    Friend WithEvents btnBarEnd As System.Windows.Forms.Button
    Friend WithEvents btnBarStart As System.Windows.Forms.Button
    Friend WithEvents btnForground As System.Windows.Forms.Button
    Friend WithEvents btnBackground As System.Windows.Forms.Button
    Friend WithEvents nudAlpha As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAlpha As System.Windows.Forms.Label
    Friend WithEvents btnFont As System.Windows.Forms.Button
    Friend WithEvents lblForground As System.Windows.Forms.Label
    Friend WithEvents mpbBar As Cytetix.Win.ProgressBar
    Friend WithEvents chkDisplayText As System.Windows.Forms.CheckBox
    Friend WithEvents nudGrdAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblGrdAngle As System.Windows.Forms.Label
    Friend WithEvents chkAngle As System.Windows.Forms.CheckBox
    Friend WithEvents chkWholebar As System.Windows.Forms.CheckBox
    Friend WithEvents cmbHatch As System.Windows.Forms.ComboBox
    Friend WithEvents lblHatch As System.Windows.Forms.Label
    Friend WithEvents cmbGrdStyle As System.Windows.Forms.ComboBox
    Friend WithEvents lblGrdStyle As System.Windows.Forms.Label
    Friend WithEvents lblGrdEnd As System.Windows.Forms.Label
    Friend WithEvents lblGrdStart As System.Windows.Forms.Label
    Friend WithEvents lblBackground As System.Windows.Forms.Label
    Friend WithEvents tmrDemo As System.Windows.Forms.Timer
    Friend WithEvents dlgFont As System.Windows.Forms.FontDialog
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents chkPercentage As System.Windows.Forms.CheckBox
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents txtSmtpServer As System.Windows.Forms.TextBox
    Friend WithEvents lblSmtpServer As System.Windows.Forms.Label
    Friend WithEvents btnQuickSend As System.Windows.Forms.Button
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lstAttachments As System.Windows.Forms.ListBox
    Friend WithEvents lblAttachment As System.Windows.Forms.Label
    Friend WithEvents txtBcc As System.Windows.Forms.TextBox
    Friend WithEvents lblBcc As System.Windows.Forms.Label
    Friend WithEvents txtCC As System.Windows.Forms.TextBox
    Friend WithEvents lblCC As System.Windows.Forms.Label
    Friend WithEvents lblDomain As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents tbpOther As System.Windows.Forms.TabPage
    Friend WithEvents dlgOpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnBulkSend As System.Windows.Forms.Button
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents lblCardType As System.Windows.Forms.Label
    Friend WithEvents lblValid As System.Windows.Forms.Label
    Friend WithEvents txtCard As System.Windows.Forms.TextBox
    Friend WithEvents lblCard As System.Windows.Forms.Label
    Friend WithEvents lblTimeServer As System.Windows.Forms.Label
    Friend WithEvents btnGetTime As System.Windows.Forms.Button
    Friend WithEvents lstTimeServer As System.Windows.Forms.ComboBox
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents bgwTimer As System.ComponentModel.BackgroundWorker
    Friend WithEvents chkRightToLeft As System.Windows.Forms.CheckBox
    Friend WithEvents pnlProgress As System.Windows.Forms.Panel

End Class
