Namespace My
Partial Friend Class MyApplication
    ''' <summary>
    ''' Called by the application framework at startup; Form1 becomes the main form.
    ''' </summary>
    Protected Overrides Sub OnCreateMainForm()
        Me.MainForm = New Global.TouchDown.Form1()
    End Sub
End Class
End Namespace
