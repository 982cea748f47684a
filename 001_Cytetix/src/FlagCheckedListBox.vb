''' <summary>
''' Check list of the flags of one enum type; FlagEnumUIEditor shows it as its drop-down.
''' </summary>
Public Class FlagCheckedListBox
    Inherits CheckedListBox

    ' The enum type of the value last loaded; Nothing until EnumValue is first set.
    Private ctEnum As Type

    Public Sub New()
        MyBase.New()
        ' One click ticks or unticks a flag, as a drop-down has no room for a second click.
        Me.CheckOnClick = True
    End Sub

    ''' <summary>
    ''' Setting it lists the single-bit members of the value's enum type, each ticked when the value
    ''' holds it; reading it gives a value of that type made of the ticked flags.
    ''' </summary>
    Public Property EnumValue() As [Enum]
        Get
            If ctEnum Is Nothing Then Return Nothing
            Dim lBits As Long = 0
            For Each eFlag As [Enum] In Me.CheckedItems
                lBits = lBits Or Convert.ToInt64(eFlag)
            Next
            Return CType([Enum].ToObject(ctEnum, lBits), [Enum])
        End Get
        Set(ByVal value As [Enum])
            Dim lBits As Long = Convert.ToInt64(value)
            ctEnum = value.GetType()
            Me.Items.Clear()
            For Each eFlag As [Enum] In [Enum].GetValues(ctEnum)
                Dim lFlag As Long = Convert.ToInt64(eFlag)
                ' Zero and combined members are left out, so a flag that is unticked cannot come
                ' back through a combined member that is still ticked.
                If lFlag <> 0 AndAlso (lFlag And (lFlag - 1)) = 0 Then
                    Me.Items.Add(eFlag, (lBits And lFlag) = lFlag)
                End If
            Next
        End Set
    End Property

End Class
