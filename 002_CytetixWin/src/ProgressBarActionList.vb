''' <summary>
''' Supplies the designer smart-tag panel for a ProgressBar: each property reads from the control
''' and writes back through the control's property descriptor found by name, throwing
''' ArgumentException if none matches. GetSortedActionItems lists those properties by name under
''' five headers and hides dependent ones, such as BorderStyle2 unless BorderStyle is None, so the
''' BorderStyle, DisplayText and Gradient setters ask the DesignerActionUIService obtained in the
''' constructor to rebuild the panel. Preview and PreviewRev step Value across the range by Step,
''' show the far endpoint if a step skipped it (0 to 10 by 3 shows 0, 3, 6, 9, then 10), then
''' restore the old value.
''' </summary>
Friend Class ProgressBarActionList
    Inherits System.ComponentModel.Design.DesignerActionList
    ' this is the object to invoke actions on
    Private l_uct As ProgressBar

    Private designerActionUISvc As System.ComponentModel.Design.DesignerActionUIService = Nothing

    ' the constructor takes a reference to the
    ' component to which this action list is attached.
    Public Sub New(ByVal component As System.ComponentModel.IComponent)
        MyBase.New(component)

        ' set our reference for invoking actions
        l_uct = CType(component, ProgressBar)
        designerActionUISvc = CType(GetService(GetType(System.ComponentModel.Design.DesignerActionUIService)), System.ComponentModel.Design.DesignerActionUIService)
    End Sub
    ' helper method called by the properties
    Private Function GetPropertyByName(ByVal propName As String) As System.ComponentModel.PropertyDescriptor

        Dim prop As System.ComponentModel.PropertyDescriptor = _
            System.ComponentModel.TypeDescriptor.GetProperties(l_uct)(propName)
        If prop Is Nothing Then
            Throw New ArgumentException("Matching mitProgressBar property not found!", propName)
        Else
            Return prop
        End If
    End Function

    Public Property Alpha() As Byte
        Get
            Return l_uct.Alpha
        End Get
        Set(ByVal value As Byte)
            GetPropertyByName("Alpha").SetValue(l_uct, value)
        End Set
    End Property
    Public Property BackColor() As Color
        Get
            Return l_uct.BackColor
        End Get
        Set(ByVal value As Color)
            GetPropertyByName("BackColor").SetValue(l_uct, value)
        End Set
    End Property
    Public Property BarColor1() As Color
        Get
            Return l_uct.BarColor1
        End Get
        Set(ByVal value As Color)
            GetPropertyByName("BarColor1").SetValue(l_uct, value)
        End Set
    End Property
    Public Property BarColor2() As Color
        Get
            Return l_uct.BarColor2
        End Get
        Set(ByVal value As Color)
            GetPropertyByName("BarColor2").SetValue(l_uct, value)
        End Set
    End Property
    Public Property BorderStyle() As BorderStyle
        Get
            Return l_uct.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            GetPropertyByName("BorderStyle").SetValue(l_uct, value)
            designerActionUISvc.Refresh(Component)
        End Set
    End Property 'BorderStyle2 Property
    Public Property BorderStyle2() As Border3DStyle
        Get
            Return l_uct.BorderStyle2
        End Get
        Set(ByVal value As Border3DStyle)
            GetPropertyByName("BorderStyle2").SetValue(l_uct, value)
        End Set
    End Property 'DisplayText Property
    Public Property DisplayText() As Boolean
        Get
            Return l_uct.DisplayText
        End Get
        Set(ByVal value As Boolean)
            GetPropertyByName("DisplayText").SetValue(l_uct, value)
            designerActionUISvc.Refresh(Component)
        End Set
    End Property 'ForeColor Property
    Public Property ForeColor() As Color
        Get
            Return l_uct.ForeColor
        End Get
        Set(ByVal value As Color)
            GetPropertyByName("ForeColor").SetValue(l_uct, value)
        End Set
    End Property 'Gradient Property
    Public Property Gradient() As GradientEnum
        Get
            Return l_uct.Gradient
        End Get
        Set(ByVal value As GradientEnum)
            GetPropertyByName("Gradient").SetValue(l_uct, value)
            designerActionUISvc.Refresh(Component)
        End Set
    End Property 'GradientAngle Property
    Public Property GradientAngle() As Single
        Get
            Return l_uct.GradientAngle
        End Get
        Set(ByVal value As Single)
            GetPropertyByName("GradientAngle").SetValue(l_uct, value)
        End Set
    End Property 'GradientWholeBar Property
    Public Property GradientWholeBar() As Boolean
        Get
            Return l_uct.GradientWholeBar
        End Get
        Set(ByVal value As Boolean)
            GetPropertyByName("GradientWholeBar").SetValue(l_uct, value)
        End Set
    End Property 'Hatch Property
    Public Property Hatch() As HatchEnum
        Get
            Return l_uct.Hatch
        End Get
        Set(ByVal value As HatchEnum)
            GetPropertyByName("Hatch").SetValue(l_uct, value)
        End Set
    End Property 'IsAngleScaleable Property
    Public Property IsAngleScaleable() As Boolean
        Get
            Return l_uct.IsAngleScaleable
        End Get
        Set(ByVal value As Boolean)
            GetPropertyByName("IsAngleScaleable").SetValue(l_uct, value)
        End Set
    End Property 'Maximum Property
    Public Property Maximum() As Long
        Get
            Return l_uct.Maximum
        End Get
        Set(ByVal value As Long)
            GetPropertyByName("Maximum").SetValue(l_uct, value)
        End Set
    End Property 'Minimum Property
    Public Property Minimum() As Long
        Get
            Return l_uct.Minimum
        End Get
        Set(ByVal value As Long)
            GetPropertyByName("Minimum").SetValue(l_uct, value)
        End Set
    End Property 'Value Property
    Public Property Value() As Long
        Get
            Return l_uct.Value
        End Get
        Set(ByVal value As Long)
            GetPropertyByName("Value").SetValue(l_uct, value)
        End Set
    End Property 'ShowPercentage Property
    Public Property ShowPercentage() As Boolean
        Get
            Return l_uct.ShowPercentage
        End Get
        Set(ByVal value As Boolean)
            GetPropertyByName("ShowPercentage").SetValue(l_uct, value)
        End Set
    End Property 'Step Property
    Public Property [Step]() As Integer
        Get
            Return l_uct.Step
        End Get
        Set(ByVal value As Integer)
            GetPropertyByName("Step").SetValue(l_uct, value)
        End Set
    End Property 'TextAlign Property
    Public Property TextAlign() As ContentAlignment
        Get
            Return l_uct.TextAlign
        End Get
        Set(ByVal value As ContentAlignment)
            GetPropertyByName("TextAlign").SetValue(l_uct, value)
        End Set
    End Property 'Preview method
    Public Sub Preview()
        Dim i As Long
        Dim v = l_uct.Value

        i = l_uct.Minimum

        While i <= l_uct.Maximum

            l_uct.Value = i
            l_uct.Refresh()
            Application.DoEvents()
            System.Threading.Thread.Sleep(30)

            i += l_uct.Step

        End While

        i -= l_uct.Step

        If i < l_uct.Maximum Then

            l_uct.Value = l_uct.Maximum
            l_uct.Refresh()
            Application.DoEvents()
            System.Threading.Thread.Sleep(30)

        End If

        l_uct.Value = v

    End Sub 'PreviewRev method
    Public Sub PreviewRev()

        Dim i As Long
        Dim v = l_uct.Value

        i = l_uct.Maximum

        While i >= l_uct.Minimum


            l_uct.Value = i
            l_uct.Refresh()
            Application.DoEvents()
            System.Threading.Thread.Sleep(30)

            i -= l_uct.Step

        End While

        i += l_uct.Step

        If i > l_uct.Minimum Then

            l_uct.Value = l_uct.Minimum
            l_uct.Refresh()
            Application.DoEvents()
            System.Threading.Thread.Sleep(30)

        End If

        l_uct.Value = v

    End Sub 'GetSortedActionItems method
    Public Overrides Function GetSortedActionItems() As System.ComponentModel.Design.DesignerActionItemCollection

        Dim con = New System.ComponentModel.Design.DesignerActionItemCollection()
        ' define the entries that will appear on
        ' the control's designer context menu

        con.Add(New System.ComponentModel.Design.DesignerActionHeaderItem("Appearance"))
        con.Add(New System.ComponentModel.Design.DesignerActionHeaderItem("Gradient"))
        con.Add(New System.ComponentModel.Design.DesignerActionHeaderItem("Color"))
        con.Add(New System.ComponentModel.Design.DesignerActionHeaderItem("Behavior"))
        con.Add(New System.ComponentModel.Design.DesignerActionHeaderItem("Preview"))

        con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
                "Alpha", _
                "Aplha Blend", _
                "Appearance", _
                "How much bar should blend with background"))
        con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
                "BackColor", _
                "Background Color", _
                "Appearance", _
                "Background Color"))

        con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
                "BorderStyle", _
                "Border Style", _
                "Appearance", _
                "Border Style of this control"))

        If BorderStyle = BorderStyle.None Then
            con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
            "BorderStyle2", _
            "Border Style-2", _
            "Appearance", _
            "3D Border Style of this control"))

        End If

        con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
                "TextAlign", _
                "Text Align", _
                "Appearance", _
                "Text Alignemnt"))
        con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
                "DisplayText", _
                "Display Text", _
                "Appearance", _
                "Display Text on progress bar"))

        If DisplayText Then

            con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
                "ShowPercentage", _
                "Show Percentage", _
                "Appearance", _
                "Show text or percentage"))

        End If

        If Gradient <> GradientEnum.None AndAlso Gradient <> GradientEnum.Rainbow Then

            con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
                "BarColor1", _
                "Bar Starting Color", _
                "Color", _
                "Starting color of progress bar"))
            con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
                "BarColor2", _
                "Bar Ending Color", _
                "Color", _
                "Ending color of progress bar"))

        End If

        con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
                "ForeColor", _
                "Text Color", _
                "Color", _
                "Color of text to display"))
        con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
                "Gradient", _
                "Gradient", _
                "Gradient", _
                "Gradient Style"))

        If Gradient = GradientEnum.CustomAngle OrElse Gradient = GradientEnum.Rainbow Then
            con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
                "GradientAngle", _
                "Gradient Angle", _
                "Gradient", _
                "Angle of the gradient"))

            con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
              "IsAngleScaleable", _
              "Is Angle Scalable", _
              "Gradient", _
              "Is angle scalable?"))

        End If

        If Gradient <> GradientEnum.None Then


            con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
                "GradientWholeBar", _
                "Gradient Whole Bar", _
                "Gradient", _
                "Shoud gradient the displayed bar as a whole bar?"))

        End If

        con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
                "Hatch", _
                "Hatch Overlay", _
                "Gradient", _
                "Hatch style to overlay on bar"))

        con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
               "Maximum", _
               "Maximum", _
                "Behavior", _
               "Maximum Value"))

        con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
             "Minimum", _
             "Minimum", _
                "Behavior", _
             "Minimum Value"))

        con.Add(New System.ComponentModel.Design.DesignerActionPropertyItem( _
            "Step", _
            "Step", _
                "Behavior", _
            "Step Value"))


        con.Add( _
            New System.ComponentModel.Design.DesignerActionMethodItem(Me, _
            "Preview", _
            "Preview...", _
                "Preview", _
            "See the progress bar in action.", _
            True))

        con.Add( _
            New System.ComponentModel.Design.DesignerActionMethodItem(Me, _
            "PreviewRev", _
            "Preview In Reveres...", _
                "Preview", _
            "See the progress bar in action in reveres.", _
            True))

        Return con

    End Function
End Class
