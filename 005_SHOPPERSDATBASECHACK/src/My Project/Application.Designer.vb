Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SHOPPERS_DATBASE_CHACK.Form1
        End Sub
    End Class
End Namespace
