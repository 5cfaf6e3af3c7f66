''' <summary>
''' Checks that Button2 of the backup-recovery form rebuilds the システム, レート設定, 会員情報 and 会員履歴 tables
''' from a set of CSV files that share one prefix. The test writes one file per table in a work
''' folder and fills in the form's path, prefix and folder boxes. It then answers every message box
''' with Yes, presses the button, and reads each table back to compare columns with the fields it
''' wrote.
''' </summary>
Public Class RestoreTests
    <Fact>
    Public Sub Button2_recreates_the_four_tables_from_a_backup_set()
        Dim dir = Handler.WorkDir("restore")
        ' Writing without a byte-order mark makes each file start directly with the opening quote
        ' of its first field.
        Dim enc = New System.Text.UTF8Encoding(False)
        File.WriteAllText(Path.Combine(dir, "bk.システムテーブル.csv"),
            """復元商店"",""店長"",""03-1111-2222"",""100-0001"",""東京都"",""pop.localhost"",""localhost"",""shop@localhost"",""id"",""pw"",""2025/01/02 00:00:00"",""2025/02/03 00:00:00"",""2025/03/04 00:00:00"",""2025/04/05 00:00:00""" & vbCrLf, enc)
        File.WriteAllText(Path.Combine(dir, "bk.レート設定テーブル.csv"), "200,50,""2025/01/02 00:00:00""" & vbCrLf, enc)
        ' The two member rows differ in their delete field, "False" and "True", which the asserts
        ' later read back as false and true.
        File.WriteAllText(Path.Combine(dir, "bk.会員情報テーブル.csv"),
            """0000000001"",""A001"",""山田太郎"",""やまだたろう"",1,""1970/01/02"",""2020/03/04"",""123-4567"",""東京都"",""1-2"",""A"",""1 "",""C"",""t@example.jp"",3,""2025/05/06 00:00:00"",120,""False"",""2025/05/06 00:00:00""" & vbCrLf &
            """0000000002"",""A002"",""鈴木花子"",""すずきはなこ"",2,""1980/05/06"",""2021/07/08"",""765-4321"",""大阪市"",""3-4"",""D"",""2 "",""E"",""h@example.jp"",1,""2025/06/07 00:00:00"",10,""True"",""2025/06/07 00:00:00""" & vbCrLf, enc)
        File.WriteAllText(Path.Combine(dir, "bk.会員履歴テーブル.csv"),
            """A001"",100,20,120,2000,100,""2025/05/06 10:11:12""" & vbCrLf, enc)

        ' Texts records each message shown, and Assert.Single requires exactly one during the
        ' whole restore.
        Using answer As New MsgBoxAnswer(DialogResult.Yes), f As New SHOPPERS_BACKUP_RECOVERY.Form1()
            Handler.Get(Of TextBox)(f, "TextBox1").Text = Path.Combine(dir, "bk.会員情報テーブル.csv")
            ' TextBox3 holds the prefix "bk" that all four file names begin with.
            Handler.Get(Of TextBox)(f, "TextBox3").Text = "bk"
            Handler.Get(Of TextBox)(f, "TextBox4").Text = dir
            Handler.Call(f, "Button2_Click")
            Assert.Single(answer.Texts)
        End Using

        Dim sys = Db.Rows("SELECT * from システム").Single()
        Assert.Equal("復元商店", sys(0).ToString().Trim())
        ' sys(12) is the thirteenth field of the system line, the third of its four timestamps.
        Assert.Equal(New DateTime(2025, 3, 4), CDate(sys(12)))
        Dim rate = Db.Rows("SELECT * from レート設定").Single()
        Assert.Equal(200D, CDec(rate(0)))
        ' Gender, birth date, points and delete flag are the fifth, sixth, seventeenth and
        ' eighteenth fields of each member line.
        Dim members = Db.Rows("SELECT 会員コード, 会員氏名, 性別, 生年月日, ポイント, 削除フラグ from 会員情報 ORDER by 会員コード")
        Assert.Equal(2, members.Count)
        Assert.Equal({"A001", "山田太郎"}, {members(0)(0).ToString().Trim(), members(0)(1).ToString().Trim()})
        Assert.Equal(1, CInt(members(0)(2)))
        Assert.Equal(New DateTime(1970, 1, 2), CDate(members(0)(3)))
        Assert.Equal(120D, CDec(members(0)(4)))
        Assert.False(CBool(members(0)(5)))
        Assert.True(CBool(members(1)(5)))
        Dim history = Db.Rows("SELECT * from 会員履歴").Single()
        Assert.Equal("A001", history(0).ToString().Trim())
        ' The five numbers follow the code in the history line, in order.
        Assert.Equal({100D, 20D, 120D, 2000D, 100D}, {CDec(history(1)), CDec(history(2)), CDec(history(3)), CDec(history(4)), CDec(history(5))})
    End Sub
End Class
