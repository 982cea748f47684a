Imports System.Threading

''' <summary>
''' Runs the forms as the program does: on a thread with a Windows Forms synchronization context,
''' pumping its messages while a test waits.
''' </summary>
Module UI

    Function ShowForm() As TestWinControl.Form1
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim f As New TestWinControl.Form1()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Pumps messages until the condition holds or iTimeout milliseconds pass; returns the
    ''' condition.
    ''' </summary>
    Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal iTimeout As Integer = 5000) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(5)
        Loop While sw.ElapsedMilliseconds < iTimeout
        Return condition()
    End Function

End Module
