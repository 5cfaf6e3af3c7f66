''' <summary>
''' Tests that Button1 of the meldeno form turns a headed member CSV into rows in the restore
''' format. The output file is the source name with ".csv" added. Rows get numbered codes, gender
''' names become digits and postal codes gain a hyphen.
''' </summary>
Public Class RosterTests
    <Fact>
    Public Sub Button1_turns_a_member_csv_into_the_restore_format()
        Dim dir = Handler.WorkDir("meldeno")
        Directory.CreateDirectory(Path.Combine(dir, "c:", "QUALELIX"))
        Dim src = Path.Combine(dir, "c:", "QUALELIX", "KEN_ALL.CSV")
        File.WriteAllText(src, "氏名,ふりがな,性別,生年月日,入会日,郵便番号,住所１,住所２,情報Ａ,メール,情報Ｂ" & vbCrLf &
            """山田太郎"",""やまだたろう"",""男性"",""1970/01/02"",""2020/03/04"",""1234567"",""東京都港区"",""1-2"",""A"",""t@example.jp"",""B""" & vbCrLf &
            """鈴木花子"",""すずきはなこ"",""女性"",""1980/05/06"",""2021/07/08"",""7654321"",""大阪市"",""3-4"",""C"",""h@example.jp"",""D""" & vbCrLf &
            """佐藤一"",""さとうはじめ"","""",""1990/09/10"",""2022/11/12"",""1112222"",""札幌市"",""5-6"",""E"",""s@example.jp"",""F""" & vbCrLf)

        Using f As New meldeno.Form1()
            Handler.Call(f, "Button1_Click")
        End Using

        ' The output keeps the source name and appends ".csv", giving KEN_ALL.CSV.csv.
        Dim lines = File.ReadAllLines(src & ".csv")
        ' The header line is not carried over, so three members give three lines.
        Assert.Equal(3, lines.Length)
        ' 男性 becomes "1" and 1234567 becomes 123-4567. The codes count from 0000000001 and 00001.
        Assert.StartsWith("""0000000001"",""00001"",""山田太郎"",""やまだたろう"",""1"",""1970/01/02"",""2020/03/04"",""123-4567"",""東京都港区"",""1-2"",""A"",""t@example.jp"",""B"",0,""1900/01/01 00:00:00"",0,0,", lines(0))
        ' 女性 becomes "2" and 7654321 becomes 765-4321.
        Assert.StartsWith("""0000000002"",""00002"",""鈴木花子"",""すずきはなこ"",""2"",""1980/05/06"",""2021/07/08"",""765-4321"",""大阪市"",""3-4"",""C"",""h@example.jp"",""D"",0,", lines(1))
        ' A blank gender is 0 (未設定), not the record before's.
        Assert.StartsWith("""0000000003"",""00003"",""佐藤一"",""さとうはじめ"",""0"",", lines(2))
    End Sub
End Class
