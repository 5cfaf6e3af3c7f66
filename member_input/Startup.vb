Module Startup
    ''' <summary>
    ''' The splash screen stands while member_set is made. ShowDialog blocks here until member_set
    ''' closes.
    ''' </summary>
    Public Sub main()
        Dim splash As New SplashScreen
        splash.Show()
        splash.ProgressMsg = "会員登録画面を準備しています"
        Application.DoEvents()
        Dim SOX As New member_set
        splash.Close()
        SOX.ShowDialog()
    End Sub
End Module
