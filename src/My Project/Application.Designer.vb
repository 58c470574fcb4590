Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.NoiseFigureMeter.SpectrumForm
        End Sub
    End Class
End Namespace
