Partial Class ScrollLabel
    Inherits System.Windows.Forms.Label

    'Clean up any resources being used
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If (disposing) Then
            tmr_delay.Enabled = False
            If Not (l_grp Is Nothing) Then l_grp.Dispose()
            If (Not (components Is Nothing)) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows.Forms Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows.Forms Form Designer
    'It can be modified using the Windows.Forms Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tmr_delay = New System.Timers.Timer
        CType(Me.tmr_delay, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'tmr_delay
        '
        Me.tmr_delay.SynchronizingObject = Me
        '
        'ScrollLabel
        '
        Me.Text = "Scroll Text"
        CType(Me.tmr_delay, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents tmr_delay As System.Timers.Timer

End Class
