Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Reflection
Imports Cytetix.Win

''' <summary>
''' The designer host's part, and no more: a DesignSurface makes each control's designer from its
''' Designer attribute, and the smart-tag panel reads and sets the designer's action list.
''' </summary>
Public Class DesignerTests
    Implements IDisposable

    Private surface As New DesignSurface()
    Private host As IDesignerHost
    Private refreshed As Boolean

    ''' <summary>
    ''' Loads a form as the root. Mono's surface has no DesignerActionUIService, so the test adds
    ''' one, through its non-public constructor.
    ''' </summary>
    Public Sub New()
        surface.BeginLoad(GetType(Form))
        host = DirectCast(surface.GetService(GetType(IDesignerHost)), IDesignerHost)
        Dim services As IServiceContainer = DirectCast(host, IServiceContainer)
        If services.GetService(GetType(DesignerActionUIService)) Is Nothing Then
            services.AddService(GetType(DesignerActionUIService), Activator.CreateInstance(GetType(DesignerActionUIService), True))
        End If
        AddHandler DirectCast(services.GetService(GetType(DesignerActionUIService)), DesignerActionUIService).DesignerActionUIStateChange, _
            Sub(sender, e) refreshed = refreshed OrElse e.ChangeType = DesignerActionUIStateChangeType.Refresh
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        surface.Dispose()
    End Sub

    ''' <summary>
    ''' Creates a T on the surface and returns its designer's action list. Mono's
    ''' DesignerActionList.GetService always answers Nothing where the framework's asks the
    ''' component's site, so the list is handed what its site holds.
    ''' </summary>
    Private Function ActionList(Of T As IComponent)(ByRef component As T) As DesignerActionList
        component = DirectCast(host.CreateComponent(GetType(T)), T)
        Dim list As DesignerActionList = DirectCast(host.GetDesigner(component), ComponentDesigner).ActionLists(0)
        If list.GetService(GetType(DesignerActionUIService)) Is Nothing Then
            list.GetType().GetField("designerActionUISvc", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(list, component.Site.GetService(GetType(DesignerActionUIService)))
        End If
        Return list
    End Function

    Private Shared Function Items(ByVal list As DesignerActionList) As String()
        Return list.GetSortedActionItems().OfType(Of DesignerActionPropertyItem)().Select(Function(i) i.MemberName).ToArray()
    End Function

    Private Shared Function ItemsOf(ByVal list As DesignerActionList, ByVal ParamArray sNames() As String) As String()
        Return Items(list).Intersect(sNames).ToArray()
    End Function

    ''' <summary>
    ''' Sets a property of the list from the panel; True when the list asked the host to
    ''' refresh the panel. Mono's DesignerActionUIService.Refresh is not implemented and throws
    ''' NotImplementedException, which nothing else on the way throws, so that counts as the request.
    ''' </summary>
    Private Function SetFromPanel(ByVal list As DesignerActionList, ByVal sName As String, ByVal value As Object) As Boolean
        refreshed = False
        Try
            list.GetType().GetProperty(sName).SetValue(list, value)
        Catch ex As TargetInvocationException When TypeOf ex.InnerException Is NotImplementedException
            refreshed = True
        End Try
        Return refreshed
    End Function

    <Fact()> _
    Public Sub ProgressBarItemsFollowTheControlAndItsSettersRefreshThePanel()
        Dim bar As Cytetix.Win.ProgressBar = Nothing
        Dim list As DesignerActionList = ActionList(bar)
        Assert.Same(list, DirectCast(host.GetDesigner(bar), ComponentDesigner).ActionLists(0))
        Assert.Equal(New String() {"Alpha", "BackColor", "BorderStyle", "BorderStyle2", "TextAlign", "DisplayText", "ShowPercentage", "ForeColor", "Gradient", "Hatch", "Maximum", "Minimum", "Step"}, Items(list))

        Dim sColours() As String = {"BarColor1", "BarColor2", "GradientAngle", "IsAngleScaleable", "GradientWholeBar"}
        Assert.True(SetFromPanel(list, "Gradient", GradientEnum.Horizontal))
        Assert.Equal(GradientEnum.Horizontal, bar.Gradient)
        Assert.Equal(New String() {"BarColor1", "BarColor2", "GradientWholeBar"}, ItemsOf(list, sColours))
        Assert.True(SetFromPanel(list, "Gradient", GradientEnum.CustomAngle))
        Assert.Equal(sColours, ItemsOf(list, sColours))
        Assert.True(SetFromPanel(list, "Gradient", GradientEnum.Rainbow))
        Assert.Equal(New String() {"GradientAngle", "IsAngleScaleable", "GradientWholeBar"}, ItemsOf(list, sColours))

        Assert.True(SetFromPanel(list, "BorderStyle", BorderStyle.FixedSingle))
        Assert.Equal(BorderStyle.FixedSingle, bar.BorderStyle)
        Assert.DoesNotContain("BorderStyle2", Items(list))
        Assert.True(SetFromPanel(list, "DisplayText", False))
        Assert.False(bar.DisplayText)
        Assert.DoesNotContain("ShowPercentage", Items(list))

        Assert.False(SetFromPanel(list, "Maximum", 10L))
        Assert.Equal(10L, bar.Maximum)
    End Sub

    ''' <summary>
    ''' Mono's DesignerActionMethodItem.Invoke is not implemented, so the test calls the item's
    ''' method on the list by its name, as the panel would.
    ''' </summary>
    <Theory()> _
    <InlineData("Preview", "0 4 8 10 7")> _
    <InlineData("PreviewRev", "10 6 2 0 7")> _
    Public Sub PreviewStepsThroughTheRangeAndPutsValueBack(ByVal sMethod As String, ByVal sFrames As String)
        Dim bar As Cytetix.Win.ProgressBar = Nothing
        Dim list As DesignerActionList = ActionList(bar)
        bar.Maximum = 10
        bar.Step = 4
        bar.Value = 7
        Dim shown As New List(Of Long)
        Using f As New Form()
            f.Controls.Add(bar)
            f.Show()
            ' The designer takes over the control's painting, so each frame is seen as it is invalidated.
            AddHandler bar.Invalidated, Sub(sender, e) shown.Add(bar.Value)
            Dim item As DesignerActionMethodItem = list.GetSortedActionItems().OfType(Of DesignerActionMethodItem)().Single(Function(i) i.MemberName = sMethod)
            Assert.True(item.IncludeAsDesignerVerb)
            list.GetType().GetMethod(item.MemberName).Invoke(list, Nothing)
        End Using
        Assert.Equal(sFrames, String.Join(" ", shown.Distinct()))
    End Sub

    <Fact()> _
    Public Sub LabelListsOfferTheirItemsAndSetTheControl()
        Dim blink As BlinkLabel = Nothing
        Dim list As DesignerActionList = ActionList(blink)
        Assert.Equal(New String() {"ForeColor", "Text", "TextAlign", "BlinkImage", "IsBlinking", "Delay"}, Items(list))
        SetFromPanel(list, "Delay", 250.0)
        SetFromPanel(list, "BlinkImage", True)
        Assert.Equal(250.0, blink.Delay)
        Assert.True(blink.BlinkImage)

        Dim scroll As ScrollLabel = Nothing
        list = ActionList(scroll)
        Assert.Equal(New String() {"ForeColor", "Text", "TextAlign", "Continuous", "IsScrolling", "Delay", "Speed"}, Items(list))
        SetFromPanel(list, "Speed", 5)
        SetFromPanel(list, "Continuous", True)
        Assert.Equal(5, scroll.Speed)
        Assert.True(scroll.Continuous)
    End Sub

End Class
