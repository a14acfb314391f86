Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.QCOM.Hauptfenster
        End Sub
    End Class
End Namespace
