' Supplies the designer for ProgressBar, giving the design surface one action list built from the
' edited component.
Imports Cytetix
Friend Class ProgressBarDesigner
    Inherits System.Windows.Forms.Design.ControlDesigner
    Public Overrides ReadOnly Property ActionLists() As System.ComponentModel.Design.DesignerActionListCollection
        Get
            ' Built on the first request and cached in lists, so later requests reuse it.
            If (lists Is Nothing) Then
                lists = _
                  New System.ComponentModel.Design.DesignerActionListCollection
                lists.Add( _
                 New ProgressBarActionList(Me.Component))
            End If
            Return lists
        End Get
    End Property

    Dim lists As System.ComponentModel.Design.DesignerActionListCollection


End Class
