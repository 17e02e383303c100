Option Strict On
Option Explicit On


Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' The program starts on the default instance of MainForm, the one that the views and
        ''' dialogs reach as MainForm.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.AP7Capture.MainForm
        End Sub
    End Class
End Namespace
