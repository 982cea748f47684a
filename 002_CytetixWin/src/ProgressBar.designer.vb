''' <summary>
''' A ProgressBar derived from System.Windows.Forms.UserControl
''' </summary>
Partial Class ProgressBar

    ''' <summary> 
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary> 
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be
    ''' disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (Me.components Is Nothing) Then
                Me.components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'myProgressBar
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Name = "myProgressBar"
        Me.Size = New System.Drawing.Size(350, 24)
        Me.ResumeLayout(False)

    End Sub

End Class
 
