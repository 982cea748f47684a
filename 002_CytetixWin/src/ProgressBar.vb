' Draws a progress bar as a user-painted control. A range (Minimum, Maximum) and a Value inside it
' are turned into a fraction, and OnPaint fills that fraction of an inset rectangle with a solid,
' gradient, rainbow or per-value colour brush. It then overlays an optional hatch, the text or
' percentage, and a 3D border. The properties only store fields that OnPaint reads on every paint;
' some setters request a repaint and the rest take effect at the next paint. Increment and
' PerformStep move Value with clamping, Copy transfers settings from one bar to another, and many
' inherited layout and scrolling members are shadowed to hide them from the designer and editor.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports Cytetix
<ToolboxBitmap(GetType(ProgressBar)), _
Description("A customized progress bar."), _
Designer(GetType(ProgressBarDesigner))> _
Partial Public Class ProgressBar
    Inherits System.Windows.Forms.UserControl

    Private clMax As Long                   'Specifies upper bound for current range.
    Private clMin As Long                   'Specifies lower bound for current range.
    ''' <summary>
    ''' Only the Value setter and Increment keep this within clMin and clMax; changing the bounds
    ''' afterwards does not move it, so OnPaint can see a fraction outside 0 to 1.
    ''' </summary>
    Private clVal As Long                   'Specifies current value - between upper and lower bounds.
    Private ciStep As Integer               'Stores value by which curr value will be incremented.
    Private cbPer As Boolean                'True to display percentage, False to display value.
    Private ccolBar1 As Color               'Color used at one end of the gradient fill.
    Private ccolBar2 As Color               'Color used at other end of the gradient fill.
    Private csgGrad As GradientEnum         'Gradient orientation.
    Private csAngle As Single               'Angle of gradient fill.
    Private cbAScale As Boolean             'True if angle affected by gradient transform.
    Private cbFill As Boolean               'True to fill whole bar with gradient.
    Private cbText As Boolean               'True to display percentage or text, False to display nothing.
    Private cshHatch As HatchEnum           'Hatch style.
    Private ccaText As ContentAlignment     'Text Alignment - may be one of 9 values of ContentAlignment enumeration.
    ''' <summary>
    ''' Read only by the Continuous case in OnPaint, which sets its start and end colours on every
    ''' paint before asking it for a colour.
    ''' </summary>
    Private cGrd As New Gradient            'User-defined gradient.
    ''' <summary>
    ''' Zero does not make the bar invisible: OnPaint then uses BarColor1 and BarColor2 with their
    ''' own alpha, and the Rainbow fill uses 255 instead.
    ''' </summary>
    Private cbAlpha As Byte                 'Alpha value of colors
    Private csbsBorder As Border3DStyle     'Border of control


    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' UserPaint hands all drawing to OnPaint. DoubleBuffer with AllPaintingInWmPaint paints
        ' through an off-screen buffer in one pass, so the bar does not flicker as Value changes.
        ' ResizeRedraw repaints after a resize, because the layout depends on Width and Height.
        ' SupportsTransparentBackColor lets BackColor be transparent.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.DoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)

        'Set default properties
        clMax = 100
        ' Together with clMax above, these defaults match the DefaultValue attributes on the
        ' matching properties, so the designer serializes a property only once it differs from
        ' them.
        clMin = 0
        clVal = 0
        ciStep = 1
        cbPer = False
        ccolBar1 = Color.Blue
        ccolBar2 = Color.LimeGreen
        csgGrad = GradientEnum.None
        csAngle = 0
        cbAScale = True
        cshHatch = HatchEnum.None
        ccaText = ContentAlignment.MiddleCenter
        cbFill = False
        cbText = True
        cbAlpha = 255
        csbsBorder = Border3DStyle.Adjust

        ' The base TabStop is cleared here because the TabStop property below is shadowed as
        ' read-only and always reports False; only the inherited setting governs tabbing into the
        ' control.
        MyBase.TabStop = False

    End Sub

#Region "Properties for designer"
#Region "Behaviour"
    ''' <summary>
    ''' Maximum, Minimum and Step store the new value without checking it against the other bounds
    ''' or Value, and they do not repaint. Of these, only the Value setter and PerformStep call
    ''' Invalidate.
    ''' </summary>
    <Category("Behavior"), _
    RefreshProperties(RefreshProperties.All), _
    DefaultValue(100L), _
    Description("The upper bound of the range this ProgressBar is working with.")> _
    Public Property Maximum() As Long
        Get
            Return clMax
        End Get
        Set(ByVal value As Long)
            clMax = value
        End Set
    End Property


    <Category("Behavior"), _
    RefreshProperties(RefreshProperties.All), _
    DefaultValue(0L), _
    Description("The lower bound of the range this ProgressBar is working with.")> _
    Public Property Minimum() As Long
        Get
            Return clMin
        End Get
        Set(ByVal value As Long)
            clMin = value
        End Set
    End Property


    <Category("Behavior"), _
    RefreshProperties(RefreshProperties.All), _
    DefaultValue(1), _
     Description("The amount to increment the current value of the control by when the PerformStep() method is called.")> _
    Public Property [Step]() As Integer
        Get
            Return ciStep
        End Get
        Set(ByVal value As Integer)
            ciStep = value
        End Set
    End Property


    <Category("Behavior"), _
    RefreshProperties(RefreshProperties.All), _
    DefaultValue(0L), _
    Description("The current value for the ProgressBar, in the range specified by the minimum and maximum properties.")> _
    Public Property Value() As Long
        Get
            Return clVal
        End Get
        Set(ByVal value As Long)
            ' An out-of-range value is dropped silently, without an exception, and Value keeps its
            ' old number; with Minimum 0 and Maximum 100, assigning 150 leaves Value as it was.
            ' Both bounds are inclusive, so assigning Maximum itself is accepted.
            If Not (value < clMin Or value > clMax) Then
                clVal = value
                ' Repaints even when the new value equals the old one.
                Me.Invalidate()
            End If
        End Set
    End Property

#End Region

#Region "Appearance"


    <Category("Appearance"), _
    RefreshProperties(RefreshProperties.All), _
    DefaultValue(False), _
    Description("True to display whole gradient in bar of current value.")> _
    Public Property GradientWholeBar() As Boolean
        Get
            Return cbFill
        End Get
        Set(ByVal value As Boolean)
            ' When True, OnPaint sizes the gradient brush to the filled part only, so the whole
            ' colour range is squeezed into the progress. When False, the brush spans the full bar
            ' and the filled part shows only its share of the gradient. Setting it does not
            ' repaint.
            cbFill = value
        End Set
    End Property


    <Category("Appearance"), _
    RefreshProperties(RefreshProperties.All), _
    DefaultValue(False), _
    Description("True to display percentage, False to display Text.")> _
    Public Property ShowPercentage() As Boolean
        Get
            Return cbPer
        End Get
        Set(ByVal value As Boolean)
            ' Only matters when DisplayText is True; setting it does not repaint, so the change
            ' shows on the next paint.
            cbPer = value
        End Set
    End Property


    <Category("Appearance"), _
    RefreshProperties(RefreshProperties.All), _
    DefaultValue(""), _
    Browsable(True), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Overrides Property Text() As String
        Get
            ' The override keeps the base Text and only changes its designer attributes so Text is
            ' shown and serialized; OnPaint draws it when DisplayText is True and ShowPercentage
            ' is False.
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property


    <Category("Appearance"), _
    RefreshProperties(RefreshProperties.All), _
    DefaultValue(True), _
    Browsable(True), _
    Description("True to display percentage or text, False to display nothing.")> _
    Public Property DisplayText() As Boolean
        Get
            Return cbText
        End Get
        Set(ByVal value As Boolean)
            cbText = value
        End Set
    End Property


    <Category("Appearance"), _
    RefreshProperties(RefreshProperties.All), _
    DefaultValue(GetType(ContentAlignment), "MiddleCenter"), _
    Browsable(True), _
    Description("Determines the position of the text within progressbar.")> _
    Public Property TextAlign() As ContentAlignment
        Get
            Return ccaText
        End Get
        Set(ByVal value As ContentAlignment)
            ' Mapped in OnPaint to a StringFormat horizontal and vertical alignment inside the bar
            ' rectangle.
            ccaText = value
        End Set
    End Property


    <Category("Appearance"), _
    RefreshProperties(RefreshProperties.All), _
      Description("Alpha value of colors."), _
    DefaultValue(255)> _
    Public Property Alpha() As Byte
        Get
            Return cbAlpha
        End Get
        Set(ByVal value As Byte)
            cbAlpha = value
        End Set
    End Property


    <RefreshProperties(RefreshProperties.All), _
      Description("True to display percentage, False to display Text."), _
    DefaultValue(GetType(SystemColors), "ControlText")> _
    Public Overrides Property ForeColor() As Color
        Get
            ' Used only for the text brush in OnPaint; the bar colours come from BarColor1 and
            ' BarColor2.
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As Color)
            MyBase.ForeColor = value
        End Set
    End Property


    <Category("Appearance"), _
    RefreshProperties(RefreshProperties.All), _
    DefaultValue(GetType(Color), "Blue"), _
    Description("True to display percentage, False to display Text.")> _
    Public Property BarColor1() As Color
        Get
            Return ccolBar1
        End Get
        Set(ByVal value As Color)
            ' Combined with Alpha in OnPaint, it is the solid colour, the start colour of the
            ' two-colour gradients and the Continuous start colour; the Rainbow fill ignores it.
            ccolBar1 = value
            Invalidate()
        End Set
    End Property


    <Category("Appearance"), _
    RefreshProperties(RefreshProperties.All), _
    DefaultValue(GetType(Color), "LimeGreen"), _
    Description("True to display percentage, False to display Text.")> _
    Public Property BarColor2() As Color
        Get
            Return ccolBar2
        End Get
        Set(ByVal value As Color)
            ' End colour of the two-colour gradients and of Continuous; the solid and Rainbow
            ' fills do not use it.
            ccolBar2 = value
            Invalidate()
        End Set
    End Property


    <Category("Appearance"), _
    RefreshProperties(RefreshProperties.All), _
    DefaultValue(GetType(Border3DStyle), "Adjust"), _
    Description("Inidicates whether or not control should have a custom border. Make sure BorderStyle property is set to None.")> _
    Public Property BorderStyle2() As Border3DStyle
        Get
            Return csbsBorder
        End Get
        Set(ByVal value As Border3DStyle)
            ' Used by OnPaint only when the inherited BorderStyle is None: it then sets the inner
            ' margin of the bar rectangle and the 3D border drawn last.
            csbsBorder = value
        End Set
    End Property


    <Category("Appearance"), _
    RefreshProperties(RefreshProperties.All), _
    DefaultValue(GetType(GradientEnum), "None"), _
    Description("Inidicates the orientation of the gradient fill of the progressbar. The orientation determines the starting and ending points of the gradient. For example, LinearGradientMode.ForwardDiagonal specifies that the starting point is the upper-left corner of the rectangle and the ending point is the lower-right corner of the rectangle.")> _
    Public Property Gradient() As GradientEnum
        Get
            Return csgGrad
        End Get
        Set(ByVal value As GradientEnum)
            ' Chooses the brush in OnPaint; GradientAngle and IsAngleScaleable are read only by
            ' the CustomAngle and Rainbow cases.
            csgGrad = value
            Invalidate()
        End Set
    End Property


    <Category("Appearance"), _
    RefreshProperties(RefreshProperties.All), _
    DefaultValue(0), _
    Description("The angle, measured in degrees clockwise from the x-axis, of the gradient's orientation line.")> _
    Public Property GradientAngle() As Single
        Get
            Return csAngle
        End Get
        Set(ByVal value As Single)
            ' Passed in degrees to the LinearGradientBrush angle constructor; no repaint is
            ' requested.
            csAngle = value
        End Set
    End Property


    <Category("Appearance"), _
    RefreshProperties(RefreshProperties.All), _
    DefaultValue(True), _
     Description("Set to true to specify that the angle is affected by the transform associated with progressbar's Gradient; otherwise, false. ")> _
    Public Property IsAngleScaleable() As Boolean
        Get
            Return cbAScale
        End Get
        Set(ByVal value As Boolean)
            cbAScale = value
        End Set
    End Property

    <Category("Appearance"), _
    RefreshProperties(RefreshProperties.All), _
     Description("Set to true to specify that the angle is affected by the transform associated with progressbar's Gradient; otherwise, false. "), _
    DefaultValue(GetType(HatchEnum), "None")> _
    Public Property Hatch() As HatchEnum
        Get
            Return cshHatch
        End Get
        Set(ByVal value As HatchEnum)
            ' OnPaint casts any value other than None directly to HatchStyle, so the enum's
            ' underlying numbers are read as HatchStyle members.
            cshHatch = value
            Invalidate()
        End Set
    End Property


#End Region

#End Region


    ''' <summary>
    ''' Used to increment the Value property by a specified amount.
    ''' </summary>
    ''' <param name="iStep">Integer - amount to increment the Value property of the ProgressBar.</param>
    ''' <remarks>If the result of the increment exceeds the maximum of the range, then the result is set to the maximum value;
    ''' similarly, if the result is less than the minimum value then the result is set to the minimum value.</remarks>
    Public Sub Increment(ByVal iStep As Integer)
        ' iStep is added to the Long without a check, and the result is then clamped at both ends.
        ' With Value 95, Maximum 100 and iStep 10, the sum 105 becomes 100; a negative step that
        ' lands below Minimum becomes Minimum. No repaint is requested here; PerformStep adds one.
        clVal += iStep
        If clVal > clMax Then
            clVal = clMax
        ElseIf clVal < clMin Then
            clVal = clMin
        End If
    End Sub

    ''' <summary>
    ''' Used to increment the Value property by the amount set in the Step property.
    ''' </summary>
    ''' <remarks>See the Increment topic.</remarks>
    Public Sub PerformStep()
        Increment(ciStep)
        Invalidate()
    End Sub

    ''' <summary>
    ''' Use this method to copy properties of a Progressr to another.
    ''' </summary>
    ''' <param name="mpbFrom">The Progressr from which to copy.</param>
    ''' <param name="mpbTo">The Progressr to which to copy.</param>
    ''' <param name="CopyValues">Optional - if True then copies value for Value, Minimum, and Maximum properties.</param>
    ''' <remarks>Really a sub-routine, since no value returned.</remarks>
    Public Shared Sub Copy(ByRef mpbFrom As ProgressBar, ByRef mpbTo As ProgressBar, Optional ByVal CopyValues As Boolean = False)
        ' The parameters are ByRef but only read. The target's properties are set one by one
        ' through their setters, so each setter's own rules apply, such as Value's range check and
        ' the repaints done by some appearance setters.
        With mpbTo

            If CopyValues = True Then
                ' Bounds are copied before Value because the Value setter checks against the
                ' target's current bounds; with the order swapped, a source Value outside the
                ' target's old range would be dropped. Step and Text are copied only together with
                ' the range.
                .Maximum = mpbFrom.Maximum
                .Minimum = mpbFrom.Minimum
                .Value = mpbFrom.Value
                .Step = mpbFrom.Step
                .Text = mpbFrom.Text
            End If
            .Gradient = mpbFrom.Gradient
            .GradientAngle = mpbFrom.GradientAngle
            .GradientWholeBar = mpbFrom.GradientWholeBar
            .Hatch = mpbFrom.Hatch
            .Alpha = mpbFrom.Alpha
            .BackColor = mpbFrom.BackColor
            .ForeColor = mpbFrom.ForeColor
            .TextAlign = mpbFrom.TextAlign
            .Font = mpbFrom.Font
            .ShowPercentage = mpbFrom.ShowPercentage
            .DisplayText = mpbFrom.DisplayText
            .BarColor1 = mpbFrom.BarColor1
            .BarColor2 = mpbFrom.BarColor2
            ' BorderStyle is the inherited border, separate from BorderStyle2; both are copied
            ' because OnPaint reads them together.
            .BorderStyle = mpbFrom.BorderStyle
            .IsAngleScaleable = mpbFrom.IsAngleScaleable
            .BorderStyle2 = mpbFrom.BorderStyle2
        End With

    End Sub

    ''' <summary>
    ''' Paints in a fixed order: clear to BackColor, compute the progress fraction, size the bar
    ''' rectangle from the border settings, build the chosen brush and fill with it, then draw the
    ''' hatch, the text and finally the 3D border on top. Every brush and the StringFormat created
    ''' here are disposed after use.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim br As Brush
        Dim clRectColor As Color
        Dim clRectColor2 As Color
        Dim bValue As Single       'My equivalent of Percentage complete.
        Dim sLeft As Single        'Left hand edge of rectangle.
        Dim [sTop] As Single         'Top edge of rectangle.
        Dim sWidth As Single       'Width of rectangle.
        Dim sHeight As Single      'Height of rectangle.
        Dim rf As RectangleF
        Dim sf As StringFormat

        Dim brText As Brush = New SolidBrush(Me.ForeColor)
        Dim bvAlpha As Byte
        Dim dRefPoint As Decimal

        ' An Alpha of 0 keeps the bar colours unchanged rather than making them fully transparent;
        ' any other Alpha replaces their alpha channel, so Alpha 128 on Blue gives
        ' half-transparent blue.
        If Alpha = 0 Then
            clRectColor = BarColor1
            clRectColor2 = BarColor2
        Else
            clRectColor = Color.FromArgb(cbAlpha, ccolBar1)
            clRectColor2 = Color.FromArgb(cbAlpha, ccolBar2)
        End If

        ' The fill, hatch and text are all drawn over this cleared background, so nothing of an
        ' earlier, longer fill remains.
        e.Graphics.Clear(BackColor)
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit

        'Initialize the desired StringFormat object.
        sf = New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.NoClip)
        ' Alignment is the horizontal and LineAlignment the vertical placement; Near means left or
        ' top and Far means right or bottom, so BottomRight becomes Far and Far.
        Select Case ccaText
            Case ContentAlignment.BottomCenter
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Far
            Case ContentAlignment.BottomLeft
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Far
            Case ContentAlignment.BottomRight
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Far
            Case ContentAlignment.MiddleCenter
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
            Case ContentAlignment.MiddleLeft
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center
            Case ContentAlignment.MiddleRight
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Center
            Case ContentAlignment.TopCenter
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Near
            Case ContentAlignment.TopLeft
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Near
            Case ContentAlignment.TopRight
                sf.Alignment = StringAlignment.Far
                sf.LineAlignment = StringAlignment.Near
        End Select

        'Calculate progress as a value between 0 and 1; 
        'then save in bValue.
        If (Maximum - Minimum = 0) Then
            ' An empty range is drawn as no progress and avoids dividing by zero.
            bValue = 0.0F
        Else
            ' Example: Minimum 20, Maximum 120 and Value 70 give (70 - 20) / 100 = 0.5. Dividing
            ' the Longs with / yields a Double, which is narrowed to Single. If Maximum was
            ' lowered below Value after Value was set, the fraction exceeds 1, which the width
            ' calculation further down caps.
            bValue = CSng((Value - Minimum) / (Maximum - Minimum))
        End If

        'Set values for rectangle according to border style.
        Select Case BorderStyle
            Case BorderStyle.None
                Select Case csbsBorder
                    Case Border3DStyle.Bump, Border3DStyle.Etched, Border3DStyle.Flat, Border3DStyle.Raised, Border3DStyle.Sunken
                        sLeft = 2
                        [sTop] = 2
                        sWidth = Width - 5
                        sHeight = Height - 5
                    Case Border3DStyle.RaisedInner, Border3DStyle.RaisedOuter, Border3DStyle.SunkenInner, Border3DStyle.SunkenOuter
                        sLeft = 1
                        [sTop] = 1
                        sWidth = Width - 3
                        sHeight = Height - 3
                    Case Border3DStyle.Adjust
                        sLeft = 0
                        [sTop] = 0
                        sWidth = Width - 1
                        sHeight = Height - 1
                    ' Any other Border3DStyle uses the whole client area with no inset.
                    Case Else
                        sLeft = 0
                        [sTop] = 0
                        sWidth = Width
                        sHeight = Height
                End Select
            Case BorderStyle.FixedSingle
                sLeft = 0
                [sTop] = 0
                sWidth = Width - 3      'If the width/height is set to autosize by the control sets the width/height+1
                sHeight = Height - 3
            Case BorderStyle.Fixed3D
                sLeft = 0
                [sTop] = 0
                sWidth = Width - 5      'Width/height are increased by 1 in the control, since I can't find out if the control
                sHeight = Height - 5    'is set to autosize, and the width/height is incremented outside the control
            Case Else
                sLeft = 0
                [sTop] = 0
                sWidth = Width
                sHeight = Height
        End Select

        ' With GradientWholeBar, the brush rectangle is only the filled width: 95 wide at fraction
        ' 0.4 gives 38, so the full colour range fits in the progress. Otherwise the brush covers
        ' the whole bar width.
        If cbFill Then
            rf = New RectangleF(0, 0, sWidth * bValue, sHeight)
        Else
            rf = New RectangleF(0, 0, sWidth, sHeight)
        End If
        ' A zero fraction with GradientWholeBar gives zero width, and a LinearGradientBrush cannot
        ' be built on an empty rectangle, so the width is nudged to a tiny positive number.
        If rf.Width = 0 Then rf.Width = 0.000001
        ' Use LinearGradientBrush to create gradient of BarColors[1] in a two-colored gradient - gradient bar.

        Select Case csgGrad
            Case GradientEnum.Horizontal
                br = New LinearGradientBrush(rf, clRectColor, clRectColor2, LinearGradientMode.Horizontal)
            Case GradientEnum.Vertical
                br = New LinearGradientBrush(rf, clRectColor, clRectColor2, LinearGradientMode.Vertical)
            Case GradientEnum.ForwardDiagonal
                br = New LinearGradientBrush(rf, clRectColor, clRectColor2, LinearGradientMode.ForwardDiagonal)
            Case GradientEnum.BackwardDiagonal
                br = New LinearGradientBrush(rf, clRectColor, clRectColor2, LinearGradientMode.BackwardDiagonal)
            Case GradientEnum.CustomAngle
                ' Uses GradientAngle in degrees, and IsAngleScaleable as the brush's angle-scaling
                ' flag.
                br = New LinearGradientBrush(rf, clRectColor, clRectColor2, csAngle, cbAScale)
            Case GradientEnum.Continuous
                cGrd.StartColor = clRectColor
                cGrd.EndColor = clRectColor2
                ' Paints the filled part in one solid colour, which cGrd returns for the current
                ' fraction after its end colours are set from the bar colours; the colour changes
                ' as Value moves rather than across the bar.
                br = New SolidBrush(cGrd.ColorAt(bValue))
            Case GradientEnum.Rainbow
                ' Eight stops at 0, 1/7, 2/7 up to 6/7 and 1 split the brush into seven equal
                ' bands running from red through violet and back to red.
                dRefPoint = 1D / 7D


                ' Alpha 0 would make every rainbow colour invisible, so it is treated as fully
                ' opaque here; IIf returns an Object, hence the CByte.
                bvAlpha = CByte(IIf(Alpha = 0, 255, Alpha))
                ' The two SkyBlue colours given here are replaced by InterpolationColors below;
                ' the brush still takes its angle and scaling from GradientAngle and
                ' IsAngleScaleable.
                Dim lgBrush As New LinearGradientBrush(rf, Color.FromArgb(bvAlpha, Color.SkyBlue), Color.FromArgb(bvAlpha, Color.SkyBlue), csAngle, cbAScale)

                ' The blend holds eight colours and eight positions, and the positions must run
                ' from exactly 0 to exactly 1.
                Dim cblend As New ColorBlend(8)

                With cblend
                    .Colors = New Color() {Color.FromArgb(bvAlpha, Color.Red), _
                                            Color.FromArgb(bvAlpha, Color.Orange), _
                                            Color.FromArgb(bvAlpha, Color.Yellow), _
                                            Color.FromArgb(bvAlpha, Color.Green), _
                                            Color.FromArgb(bvAlpha, Color.Blue), _
                                            Color.FromArgb(bvAlpha, Color.Indigo), _
                                            Color.FromArgb(bvAlpha, Color.Violet), _
                                            Color.FromArgb(bvAlpha, Color.Red)}

                    .Positions = New Single() {0.0F, _
                                                Convert.ToSingle(dRefPoint), _
                                                Convert.ToSingle((dRefPoint * 2)), _
                                                Convert.ToSingle((dRefPoint * 3)), _
                                                Convert.ToSingle((dRefPoint * 4)), _
                                                Convert.ToSingle((dRefPoint * 5)), _
                                                Convert.ToSingle((dRefPoint * 6)), _
                                                1.0F}
                End With

                lgBrush.InterpolationColors = cblend

                br = lgBrush
            Case Else ' Use SolidBrush to create solid brush of BarColor1.
                ' Also reached for GradientEnum.None, the default.
                br = New SolidBrush(clRectColor)
        End Select

        ' Enlarge rectangle horizontally to display progress.

        If Not cbFill Then
            ' Without GradientWholeBar, the brush was built on the full width, so only the fill
            ' rectangle is narrowed here. Its width is the fraction of the bar width, capped at
            ' the full width: width 95 and fraction 0.4 give 38, and a fraction of 1.2 gives 95.
            rf = New RectangleF(sLeft, [sTop], CSng(IIf(((sWidth * bValue) > rf.Width), (rf.Width), (sWidth * bValue))), sHeight)
        End If


        e.Graphics.FillRectangle(br, rf)              ' Fill value rectangle with rf.
        br.Dispose()      ' Release objects.

        rf = New RectangleF(sLeft, [sTop], sWidth, sHeight)   'reset rf in addition to the filled rectangle

        'fill hatch rectangle:
        If cshHatch <> HatchEnum.None Then
            ' The hatch is drawn over the whole bar, filled or not, with BackColor lines on a
            ' transparent background, so the fill shows through the gaps.
            br = New Drawing2D.HatchBrush(CType(cshHatch, HatchStyle), Me.BackColor, Color.Transparent)
            e.Graphics.FillRectangle(br, rf)
            br.Dispose()
        End If

        ' Text and percentage share the bar rectangle and the alignment chosen above; NoWrap keeps
        ' them on one line, and NoClip lets them run past the rectangle edges.
        If DisplayText = True Then
            'draw the string
            If ShowPercentage = True Then
                ' The % format multiplies by 100, so a fraction of 0.375 is drawn as (37.50%).
                e.Graphics.DrawString(String.Format("({0:0.00%})", bValue), Font, brText, rf, sf)
            Else
                e.Graphics.DrawString(Text, Font, brText, rf, sf)
            End If
        End If

        'Release objects.
        brText.Dispose()
        sf.Dispose()

        'Draw border of 3D style
        If Me.BorderStyle = BorderStyle.None Then
            ' Drawn last over the whole control rather than the inset rectangle, so the border
            ' covers the margin left for it. When the inherited BorderStyle is not None, the
            ' system border is used instead and this step is skipped.
            ControlPaint.DrawBorder3D(e.Graphics, 0, 0, Width, Height, csbsBorder)
        End If
    End Sub


#Region "Unused properties which we inherits"


    ''' <summary>
    ''' Each member in this region hides an inherited member from the Properties window and
    ''' IntelliSense. Being Shadows and ReadOnly, none can be assigned through a ProgressBar
    ''' reference, while code holding a base-class reference still reaches the inherited member.
    ''' </summary>
    <DesignOnly(True)> _
    <Browsable(False)> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Shadows ReadOnly Property AllowDrop() As Boolean
        Get
            Return MyBase.AllowDrop
        End Get
    End Property


    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DesignOnly(True)> _
    <Browsable(False)> _
    Public Shadows ReadOnly Property AutoScaleDimensions() As SizeF
        Get
            Return MyBase.AutoScaleDimensions
        End Get
    End Property


    <DesignOnly(True)> _
    <Browsable(False)> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Shadows ReadOnly Property AutoScaleMode() As AutoScaleMode
        Get
            Return MyBase.AutoScaleMode
        End Get
    End Property


    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DesignOnly(True)> _
    <Browsable(False)> _
    Public Shadows ReadOnly Property AutoScroll() As Boolean
        Get
            Return MyBase.AutoScroll
        End Get
    End Property


    <DesignOnly(True)> _
    <Browsable(False)> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Shadows ReadOnly Property AutoScrollMargin() As Size
        Get
            Return MyBase.AutoScrollMargin
        End Get
    End Property


    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DesignOnly(True)> _
    <Browsable(False)> _
    Public Shadows ReadOnly Property AutoScrollMinSize() As Size
        Get
            Return MyBase.AutoScrollMinSize
        End Get
    End Property


    <DesignOnly(True)> _
    <Browsable(False)> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Shadows ReadOnly Property AutoScrollOffset() As Point
        Get
            Return MyBase.AutoScrollOffset
        End Get
    End Property

    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DesignOnly(True)> _
    <Browsable(False)> _
    Public Shadows ReadOnly Property AutoScrollPosition() As Point
        Get
            Return MyBase.AutoScrollPosition
        End Get
    End Property


    <DesignOnly(True)> _
    <Browsable(False)> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Shadows ReadOnly Property AutoSize() As Boolean
        Get
            Return MyBase.AutoSize
        End Get
    End Property


    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DesignOnly(True)> _
    <Browsable(False)> _
    Public Shadows ReadOnly Property AutoSizeMode() As AutoSizeMode
        Get
            Return MyBase.AutoSizeMode
        End Get
    End Property


    <DesignOnly(True)> _
    <Browsable(False)> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Shadows ReadOnly Property AutoValidate() As AutoValidate
        Get
            Return MyBase.AutoValidate
        End Get
    End Property


    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DesignOnly(True)> _
    <Browsable(False)> _
    Public Shadows ReadOnly Property CausesValidation() As Boolean
        Get
            ' Reports a fixed False regardless of the inherited setting.
            Return False
        End Get
    End Property


    <DesignOnly(True)> _
    <Browsable(False)> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Shadows ReadOnly Property CurrentAutoScaleDimensions() As SizeF
        Get
            Return MyBase.CurrentAutoScaleDimensions
        End Get
    End Property


    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DesignOnly(True)> _
    <Browsable(False)> _
    Public Shadows ReadOnly Property HorizontalScroll() As HScrollProperties
        Get
            Return MyBase.HorizontalScroll
        End Get
    End Property


    <EditorBrowsable(EditorBrowsableState.Never)> _
   <DesignOnly(True)> _
   <Browsable(False)> _
   Public Shadows ReadOnly Property ImeMode() As ImeMode
        Get
            ' Reports NoControl regardless of the inherited setting.
            Return System.Windows.Forms.ImeMode.NoControl
        End Get
    End Property


    <EditorBrowsable(EditorBrowsableState.Never)> _
   Public Overloads Sub PerformAutoScale()
        ' Passes straight through to the base; the attribute only hides it from IntelliSense.
        MyBase.PerformAutoScale()
    End Sub


    <DesignOnly(True)> _
    <Browsable(False)> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Overloads Sub SetAutoScrollMargin(ByVal x As Integer, ByVal y As Integer)
        MyBase.SetAutoScrollMargin(x, y)
    End Sub


    <DesignOnly(True)> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <Browsable(False)> _
    Public Shadows ReadOnly Property TabStop() As Boolean
        Get
            ' Always False here; the constructor also sets the inherited TabStop to False.
            Return False
        End Get
    End Property


    <DesignOnly(True)> _
    <Browsable(False)> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Shadows ReadOnly Property VerticalScroll() As VScrollProperties
        Get
            Return MyBase.VerticalScroll
        End Get
    End Property

#End Region
End Class
