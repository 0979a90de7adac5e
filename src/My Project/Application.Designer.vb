Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Outlook_EML_Importer.Form1
        End Sub
    End Class
End Namespace
