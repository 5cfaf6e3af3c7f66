''' <summary>
''' Example of 006's library: shows its SplashScreen, lets select_form pick a member whose reading
''' starts with the prefix given on the command line and prints the code picked (or EXIT!), then
''' runs ActiveReport3 over the members and prints its labels.
''' </summary>
Module Example
    Sub Main(ByVal args As String())
        Dim splash As New SplashScreen()
        splash.Show()
        splash.ProgressMsg = "会員を読み込んでいます"
        Application.DoEvents()
        splash.Close()

        se_text = If(args.Length > 0, args(0), "")
        Dim picker As New select_form()
        picker.ShowDialog()
        Console.WriteLine(se_text)

        SQLtext = "SELECT * from 会員情報 where 削除フラグ = 0 ORDER by 会員コード"
        Dim report As New ActiveReport3()
        report.Run()
        For Each label In report.Document.Details
            Console.WriteLine(String.Join(" / ", label))
        Next
    End Sub
End Module
