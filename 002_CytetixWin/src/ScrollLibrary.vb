' Gives the ScrollLabel control a designer smart-tag panel, and declares enums for scroll state,
' gradient fill and hatch style. The panel is built by ScrollLabelActionList. Its constructor
' keeps the ScrollLabel being designed. Each of its properties reads straight from that control,
' and each write is routed through the control's PropertyDescriptor by GetPropertyByName.
' GetSortedActionItems then lists those same properties by name, so the panel can show and edit
' them.
Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Drawing.Design
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms

Imports Cytetix

Friend Class ScrollLabelActionList
    Inherits DesignerActionList

    ''' <summary>
    ''' The control being designed. Every property below reads from it and writes to it.
    ''' </summary>
    Private l_uct As ScrollLabel
    Private designerActionUISvc As DesignerActionUIService = Nothing

    Public Sub New(ByVal component As IComponent)
        MyBase.New(component)
        ' DirectCast throws InvalidCastException if the action list is attached to anything other
        ' than a ScrollLabel.
        Me.l_uct = DirectCast(component, ScrollLabel)
        Me.designerActionUISvc = DirectCast(GetService(GetType(DesignerActionUIService)), DesignerActionUIService)
    End Sub

    ''' <summary>
    ''' Looks up a property on the control at run time rather than at compile time. If a ScrollLabel
    ''' property is renamed, its setter here fails only when used in the designer, with an
    ''' ArgumentException whose parameter name is the missing property name.
    ''' </summary>
    Private Function GetPropertyByName(ByVal propName As String) As PropertyDescriptor
        Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(Me.l_uct)(propName)
        If prop Is Nothing Then
            Throw New ArgumentException("Matching ScrollLabel property not found!", propName)
        Else
            Return prop
        End If
    End Function

    Public Property ForeColor() As Color
        Get
            Return l_uct.ForeColor
        End Get
        Set(ByVal value As Color)
            ' Writing through the PropertyDescriptor rather than assigning l_uct.ForeColor
            ' directly lets the designer see the change as a component change, which it needs for
            ' undo and for writing the value into the form's code. The other setters follow the
            ' same pattern.
            Me.GetPropertyByName("ForeColor").SetValue(Me.l_uct, value)
        End Set
    End Property


    ''' <summary>
    ''' The editor attribute gives the panel's Text field a multi-line drop-down editor instead of a
    ''' single-line box, so the text can contain line breaks.
    ''' </summary>
    <Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), _
    GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property Text() As String
        Get
            Return Me.l_uct.Text
        End Get
        Set(ByVal value As String)
            Me.GetPropertyByName("Text").SetValue(Me.l_uct, value)
        End Set
    End Property

    Public Property TextAlign() As ContentAlignment

        Get
            Return Me.l_uct.TextAlign
        End Get
        Set(ByVal value As ContentAlignment)

            Me.GetPropertyByName("TextAlign").SetValue(Me.l_uct, value)
        End Set
    End Property


    Public Property Continuous() As Boolean

        Get
            Return Me.l_uct.Continuous
        End Get
        Set(ByVal value As Boolean)

            Me.GetPropertyByName("Continuous").SetValue(Me.l_uct, value)
        End Set
    End Property


    Public Property Delay() As Double

        Get
            Return Me.l_uct.Delay
        End Get
        Set(ByVal value As Double)

            Me.GetPropertyByName("Delay").SetValue(Me.l_uct, value)
        End Set
    End Property

    Public Property IsScrolling() As Boolean

        Get
            Return Me.l_uct.IsScrolling
        End Get
        Set(ByVal value As Boolean)

            Me.GetPropertyByName("IsScrolling").SetValue(Me.l_uct, value)
        End Set
    End Property

    Public Property Speed() As Int32

        Get
            Return Me.l_uct.Speed
        End Get
        Set(ByVal value As Int32)

            Me.GetPropertyByName("Speed").SetValue(Me.l_uct, value)
        End Set
    End Property

    ''' <summary>
    ''' Each DesignerActionPropertyItem's first argument must match one of this class's property
    ''' names exactly. Its third argument places it under the DesignerActionHeaderItem with that
    ''' same text. For example, "Speed" uses category "Scroll", so it is grouped under the "Scroll"
    ''' header.
    ''' </summary>
    Public Overrides Function GetSortedActionItems() As DesignerActionItemCollection

        Dim actionItems As New DesignerActionItemCollection()

        ' Only the two headers "Scroll" and "Appearance" exist, so every item below must use one
        ' of those two strings as its category.
        actionItems.Add(New DesignerActionHeaderItem("Scroll"))

        actionItems.Add(New DesignerActionHeaderItem("Appearance"))

        actionItems.Add(New DesignerActionPropertyItem("ForeColor", "Text Color", "Appearance", "Forground color."))
        actionItems.Add(New DesignerActionPropertyItem("Text", "Text", "Appearance", "Text to display."))
        actionItems.Add(New DesignerActionPropertyItem("TextAlign", "Text Align", "Appearance", "Text alignment."))
        actionItems.Add(New DesignerActionPropertyItem("Continuous", "Scroll Continuously", "Scroll", "Do you want to scroll text continuously?"))
        actionItems.Add(New DesignerActionPropertyItem("IsScrolling", "Is Scrolling", "Scroll", "Is it scrolling right now."))
        actionItems.Add(New DesignerActionPropertyItem("Delay", "Delay (in millisecond)", "Scroll", "Delay between scroll."))
        actionItems.Add(New DesignerActionPropertyItem("Speed", "Speed (in pixels)", "Scroll", "How many pixel to scroll in each scroll."))

        Return actionItems
    End Function
End Class


''' <summary>
''' Stopped has value 0, so a ScrollState field that is never assigned holds Stopped, not
''' NotInitialized, which has value 3.
''' </summary>
Public Enum ScrollState
    Stopped
    Running
    Paused
    NotInitialized
End Enum

Public Enum GradientEnum

    ''' <summary>
    ''' Giving None the value 0 makes it the default for an unassigned GradientEnum field. The
    ''' members that follow take the values 1 through 7 in the order they are listed.
    ''' </summary>
    None = 0
    Horizontal
    Vertical
    ForwardDiagonal
    BackwardDiagonal
    CustomAngle
    Continuous
    Rainbow
End Enum

''' <summary>
''' Hatch laid over ProgressBar. OnPaint casts it straight to HatchStyle, so every member but None
''' has the name and number of a HatchStyle member; None, the default, is no HatchStyle and draws
''' no hatch.
''' </summary>
Public Enum HatchEnum
    ''' <summary>
    ''' None is -1 so that it cannot collide with any HatchStyle value, because those values start
    ''' at 0.
    ''' </summary>
    None = -1
    Horizontal = HatchStyle.Horizontal
    Vertical = HatchStyle.Vertical
    ForwardDiagonal = HatchStyle.ForwardDiagonal
    BackwardDiagonal = HatchStyle.BackwardDiagonal
    Cross = HatchStyle.Cross
    DiagonalCross = HatchStyle.DiagonalCross
    Percent05 = HatchStyle.Percent05
    Percent10 = HatchStyle.Percent10
    Percent20 = HatchStyle.Percent20
    Percent25 = HatchStyle.Percent25
    Percent30 = HatchStyle.Percent30
    Percent40 = HatchStyle.Percent40
    Percent50 = HatchStyle.Percent50
    Percent60 = HatchStyle.Percent60
    Percent70 = HatchStyle.Percent70
    Percent75 = HatchStyle.Percent75
    Percent80 = HatchStyle.Percent80
    Percent90 = HatchStyle.Percent90
    LightDownwardDiagonal = HatchStyle.LightDownwardDiagonal
    LightUpwardDiagonal = HatchStyle.LightUpwardDiagonal
    DarkDownwardDiagonal = HatchStyle.DarkDownwardDiagonal
    DarkUpwardDiagonal = HatchStyle.DarkUpwardDiagonal
    WideDownwardDiagonal = HatchStyle.WideDownwardDiagonal
    WideUpwardDiagonal = HatchStyle.WideUpwardDiagonal
    LightVertical = HatchStyle.LightVertical
    LightHorizontal = HatchStyle.LightHorizontal
    NarrowVertical = HatchStyle.NarrowVertical
    NarrowHorizontal = HatchStyle.NarrowHorizontal
    DarkVertical = HatchStyle.DarkVertical
    DarkHorizontal = HatchStyle.DarkHorizontal
    DashedDownwardDiagonal = HatchStyle.DashedDownwardDiagonal
    DashedUpwardDiagonal = HatchStyle.DashedUpwardDiagonal
    DashedHorizontal = HatchStyle.DashedHorizontal
    DashedVertical = HatchStyle.DashedVertical
    SmallConfetti = HatchStyle.SmallConfetti
    LargeConfetti = HatchStyle.LargeConfetti
    ZigZag = HatchStyle.ZigZag
    Wave = HatchStyle.Wave
    DiagonalBrick = HatchStyle.DiagonalBrick
    HorizontalBrick = HatchStyle.HorizontalBrick
    Weave = HatchStyle.Weave
    Plaid = HatchStyle.Plaid
    Divot = HatchStyle.Divot
    DottedGrid = HatchStyle.DottedGrid
    DottedDiamond = HatchStyle.DottedDiamond
    Shingle = HatchStyle.Shingle
    Trellis = HatchStyle.Trellis
    Sphere = HatchStyle.Sphere
    SmallGrid = HatchStyle.SmallGrid
    SmallCheckerBoard = HatchStyle.SmallCheckerBoard
    LargeCheckerBoard = HatchStyle.LargeCheckerBoard
    OutlinedDiamond = HatchStyle.OutlinedDiamond
    SolidDiamond = HatchStyle.SolidDiamond
End Enum
