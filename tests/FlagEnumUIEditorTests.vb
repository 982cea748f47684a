Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

Public Class FlagEnumUIEditorTests

    ''' <summary>
    ''' Horizontal is a combined member and None is zero; the drop-down lists neither, which is why
    ''' the shown list holds only the four single-bit sides.
    ''' </summary>
    <Flags()> _
    Public Enum Sides
        None = 0
        Left = 1
        Right = 2
        Top = 4
        Bottom = 8
        Horizontal = Left Or Right
    End Enum

    Public Class Box
        ''' <summary>
        ''' The Editor attribute is what lets PropertyDescriptor.GetEditor in the tests find
        ''' FlagEnumUIEditor for Border.
        ''' </summary>
        <Editor(GetType(Cytetix.FlagEnumUIEditor), GetType(UITypeEditor))> _
        Public Property Border As Sides
    End Class

    ''' <summary>
    ''' The context a PropertyGrid hands the editor: the object and its property.
    ''' </summary>
    Private Class GridContext
        Implements ITypeDescriptorContext
        Public Box As New Box()

        Public ReadOnly Property Container As IContainer Implements ITypeDescriptorContext.Container
            Get
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property Instance As Object Implements ITypeDescriptorContext.Instance
            Get
                Return Box
            End Get
        End Property
        Public ReadOnly Property PropertyDescriptor As PropertyDescriptor Implements ITypeDescriptorContext.PropertyDescriptor
            Get
                Return TypeDescriptor.GetProperties(Box)("Border")
            End Get
        End Property
        Public Sub OnComponentChanged() Implements ITypeDescriptorContext.OnComponentChanged
        End Sub
        Public Function OnComponentChanging() As Boolean Implements ITypeDescriptorContext.OnComponentChanging
            Return True
        End Function
        ''' <summary>
        ''' Answers Nothing for every service, so the context offers no drop-down service of its
        ''' own.
        ''' </summary>
        Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' The grid's drop-down service; like a user, it leaves ticked only the flags in Ticks.
    ''' </summary>
    Private Class DropDownUser
        Implements IServiceProvider, IWindowsFormsEditorService
        ''' <summary>
        ''' What the user leaves ticked, then what the last drop-down listed and had ticked before
        ''' the user acted.
        ''' </summary>
        Public Ticks As Sides
        Public Shown As New List(Of String)
        Public TickedWhenShown As Sides

        Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
            If serviceType Is GetType(IWindowsFormsEditorService) Then Return Me
            Return Nothing
        End Function
        ''' <summary>
        ''' Runs while the editor waits on the drop-down: it first records the listed flags and
        ''' which were ticked as loaded, then ticks as the user would.
        ''' </summary>
        Public Sub DropDownControl(ByVal control As Control) Implements IWindowsFormsEditorService.DropDownControl
            Dim lst As CheckedListBox = DirectCast(control, CheckedListBox)
            Shown.Clear()
            TickedWhenShown = Sides.None
            For i As Integer = 0 To lst.Items.Count - 1
                ' The list holds enum values, so each item casts straight back to Sides.
                Dim flag As Sides = CType(lst.Items(i), Sides)
                Shown.Add(flag.ToString())
                If lst.GetItemChecked(i) Then TickedWhenShown = TickedWhenShown Or flag
                ' Every flag not in Ticks is unticked, so the ticked set becomes exactly Ticks
                ' whatever was ticked on load.
                lst.SetItemChecked(i, (Ticks And flag) = flag)
            Next
        End Sub
        Public Sub CloseDropDown() Implements IWindowsFormsEditorService.CloseDropDown
        End Sub
        Public Function ShowDialog(ByVal dialog As Form) As DialogResult Implements IWindowsFormsEditorService.ShowDialog
            Return DialogResult.None
        End Function
    End Class

    <Fact()> _
    Public Sub EditValueReturnsTheTickedFlagsAndAgainAfterUnticking()
        Dim context As New GridContext()
        Dim editor As UITypeEditor = DirectCast(context.PropertyDescriptor.GetEditor(GetType(UITypeEditor)), UITypeEditor)
        Dim user As New DropDownUser With {.Ticks = Sides.Left Or Sides.Top}
        Assert.Equal(UITypeEditorEditStyle.DropDown, editor.GetEditStyle(context))

        ' Starting from Left, only Left comes up ticked; Top is then ticked as well, so the result
        ' is Left Or Top.
        Dim first As Object = editor.EditValue(context, user, Sides.Left)
        Assert.Equal(New String() {"Left", "Right", "Top", "Bottom"}, user.Shown.ToArray())
        Assert.Equal(Sides.Left, user.TickedWhenShown)
        Assert.Equal(Sides.Left Or Sides.Top, first)

        ' The second pass starts from the first result and unticks Left; with Horizontal absent
        ' from the list, Left cannot come back through it, so only Top is left.
        user.Ticks = Sides.Top
        Dim second As Object = editor.EditValue(context, user, first)
        Assert.Equal(Sides.Left Or Sides.Top, user.TickedWhenShown)
        Assert.Equal(Sides.Top, second)
    End Sub

    <Fact()> _
    Public Sub EditValueWithoutContextOrProviderKeepsTheValue()
        ' With no context, or with no provider, the test expects the value back unchanged.
        Dim editor As New Cytetix.FlagEnumUIEditor()
        Assert.Equal(Sides.Left, editor.EditValue(Nothing, New DropDownUser(), Sides.Left))
        Assert.Equal(Sides.Left, editor.EditValue(New GridContext(), Nothing, Sides.Left))
    End Sub

End Class
