Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SHOPPERS_BACKUP_RECOVERY.Form1
        End Sub
    End Class
End Namespace
