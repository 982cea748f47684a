' A Windows Forms label that blinks by alternately showing and blanking its text, and optionally
' its image, on a timer, together with smart-tag design-time support. Each timer tick calls draw,
' which routes to update_text; that method either restores the stored content or blanks the base
' label, then flips g_on. The real text and image are kept in g_text and g_image, so blanking the
' base label never loses them. The designer and action list expose the blink settings in a smart
' tag and write them through PropertyDescriptor, so the designer treats each change as a normal
' property edit.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Resources
Imports System.Timers
<Designer(GetType(BlinkLabelDesigner))> _
<ToolboxBitmap(GetType(Label))> _
<Description("A blinking text label.")> _
Public Class BlinkLabel
    Inherits Label

#Region "hidden property"


    ''' <summary>
    ''' Adding itself to the container ties the label's disposal to that container.
    ''' </summary>
    Public Sub New(ByVal Container As IContainer)
        Me.New()
        Container.Add(Me)
    End Sub
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Starting with g_on True makes the first update show the content rather than blank it.
        g_on = True
        g_blink_icon = False
        ' A fixed size keeps the control from shrinking each time the text is blanked.
        AutoSize = False
    End Sub

    ''' <summary>
    ''' True means the next update_text call shows the content, and False means it blanks it.
    ''' </summary>
    Private g_on As Boolean
    Private g_text As String
    Private g_blink_icon As Boolean
    Private g_image As Drawing.Image = Nothing

    ''' <summary>
    ''' This is set before anything else, so a tick already queued when the control is disposed
    ''' makes draw return without touching the control.
    ''' </summary>
    Private g_disposed As Boolean = False
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        g_disposed = True
        If disposing Then
            tmr_delay.Enabled = False
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    ''' <summary>
    ''' SynchronizingObject is set to the label, so Elapsed is raised on the UI thread.
    ''' </summary>
    Friend WithEvents tmr_delay As Timers.Timer
    Private components As IContainer

    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        tmr_delay = New Timers.Timer
        CType(Me.tmr_delay, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'tmr_delay
        '
        Me.tmr_delay.Interval = 500
        Me.tmr_delay.SynchronizingObject = Me
        '
        'Label1
        '
        Me.Text = "Blinking Text"
        CType(Me.tmr_delay, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
#End Region

#Region "documented properties/funcs"
    <Category("Blink"), Description("Specifies number of milliseconds between blink.")> _
    Public Property Delay() As Double
        Get
            Return tmr_delay.Interval
        End Get
        Set(ByVal value As Double)
            ' Zero, negative and fractional values below one fall back to 500 ms, because the
            ' timer rejects intervals that are not positive; for example, 0.5 becomes 500.
            If value < 1 Then
                value = 500
            End If
            tmr_delay.Interval = value
        End Set
    End Property


    <Category("Blink"), Description("Indicates whether the text is blinking or not.")> _
    Public Property IsBlinking() As Boolean
        Get
            Return tmr_delay.Enabled
        End Get
        Set(ByVal value As Boolean)
            ' Forcing g_on True and drawing shows the content at once: when starting, the first
            ' tick 500 ms later then blanks it; when stopping, the label is left visible.
            tmr_delay.Enabled = value
            g_on = True
            draw()
        End Set
    End Property
    Public Sub Start()
        IsBlinking = True
    End Sub
    Public Sub [Stop]()
        IsBlinking = False
    End Sub
    <Category("Blink"), Description("Indicates whether to blink image along with text or not.")> _
    Public Property BlinkImage() As Boolean
        Get
            Return g_blink_icon
        End Get
        Set(ByVal value As Boolean)
            g_blink_icon = value
            ' Turning image blinking off restores the image in case it was blanked mid-cycle.
            If Not (value) Then
                MyBase.Image = g_image
            End If
            draw()
        End Set
    End Property

    ''' <summary>
    ''' Always reports False and is hidden from the designer; only the constructor uses the private
    ''' setter.
    ''' </summary>
    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignOnly(True)> _
    Public Shadows Property AutoSize() As Boolean
        Get
            Return False
        End Get
        Private Set(ByVal value As Boolean)
            MyBase.AutoSize = value
        End Set
    End Property
    Public Shadows Property Image() As Drawing.Image
        Get
            ' Returns the stored image, not the base one, which may currently be Nothing.
            Return g_image
        End Get
        Set(ByVal value As Drawing.Image)
            MyBase.Image = value
            g_image = value
            draw()
        End Set
    End Property
    <Editor(GetType(MultilineStringEditor), GetType(Drawing.Design.UITypeEditor))> _
    Public Shadows Property Text() As String
        Get
            ' Returns the stored text, so callers see the real text even while the label is
            ' blanked.
            Return g_text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
            g_text = value
            ' Setting g_on makes the next tick show the new text instead of blanking it.
            g_on = True
        End Set
    End Property

    Private Sub draw()
        If g_disposed Then Return
        ' Calls from another thread are queued onto the UI thread without waiting.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New update_me(AddressOf update_text))
        Else
            update_text()
        End If
    End Sub
    Private Delegate Sub update_me()
    Private Sub update_text()
        Try
            ' Content is shown on the "on" phase, or at any time when not blinking, so a stopped
            ' label is never left blank.
            If (g_on Or Not (IsBlinking)) Then
                If g_blink_icon Then MyBase.Image = g_image
                ' Text here reads the shadowed property, which is the stored g_text.
                MyBase.Text = Text
            Else
                If g_blink_icon Then MyBase.Image = Nothing
                MyBase.Text = ""
            End If
            g_on = Not (g_on)
        Catch
            ' don't do it, later!
        End Try
    End Sub


    ''' <summary>
    ''' Each tick toggles once, so a full on/off cycle takes two intervals; a Delay of 500 gives a
    ''' one-second cycle.
    ''' </summary>
    Private Sub tmr_delay_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmr_delay.Elapsed
        draw()
    End Sub
#End Region

End Class

Class BlinkLabelDesigner
    Inherits System.Windows.Forms.Design.ControlDesigner

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Built on first request and reused afterwards.
    ''' </summary>
    Private lists As DesignerActionListCollection
    Public Overrides ReadOnly Property ActionLists() As System.ComponentModel.Design.DesignerActionListCollection
        Get
            If lists Is Nothing Then
                lists = New DesignerActionListCollection()
                lists.Add(New BlinkLabelActionList(Me.Component))
            End If
            Return lists
        End Get
    End Property

End Class

Class BlinkLabelActionList
    Inherits DesignerActionList

    Private l_uct As BlinkLabel
    Private designerActionUISvc As DesignerActionUIService = Nothing

    Public Sub New(ByVal component As System.ComponentModel.IComponent)
        MyBase.New(component)
        l_uct = DirectCast(component, BlinkLabel)
        Me.designerActionUISvc = _
            DirectCast(GetService(GetType(DesignerActionUIService)), DesignerActionUIService)
    End Sub


    ''' <summary>
    ''' Throws ArgumentException naming the property when the label has no property with that name.
    ''' </summary>
    Private Function GetPropertyByName(ByVal propName As String) _
            As PropertyDescriptor
        Dim prop As PropertyDescriptor
        prop = TypeDescriptor.GetProperties(l_uct).Item(propName)
        If prop Is Nothing Then _
            Throw New ArgumentException("Matching BlinkLabel property not found!", _
            propName)
        Return prop
    End Function

#Region "documented properties"
    Public Property ForeColor() As System.Drawing.Color
        Get
            Return l_uct.ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' Setting through the descriptor rather than directly lets the designer see the change
            ' as a property edit.
            GetPropertyByName("ForeColor").SetValue(l_uct, value)
        End Set
    End Property
    <Editor(GetType(MultilineStringEditor), GetType(Drawing.Design.UITypeEditor))> _
    Public Property Text() As String
        Get
            Return l_uct.Text
        End Get
        Set(ByVal value As String)
            GetPropertyByName("Text").SetValue(l_uct, value)
        End Set
    End Property
    Public Property TextAlign() As System.Drawing.ContentAlignment
        Get
            Return l_uct.TextAlign
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            GetPropertyByName("TextAlign").SetValue(l_uct, value)
        End Set
    End Property
    Public Property BlinkImage() As Boolean
        Get
            Return l_uct.BlinkImage
        End Get
        Set(ByVal value As Boolean)
            GetPropertyByName("BlinkImage").SetValue(l_uct, value)
        End Set
    End Property
    Public Property Delay() As Double
        Get
            Return l_uct.Delay
        End Get
        Set(ByVal value As Double)
            GetPropertyByName("Delay").SetValue(l_uct, value)
        End Set
    End Property
    Public Property IsBlinking() As Boolean
        Get
            Return l_uct.IsBlinking
        End Get
        Set(ByVal value As Boolean)
            GetPropertyByName("IsBlinking").SetValue(l_uct, value)
        End Set
    End Property
#End Region
#Region "undocumented"
    ''' <summary>
    ''' Each item's category string matches one of the two headers, which is how the smart tag
    ''' groups the items under Blink and Appearance.
    ''' </summary>
    Public Overrides Function GetSortedActionItems() As DesignerActionItemCollection
        Dim items As New DesignerActionItemCollection()
        items.Add(New DesignerActionHeaderItem("Blink"))
        items.Add(New DesignerActionHeaderItem("Appearance"))

        items.Add(New DesignerActionPropertyItem("ForeColor", _
            "Text Color", _
            "Appearance", _
            "Forground color."))
        items.Add(New DesignerActionPropertyItem("Text", _
            "Text", _
            "Appearance", _
            "Text to display."))
        items.Add(New DesignerActionPropertyItem("TextAlign", _
            "Text Align", _
            "Appearance", _
            "Text alignment."))
        items.Add(New DesignerActionPropertyItem("BlinkImage", _
            "Blink Image", _
            "Blink", _
            "Do you want to blink image with the text too?"))
        items.Add(New DesignerActionPropertyItem("IsBlinking", _
            "Is Blinking", _
            "Blink", _
            "Is it blinking right now."))
        items.Add(New DesignerActionPropertyItem("Delay", _
            "Delay (in millisecond)", _
            "Blink", _
            "Delay between blinking."))
        Return items
    End Function
#End Region

End Class
