Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

''' <summary>
''' Edits a flag enum as a drop-down check list; one list is kept per editor and reused for every
''' edit.
''' </summary>
Public Class FlagEnumUIEditor
    Inherits System.Drawing.Design.UITypeEditor

#Region " Member objects "

    ' The drop down control to display the check list.
    Private flagEnumCB As New FlagCheckedListBox()

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Class constructor.
    ''' </summary>
    Public Sub New()
        ' Create the drop down with no border.
        flagEnumCB.BorderStyle = BorderStyle.None

    End Sub ' New

#End Region

#Region " Methods "

    ''' <summary>
    ''' This method will be invoked by the PropertiesGrid control
    ''' to allow us to edit the value of the property.
    ''' </summary>
    Public Overloads Overrides Function EditValue(ByVal context As ITypeDescriptorContext, _
                                                  ByVal provider As IServiceProvider, _
                                                  ByVal value As System.Object) As System.Object

        Dim editorService As IWindowsFormsEditorService

        ' Check that the context is valid.
        If ((Not (context) Is Nothing) AndAlso (Not (context.Instance) Is Nothing) AndAlso (Not (provider) Is Nothing)) Then

            ' The editor service will be used to display the flag drop down box.
            editorService = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

            ' DropDownControl returns only after the drop-down closes, so the value read next
            ' holds the user's ticks.
            If (Not (editorService) Is Nothing) Then
                ' Set the initial value of the flag enum control.
                Dim enumValue As [Enum] = CType(Convert.ChangeType(value, context.PropertyDescriptor.PropertyType), [Enum])
                ' Because the list is reused, it must be loaded with the current value before each
                ' display.
                flagEnumCB.EnumValue = enumValue

                ' Display the check list.
                editorService.DropDownControl(flagEnumCB)

                ' Return the new value set by the flag enum control.
                Return flagEnumCB.EnumValue
            End If ' if service not null.
        End If ' if context valid.

        ' With no context, instance, provider or editor service, the value passed in is kept.
        Return value

    End Function ' EditValue

    Public Overloads Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.DropDown
    End Function

#End Region

End Class ' FlagEnumUIEditor
