''' <summary>
''' Tests the postal-code form: Button4 loads a KEN_ALL.CSV file into 郵便番号, and cancelling its file
''' choice leaves Button4 and Button2 visible.
''' </summary>
Public Class PostalCodeImportTests
    <Fact>
    Public Sub Button4_fills_the_postal_code_table_with_codes_and_cut_addresses()
        Dim dir = Handler.WorkDir("meldeno-import")
        Directory.CreateDirectory(Path.Combine(dir, "c:", "SHOPPERS"))
        ' Forty 町 after the six characters of 東京都中央区 make 46, which the import must cut to the
        ' first 40.
        Dim longTown = New String("町"c, 40)
        File.WriteAllText(Path.Combine(dir, "c:", "SHOPPERS", "KEN_ALL.CSV"),
            "header" & vbCrLf &
            "13101,100,1000001,ﾄｳｷｮｳﾄ,ﾁﾖﾀﾞｸ,ﾁﾖﾀﾞ,ｼﾞｷﾞｮｳｼｮ,東京都,千代田区,千代田（次のビルを除く）,0,0,0,0,0" & vbCrLf &
            "13102,103,1030001,ﾄｳｷｮｳﾄ,ﾁｭｳｵｳｸ,ﾆﾎﾝﾊﾞｼ,ｼﾞｷﾞｮｳｼｮ,東京都,中央区," & longTown & ",0,0,0,0,0" & vbCrLf)

        Using f As New meldeno.Form1()
            Handler.Call(f, "Button4_Click")
        End Using

        Dim rows = Db.Rows("SELECT * from 郵便番号 ORDER by 郵便番号")
        Assert.Equal(2, rows.Count)
        Assert.Equal("1000001", rows(0)(0).ToString().Trim())
        ' The parenthesised part of the town name is left out of the stored address.
        Assert.Equal("東京都千代田区千代田", rows(0)(1).ToString().Trim())
        Assert.Equal("1030001", rows(1)(0).ToString().Trim())
        Assert.Equal(("東京都中央区" & longTown).Substring(0, 40), rows(1)(1).ToString().Trim())
    End Sub

    <Fact>
    Public Sub Cancelling_the_file_choice_gives_the_buttons_back()
        Handler.WorkDir("meldeno-cancel")
        Using answer As New MsgBoxAnswer() With {.Inspect = Function(dialog) True}, f As New meldeno.Form1()
            f.Show()
            Handler.Call(f, "Button4_Click")
            ' Both buttons must be visible; And evaluates both lookups.
            Assert.True(Handler.Get(Of Button)(f, "Button4").Visible And Handler.Get(Of Button)(f, "Button2").Visible)
        End Using
    End Sub
End Class
