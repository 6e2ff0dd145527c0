Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' At startup the application framework shows ExampleForm as its main form.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New ExampleForm()
        End Sub
    End Class
End Namespace
