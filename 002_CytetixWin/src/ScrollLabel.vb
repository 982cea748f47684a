' Makes a label whose text scrolls sideways on a timer. Each tmr_delay tick moves the x position
' l_x by Speed pixels, to the left for left-to-right layouts and to the right for right-to-left
' ones. draw then paints the text itself onto a cached Graphics and adds wrapped copies so the
' text comes back in from the far edge. set_x picks the starting x from TextAlign and the resolved
' direction and resets the y position, and the Font and Text setters drop the cached Graphics so
' the text is measured again. While Stopped, draw gives the text back to the base control to
' paint.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

#Region "Control"
<Designer(GetType(ScrollLabelDesigner)), ToolboxBitmap(GetType(Label)), Description("A scrolling text label.")> _
Partial Public Class ScrollLabel

    ''' <summary>
    ''' Horizontal drawing position of the text. For right-to-left the code treats it as the text's
    ''' right end, using l_x - l_size.Width as the left end.
    ''' </summary>
    Private l_x As Single
    ''' <summary>
    ''' Vertical drawing position; -1 means the next draw must work it out again from the font
    ''' height and TextAlign.
    ''' </summary>
    Private l_y As Single
    Private l_step As Integer = 2
    ''' <summary>
    ''' Graphics from CreateGraphics kept between ticks; Nothing makes set_x or draw create it again
    ''' and measure the text into l_size.
    ''' </summary>
    Private l_grp As Graphics
    Private l_brush As Brush
    ''' <summary>
    ''' Measured size of Text in Font, refreshed whenever l_grp is created and by the Text setter
    ''' before it releases l_grp.
    ''' </summary>
    Private l_size As SizeF
    ''' <summary>
    ''' Passed to every DrawString; only the RightToLeft setter assigns it, choosing the
    ''' right-to-left flag from the resolved direction.
    ''' </summary>
    Private l_drawFormat As StringFormat
    Private l_text As String
    Private l_scroll_state As ScrollState
    ''' <summary>
    ''' Raw RightToLeft value, which may be Inherit; RtL resolves it to a real direction.
    ''' </summary>
    Private l_rightleft As RightToLeft
    Private l_continuous As Boolean


    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()
        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                ControlStyles.DoubleBuffer Or _
              ControlStyles.SupportsTransparentBackColor Or _
              ControlStyles.ResizeRedraw Or _
              ControlStyles.UserPaint, True)


        l_x = 0
        ' -1 leaves the vertical position for the first draw to compute.
        l_y = -1
        l_grp = Nothing
        l_brush = New SolidBrush(MyBase.ForeColor)
        l_rightleft = MyBase.RightToLeft
        l_continuous = False


        l_scroll_state = ScrollState.NotInitialized

        ' Left in Stopped, so until Start is called draw lets the base control paint the text.
        l_scroll_state = ScrollState.Stopped
        ' Goes through the private setter of the shadowed AutoSize, turning off base auto-sizing
        ' so Width stays as designed instead of following the text; the wrap arithmetic depends on
        ' Width.
        Me.AutoSize = False

    End Sub

    'Delay Property

    <Description("Specifies number of milliseconds between scroll."), Category("Scroll")> _
    Public Property Delay() As Double
        Get
            Return tmr_delay.Interval
        End Get
        Set(ByVal Value As Double)
            ' Zero or negative intervals fall back to 500 ms, and so do fractions such as 0.5,
            ' which are also below 1.
            If Value < 1 Then Value = 500
            tmr_delay.Interval = Value
        End Set
    End Property

    'Speed Property

    <Description("Specifies number of pixels to move text when it scrolls."), Category("Scroll")> _
    Public Property Speed() As Integer
        Get
            Return l_step
        End Get
        Set(ByVal Value As Integer)
            ' Pixels moved per tick; anything below 1 is raised to 1 so a running label always
            ' moves.
            If Value < 1 Then Value = 1
            l_step = Value
        End Set
    End Property


    'Continuous property
    <DefaultValue(False), Description("Specifies whether to scroll text conituous fashion ot not."), Category("Scroll")> _
    Public Property Continuous() As Boolean

        Get
            Return l_continuous
        End Get
        Set(ByVal Value As Boolean)
            l_continuous = Value
            ' Places the text again for the new mode and repaints at once.
            set_x()
            Refresh()

        End Set

    End Property

    'Indicates whether the text is scrolling or not

    <Category("Scroll"), Description("Indicates whether the text is scrolling or not.")> _
    Public Property IsScrolling() As Boolean
        Get
            Return tmr_delay.Enabled
        End Get
        Set(ByVal Value As Boolean)
            ' The timer is switched and set_x runs before the state changes, so set_x still sees
            ' the old state. Starting from Stopped therefore resets the text to its aligned
            ' position, while starting from Paused keeps the current offset.
            tmr_delay.Enabled = Value
            set_x()
            If Value Then
                l_scroll_state = ScrollState.Running
            Else
                l_scroll_state = ScrollState.Stopped
            End If
            draw()
        End Set
    End Property

    'Indicates current scrolling state.

    <Description("Indicates current scrolling state."), Category("Scroll")> _
    Public ReadOnly Property ScrollState() As ScrollState
        Get
            Return l_scroll_state
        End Get
    End Property

    'AutoSize property

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignOnly(True)> _
    Public Shadows Property AutoSize() As Boolean
        Get
            ' Always reports False; the setter is private, so only this class can change base
            ' auto-sizing.
            Return False
        End Get
        Private Set(ByVal value As Boolean)
            MyBase.AutoSize = value
        End Set

    End Property

    'Font property

    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Font)
            MyBase.Font = Value
            ' Dropping the cached Graphics makes the next set_x or draw measure the text in the
            ' new font.
            If Not l_grp Is Nothing Then
                l_grp.Dispose()
                l_grp = Nothing
            End If
        End Set
    End Property

    'ForeColor property

    Public Overrides Property ForeColor() As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal Value As Color)
            ' The old brush is disposed before a new one is made from the new colour; draw uses
            ' l_brush for every copy of the text.
            l_brush.Dispose()
            MyBase.ForeColor = Value
            l_brush = New SolidBrush(MyBase.ForeColor)
        End Set
    End Property

    'RightToLeft property

    Public Overrides Property RightToLeft() As RightToLeft
        Get
            Return l_rightleft
        End Get
        Set(ByVal Value As RightToLeft)
            l_rightleft = Value
            MyBase.RightToLeft = Value
            set_x()
            ' RtL gives -1 or 1, so after adding 1 the cases 0 and 2 stand for right-to-left and
            ' left-to-right.
            Select Case RtL(Me) + 1
                Case 0
                    l_drawFormat = New StringFormat(StringFormatFlags.DirectionRightToLeft Or StringFormatFlags.NoClip)
                Case 2
                    l_drawFormat = New StringFormat(StringFormatFlags.NoClip)
            End Select
        End Set
    End Property

    'Text property

    <Editor(GetType(MultilineStringEditor), GetType(UITypeEditor))> _
    Public Shadows Property Text() As String
        Get
            Return l_text
        End Get
        Set(ByVal Value As String)
            l_text = Value
            MyBase.Text = Value
            ' set_x places the text by its width, so a kept Graphics measures the new text first.
            If Not l_grp Is Nothing Then l_size = l_grp.MeasureString(Text, Font)
            set_x()
            ' Once the text is placed, the Graphics is released so the next draw builds a fresh
            ' one and measures again.
            If Not l_grp Is Nothing Then
                l_grp.Dispose()
                l_grp = Nothing
            End If
            If l_scroll_state <> ScrollState.NotInitialized Then draw()
        End Set
    End Property

    'Start method

    Public Sub Start()

        IsScrolling = True

    End Sub


    'Stop method

    Public Sub [Stop]()
        IsScrolling = False
    End Sub

    'Pause method

    Public Sub Pause()

        ' Stops the timer but keeps l_x, so a later Start carries on from here; draw then paints
        ' the frozen frame.
        tmr_delay.Enabled = False
        l_scroll_state = ScrollState.Paused
        draw()

    End Sub

    ''' <summary>
    ''' Resolves Inherit by walking up the Parent chain until a control says Yes (-1) or No (1);
    ''' callers multiply by these signs or compare with them.
    ''' </summary>
    Private Function RtL(ByRef O As Control) As Integer

        Select Case O.RightToLeft
            Case System.Windows.Forms.RightToLeft.Inherit
                Return RtL(O.Parent)
            Case System.Windows.Forms.RightToLeft.Yes
                Return -1
            Case System.Windows.Forms.RightToLeft.No
                Return 1
        End Select

    End Function

    ''' <summary>
    ''' While NotInitialized or Stopped, picks the starting x from TextAlign and the direction; in
    ''' other states keeps l_x. In Continuous mode it then shifts l_x by whole text widths, and it
    ''' always resets l_y so draw computes the height again.
    ''' </summary>
    Private Sub set_x()

        l_y = -1



        If l_grp Is Nothing Then
            Try
                l_grp = CreateGraphics()
                l_size = l_grp.MeasureString(Text, Font)
            Catch ex As Exception
                ' If the Graphics cannot be created, x falls back to the edge the text starts
                ' from. If only the measuring failed, l_x stays as it was; either way the rest is
                ' skipped.
                If l_grp Is Nothing Then
                    If RtL(Me) = -1 Then
                        l_x = Width
                    Else
                        l_x = 0
                    End If
                End If
                Exit Sub
            End Try
        End If

        '-------------------

        Dim d As Single = 1
        ' d stays 1 unless the alignment is a Left one; there it becomes -1, which turns off the
        ' Continuous adjustment below.
        If RtL(Me) = -1 Then

            '--------------
            If ScrollState = ScrollState.NotInitialized Or ScrollState = ScrollState.Stopped Then

                Select Case TextAlign
                    Case ContentAlignment.BottomLeft, ContentAlignment.MiddleLeft, _
                       ContentAlignment.TopLeft
                        l_x = Width - 2
                        d = -1
                    Case ContentAlignment.BottomCenter, ContentAlignment.MiddleCenter, _
                       ContentAlignment.TopCenter
                        ' Under right-to-left these positions mirror the left-to-right ones from
                        ' the right edge: with Width 200 and text 60 wide, Center gives 130 here
                        ' and 70 in the other branch.
                        l_x = Width / 2 + l_size.Width / 2
                    Case ContentAlignment.BottomRight, ContentAlignment.MiddleRight, _
                       ContentAlignment.TopRight
                        l_x = 3 + l_size.Width
                End Select
                '---------------

            Else

                Select Case TextAlign
                    Case ContentAlignment.BottomLeft, ContentAlignment.MiddleLeft, _
                        ContentAlignment.TopLeft
                        d = -1
                End Select

            End If
            '------------------

            'Continuous property
            If l_continuous And d > 0 And l_size.Width > 0 Then

                ' Pushes l_x right by whole text widths until it reaches the right edge, so the
                ' copies tiled leftward from it fill the control: with Width 200, text 60 and l_x
                ' 130, it ends at 250.
                d = l_x
                While d < Width
                    d += l_size.Width
                End While

                l_x = d

            End If

        Else

            If ScrollState = ScrollState.NotInitialized Or ScrollState = ScrollState.Stopped Then

                Select Case TextAlign
                    Case ContentAlignment.BottomLeft, ContentAlignment.MiddleLeft, _
                       ContentAlignment.TopLeft
                        l_x = 3
                        d = -1
                    Case ContentAlignment.BottomCenter, ContentAlignment.MiddleCenter, _
                       ContentAlignment.TopCenter
                        l_x = ((Width - l_size.Width) / 2)
                    Case ContentAlignment.BottomRight, ContentAlignment.MiddleRight, _
                       ContentAlignment.TopRight
                        l_x = Width - l_size.Width - 3
                End Select

            Else

                Select Case TextAlign
                    Case ContentAlignment.BottomLeft, ContentAlignment.MiddleLeft, _
                        ContentAlignment.TopLeft

                        d = -1

                End Select

            End If

            'Continuous property

            If l_continuous And d > 0 And l_size.Width > 0 Then

                ' Pulls l_x left by whole text widths until it is 0 or less: with l_x 70 and text
                ' 60 it ends at -50, and draw then tiles copies at 10, 70, 130 and 190.
                d = l_x
                While d > 0
                    d -= l_size.Width
                End While

                l_x = d

            End If

        End If

    End Sub

    Private Sub draw()

        ' Stopped hands the text to the base control. Any other state clears the base text so it
        ' does not paint under the hand-drawn copies.
        Select Case ScrollState
            Case ScrollState.Stopped
                MyBase.Text = Text
            Case Else

                Dim d As Integer = RtL(Me)
                Dim z As Single

                MyBase.Text = ""

                If l_grp Is Nothing Then
                    Try
                        l_grp = CreateGraphics()
                        l_size = l_grp.MeasureString(Text, Font)
                    Catch ex As Exception
                        If l_grp Is Nothing Then Exit Sub
                    End Try
                End If

                ' Worked out once after each set_x from the font height h. Bottom gives Height - h
                ' - 3 and Middle halves the spare space, so Height 30 and h 15 give 12, or 7.5 for
                ' Middle (6.5 left-to-right).
                If l_y < 0 Then
                    l_y = MyBase.Font.GetHeight(l_grp)

                    Select Case TextAlign
                        Case ContentAlignment.BottomCenter, ContentAlignment.BottomLeft, _
                           ContentAlignment.BottomRight
                            l_y = Height - l_y - 3
                        Case ContentAlignment.MiddleCenter, ContentAlignment.MiddleLeft, _
                          ContentAlignment.MiddleRight
                            If RtL(Me) = -1 Then
                                l_y = (Height - l_y) / 2
                            Else
                                l_y = (Height - l_y) / 2 - 1
                            End If
                        Case ContentAlignment.TopCenter, ContentAlignment.TopLeft, _
                          ContentAlignment.TopRight
                            l_y = 0
                    End Select
                End If
                MyBase.RightToLeft = System.Windows.Forms.RightToLeft.No
                l_grp.Clear(BackColor)
                MyBase.RightToLeft = l_rightleft

                With l_grp
                    .SmoothingMode = SmoothingMode.AntiAlias
                    .TextRenderingHint = TextRenderingHint.ClearTypeGridFit
                    .DrawString(Text, MyBase.Font, l_brush, l_x, l_y, l_drawFormat)
                End With

                ' d + 1 is 0 for right-to-left and 2 for left-to-right; the two branches mirror
                ' each other, wrapping the text once it has scrolled off.
                Select Case d + 1
                    Case 0


                        'Continuous property
                        If l_continuous And l_size.Width > 0 Then

                            z = l_x - l_size.Width
                            While z > 0
                                l_grp.DrawString(Text, MyBase.Font, l_brush, z, l_y, l_drawFormat)
                                z -= l_size.Width
                            End While


                            ' When the text's left end is within Speed of the right edge, l_x
                            ' drops back one text width, so the tiled copies keep going without a
                            ' gap.
                            If l_x - l_size.Width >= Width - Speed Then l_x += l_size.Width * d

                        Else

                            ' Text narrower than half the control gets a second copy one control
                            ' width behind. When the first copy has nearly left, l_x jumps by
                            ' Width so that second copy becomes the main one.
                            If (l_size.Width < Width / 2) Then
                                l_grp.DrawString(Text, MyBase.Font, l_brush, l_x + Width * d, l_y, l_drawFormat)

                                If l_x - l_size.Width >= Width - Speed Then
                                    l_x += Width * d
                                End If
                            Else
                                ' Wider text gets its follower l_size.Width + Width / 2 behind,
                                ' drawn only once the main copy is past the middle.
                                If l_x - l_size.Width > Width / 2 Then
                                    l_grp.DrawString(Text, MyBase.Font, l_brush, l_x + (l_size.Width + Width / 2) * d, l_y, l_drawFormat)
                                End If
                                If l_x - l_size.Width >= Width - Speed Then
                                    l_x += (l_size.Width + Width / 2) * d
                                End If
                            End If
                        End If

                    Case 2
                        If l_continuous And l_size.Width > 0 Then

                            ' Copies follow every text width up to the right edge. Once the text's
                            ' right end is within Speed of the left edge, l_x moves forward one
                            ' width, onto where the first copy was drawn.
                            z = l_x + l_size.Width
                            While z < Width
                                l_grp.DrawString(Text, MyBase.Font, l_brush, z, l_y, l_drawFormat)
                                z += l_size.Width
                            End While

                            If l_x + l_size.Width <= Speed Then l_x += l_size.Width * d

                        Else
                            If (l_size.Width < Width / 2) Then
                                l_grp.DrawString(Text, MyBase.Font, l_brush, l_x + Width * d, l_y, l_drawFormat)
                                If l_x + l_size.Width <= Speed Then
                                    l_x += Width * d
                                End If
                            Else
                                ' With Width 200 and text 150 wide, the follower sits 250 to the
                                ' right and appears once l_x drops below -50. When l_x reaches
                                ' Speed - 150 or less, l_x moves forward by 250.
                                If l_size.Width + l_x < Width / 2 Then
                                    l_grp.DrawString(Text, MyBase.Font, l_brush, l_x + (l_size.Width + Width / 2) * d, l_y, l_drawFormat)
                                End If
                                If l_x + l_size.Width <= Speed Then
                                    l_x += (l_size.Width + Width / 2) * d
                                End If
                            End If

                        End If
                End Select

        End Select

    End Sub

    Private Sub tmr_delay_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmr_delay.Elapsed

        ' The timer stays off while the step is drawn and is turned back on afterwards, so a slow
        ' draw is not re-entered by the next Elapsed. Speed times RtL moves left-to-right text
        ' left (Speed 2 lowers l_x by 2) and right-to-left text right.
        tmr_delay.Enabled = False
        l_x -= Speed * RtL(Me)
        draw()
        tmr_delay.Enabled = True

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' Paused frames are drawn outside the paint cycle, so redraw them after the base Label
        ' paints: queued, since the double buffer is copied over the screen once OnPaint returns.
        If ScrollState = ScrollState.Paused Then BeginInvoke(New MethodInvoker(AddressOf draw))
    End Sub 'OnPaint event handler

End Class
#End Region

#Region "Designer"
Class ScrollLabelDesigner
    Inherits ControlDesigner

    Private lists As DesignerActionListCollection

    ' Methods
    Public Sub New()
    End Sub

    ' Properties
    Public Overrides ReadOnly Property ActionLists() As DesignerActionListCollection
        Get
            ' Built on the first request and returned on every later one, so the designer always
            ' gets the same action list instance.
            If Me.lists Is Nothing Then
                Me.lists = New DesignerActionListCollection
                Me.lists.Add(New ScrollLabelActionList(Me.Component))
            End If
            Return Me.lists
        End Get
    End Property

End Class
#End Region
