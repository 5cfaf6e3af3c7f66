''' <summary>
''' Rebuilds four SQL Server tables from a set of CSV backup files that share one folder and one
''' name prefix, once the user has confirmed that newer data will be lost. Button1 lets the user
''' pick any one of the backup files and stores its full path, file name, prefix and folder in the
''' text boxes. Button2 then runs the four table restores in a fixed order. Each restore builds its
''' own file name from the folder and prefix, opens it as VB file number 1, drops and recreates its
''' table, then inserts the values read with Input. Every restore must release file number 1 before
''' the next one opens it, and all of them reuse the shared SQLCmd.
''' </summary>
Public Class Form1

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Asks for confirmation, then restores the tables one after another. The first restore that
    ''' throws stops the later ones. Since there is no Catch, the exception leaves this handler
    ''' after the Finally block, so Me.Close is skipped and the form stays open.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim MsgBoxStr As String
        Dim Ret As Integer

        MsgBoxStr = "バックアップを復元すると" & vbCrLf
        MsgBoxStr = MsgBoxStr & "バックアップを行った日時から" & vbCrLf & "現在までのデータは消失します" & vbCrLf
        MsgBoxStr = MsgBoxStr & "よろしいですか？" & vbCrLf

        Ret = MessageBox.Show(MsgBoxStr, "バックアアップ復元の確認！", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If Ret = DialogResult.Yes Then
            ' The folder check runs only after a Yes, so answering No never brings up this prompt.
            ' Only TextBox1 is tested, but the restores read TextBox3 and TextBox4, which Button1
            ' fills in the same step.
            If TextBox1.Text = "" Then
                MsgBox("バックアップの置いてあるフォルダを指定してください！")
                Exit Sub
            End If
            ' A step that fails partway leaves neither file number 1 nor the connection open.
            Try
                system_table_recovery()
                rate_table_recovery()
                kaiinmeibo_table_recovery()
                kaiinrireki_table_recovery()
            Finally
                ' FileClose with no arguments closes every file opened with FileOpen, including
                ' number 1 when a restore stopped before reaching its own FileClose.
                FileClose()
                If Not SQLCon Is Nothing Then clsCon()
            End Try
            ' Reached only when all four restores returned without throwing.
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Restores a single-record table by reading exactly one record of fourteen fields, so any
    ''' later lines in the file are ignored. The drop and create run before anything is read, so a
    ''' short file or a rejected value leaves the new table empty.
    ''' </summary>
    Private Function system_table_recovery()
        Dim sysname, chr, tel, zip, add, pop, smtp, address As String
        Dim id, pass, sdate, ldate, bdate, ldate2 As String
        Dim tstr As String
        Dim i As Integer
        Dim wFIleName As String

        ' The path is the folder, a backslash, the prefix, then a fixed suffix for each table, so
        ' all four files must sit in one folder and share one prefix.
        wFIleName = TextBox4.Text & "\" & TextBox3.Text & ".システムテーブル.csv"

        ' File number 1 is shared by all four restores, so it has to be free here; FileOpen on a
        ' number that is already open throws.
        FileOpen(1, wFIleName, OpenMode.Input)

        i = 0

        i = i + 1
        tstr = TextBox1.Text
        setCon()
        ' Dropping first lets CREATE TABLE succeed when the table already exists. The sysobjects
        ' test keeps the drop from failing when the table does not exist.
        SQLCmd.CommandText = "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[システム]') and OBJECTPROPERTY(id, N'IsUserTable') = 1)" & vbCrLf & _
                "drop table [dbo].[システム]"
        SQLCmd.ExecuteNonQuery()

        SQLCmd.CommandText = "CREATE TABLE [dbo].[システム] (" & _
                        "[店舗名称] [nchar] (40) COLLATE Japanese_CI_AS NOT NULL , " & _
                        "[責任者] [nchar] (40) COLLATE Japanese_CI_AS NOT NULL , " & _
                        "[電話番号] [nchar] (20) COLLATE Japanese_CI_AS NOT NULL , " & _
                         vbTab & "[郵便番号] [nchar] (10) COLLATE Japanese_CI_AS NOT NULL , " & _
                         "[住所] [nchar] (40) COLLATE Japanese_CI_AS NOT NULL , " & _
                         "[POP] [nchar] (40) COLLATE Japanese_CI_AS NOT NULL , " & _
                         "[SMTP] [nchar] (40) COLLATE Japanese_CI_AS NOT NULL , " & _
                         "[ADDRESS] [nchar] (256) COLLATE Japanese_CI_AS NOT NULL , " & _
                         "[ID] [nchar] (40) COLLATE Japanese_CI_AS NOT NULL , " & _
                         "[PASS] [nchar] (40) COLLATE Japanese_CI_AS NOT NULL , " & _
                         "[システム導入日] [datetime] NOT NULL , " & _
                         "[最終稼働日] [datetime] NOT NULL , " & _
                         "[最終バックアップ] [datetime] NOT NULL , " & _
                         "[更新日時] [datetime] NOT NULL , " & _
                         ") ON [PRIMARY]"
        SQLCmd.ExecuteNonQuery()
        clsCon()

        ' The schema statements and the data load each run between their own setCon and clsCon
        ' pair.
        setCon()
        ' Each Input call reads the next comma-separated field, so these calls must follow the CSV
        ' column order. The INSERT has no column list, so the fourteen values map onto the table's
        ' fourteen columns by position.
        Input(1, sysname)
        Input(1, chr)
        Input(1, tel)
        Input(1, zip)
        Input(1, add)
        Input(1, pop)
        Input(1, smtp)
        Input(1, address)
        Input(1, id)
        Input(1, pass)
        Input(1, sdate)
        Input(1, ldate)
        Input(1, bdate)
        Input(1, ldate2)
        i = i + 1
        ' Clearing drops any parameters left on the shared SQLCmd from earlier use, so the
        ' AddWithValue calls below do not collide with old names.
        SQLCmd.Parameters.Clear()
        SQLCmd.CommandText = "INSERT into システム values (" & _
                            "@sysname,@chr,@tel,@zip,@add,@pop,@smtp,@address," & _
                            "@id,@pass,@sdate,@ldate,@bdate,@ldate2) "
        SQLCmd.Parameters.AddWithValue("@sysname", sysname)
        SQLCmd.Parameters.AddWithValue("@chr", chr)
        SQLCmd.Parameters.AddWithValue("@tel", tel)
        SQLCmd.Parameters.AddWithValue("@zip", zip)
        SQLCmd.Parameters.AddWithValue("@add", add)
        SQLCmd.Parameters.AddWithValue("@pop", pop)
        SQLCmd.Parameters.AddWithValue("@smtp", smtp)
        SQLCmd.Parameters.AddWithValue("@address", address)
        SQLCmd.Parameters.AddWithValue("@id", id)
        SQLCmd.Parameters.AddWithValue("@pass", pass)
        ' The date fields are passed as strings, and SQL Server converts them to datetime when the
        ' statement runs. A value it cannot convert makes ExecuteNonQuery throw.
        SQLCmd.Parameters.AddWithValue("@sdate", sdate)
        SQLCmd.Parameters.AddWithValue("@ldate", ldate)
        SQLCmd.Parameters.AddWithValue("@bdate", bdate)
        SQLCmd.Parameters.AddWithValue("@ldate2", ldate2)
        SQLCmd.ExecuteNonQuery()

        clsCon()
        ' Closing file number 1 here frees it for rate_table_recovery, which opens the same
        ' number.
        FileClose()

    End Function

    ''' <summary>
    ''' Follows the same steps as system_table_recovery for the rate table. It reads one record of
    ''' three fields, rate, urate and ddate, and passes them as strings into money and datetime
    ''' columns.
    ''' </summary>
    Private Function rate_table_recovery()
        Dim rate, urate, ddate As String
        Dim i As Integer
        Dim wFIleName As String

        wFIleName = TextBox4.Text & "\" & TextBox3.Text & ".レート設定テーブル.csv"
        FileOpen(1, wFIleName, OpenMode.Input)

        i = 0
        i = i + 1
        Dim tstr As String
        tstr = TextBox1.Text
        setCon()
        SQLCmd.CommandText = "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[レート設定]') and OBJECTPROPERTY(id, N'IsUserTable') = 1)" & vbCrLf & _
                "drop table [dbo].[レート設定]"
        SQLCmd.ExecuteNonQuery()

        SQLCmd.CommandText = "CREATE TABLE [dbo].[レート設定] (" & _
                        vbTab & "[レート] [money] NULL ," & _
                        vbTab & "[減算レート] [money] NULL ," & _
                        vbTab & "[更新日時] [datetime] NULL " & _
                         ") ON [PRIMARY]"
        SQLCmd.ExecuteNonQuery()
        clsCon()

        setCon()
        Input(1, rate)
        Input(1, urate)
        Input(1, ddate)
        i = i + 1
        SQLCmd.Parameters.Clear()
        SQLCmd.CommandText = "INSERT into レート設定 values (" & _
                            "@rate,@urate,@ddate) "
        SQLCmd.Parameters.AddWithValue("@rate", rate)
        SQLCmd.Parameters.AddWithValue("@urate", urate)
        SQLCmd.Parameters.AddWithValue("@ddate", ddate)
        SQLCmd.ExecuteNonQuery()

        clsCon()

        FileClose()
    End Function

    ''' <summary>
    ''' Restores the member table by looping until EOF on file number 1. It issues one INSERT for
    ''' each nineteen-field record, read in column order.
    ''' </summary>
    Private Function kaiinmeibo_table_recovery()
        Dim kno, kcode, kname, yomigana, sex, birthday, ldate, zipno As String
        Dim add1, add2, infoA, infoB, infoC, email, lcnt, lcdate As String
        Dim point, tdate As String
        Dim i As Integer

        Dim wFIleName As String

        wFIleName = TextBox4.Text & "\" & TextBox3.Text & ".会員情報テーブル.csv"

        FileOpen(1, wFIleName, OpenMode.Input)

        i = 0
        i = i + 1
        Dim tstr As String
        tstr = TextBox1.Text
        setCon()
        SQLCmd.CommandText = "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[会員情報]') and OBJECTPROPERTY(id, N'IsUserTable') = 1)" & vbCrLf & _
                             "drop table [dbo].[会員情報]"
        SQLCmd.ExecuteNonQuery()

        SQLCmd.CommandText = "CREATE TABLE [dbo].[会員情報] (" & _
                            "[管理番号] [char] (10) COLLATE Japanese_CI_AS NOT NULL ," & _
                            "[会員コード] [char] (10) COLLATE Japanese_CI_AS NOT NULL ," & _
                            "[会員氏名] [nchar] (20) COLLATE Japanese_CI_AS NULL ," & _
                            "[ふりがな] [nchar] (20) COLLATE Japanese_CI_AS NULL ," & _
                            "[性別] [int] NULL ," & _
                            "[生年月日] [datetime] NULL ," & _
                            "[入会日] [datetime] NULL ," & _
                            "[郵便番号] [char] (10) COLLATE Japanese_CI_AS NULL ," & _
                            "[住所１] [nchar] (40) COLLATE Japanese_CI_AS NULL ," & _
                            "[住所２] [nchar] (40) COLLATE Japanese_CI_AS NULL ," & _
                            "[情報Ａ] [nchar] (40) COLLATE Japanese_CI_AS NULL ," & _
                            "[情報Ｂ] [nchar] (40) COLLATE Japanese_CI_AS NULL ," & _
                            "[情報Ｃ] [nchar] (40) COLLATE Japanese_CI_AS NULL ," & _
                            "[メール] [nchar] (256) COLLATE Japanese_CI_AS NULL ," & _
                            "[来店回数] [money] NULL ," & _
                            "[最新来店日] [datetime] NULL ," & _
                            "[ポイント] [money] NULL ," & _
                            "[削除フラグ] [bit] NULL ," & _
                            "[更新日時] [datetime] NULL ) ON [PRIMARY]"
        SQLCmd.ExecuteNonQuery()
        clsCon()
        setCon()
        Dim alive As String

        ' EOF is checked only before a record begins, so a last record with missing fields makes
        ' Input throw partway through it.
        Do While Not EOF(1)
            Input(1, kno)
            Input(1, kcode)
            Input(1, kname)
            Input(1, yomigana)
            Input(1, sex)
            Input(1, birthday)
            Input(1, ldate)
            Input(1, zipno)
            Input(1, add1)
            Input(1, add2)
            Input(1, infoA)
            Input(1, infoB)
            Input(1, infoC)
            Input(1, email)
            Input(1, lcnt)
            Input(1, lcdate)
            Input(1, point)
            Input(1, alive)
            ' The bit column gets 0 only for the exact text False. True, an empty field or any
            ' other text becomes 1.
            If alive = "False" Then
                alive = "0"
            Else
                alive = "1"
            End If
            Input(1, tdate)
            i = i + 1
            SQLCmd.Parameters.Clear()
            ' sex, lcnt, point and alive are put into the SQL text through Val rather than as
            ' parameters. Val keeps a leading number and otherwise gives 0: Val of 12abc is 12,
            ' and Val of an empty field is 0.
            SQLCmd.CommandText = "INSERT into 会員情報 values (" & _
                                "@kno,@kcode,@kname,@yomigana," & _
                                Val(sex) & "," & _
                                "@birthday,@ldate,@zipno,@add1,@add2,@infoA,@infoB,@infoC,@email," & _
                                Val(lcnt) & "," & _
                                "@lcdate," & _
                                Val(point) & "," & _
                                Val(alive) & "," & _
                                "@tdate) "
            SQLCmd.Parameters.AddWithValue("@kno", kno)
            SQLCmd.Parameters.AddWithValue("@kcode", kcode)
            SQLCmd.Parameters.AddWithValue("@kname", kname)
            SQLCmd.Parameters.AddWithValue("@yomigana", yomigana)
            ' Date-only fields get a midnight time appended before SQL Server converts them.
            ' lcdate and tdate are passed as they stand.
            SQLCmd.Parameters.AddWithValue("@birthday", birthday & " 00:00:00")
            SQLCmd.Parameters.AddWithValue("@ldate", ldate & " 00:00:00")
            SQLCmd.Parameters.AddWithValue("@zipno", zipno)
            SQLCmd.Parameters.AddWithValue("@add1", add1)
            SQLCmd.Parameters.AddWithValue("@add2", add2)
            SQLCmd.Parameters.AddWithValue("@infoA", infoA)
            SQLCmd.Parameters.AddWithValue("@infoB", infoB)
            SQLCmd.Parameters.AddWithValue("@infoC", infoC)
            SQLCmd.Parameters.AddWithValue("@email", email)
            SQLCmd.Parameters.AddWithValue("@lcdate", lcdate)
            SQLCmd.Parameters.AddWithValue("@tdate", tdate)
            SQLCmd.ExecuteNonQuery()
        Loop

        ' Both the data connection and file number 1 are released here, before
        ' kaiinrireki_table_recovery opens them again.
        clsCon()


        FileClose()

    End Function

    ''' <summary>
    ''' Restores the member history table by looping until EOF, with one INSERT for each seven-field
    ''' record.
    ''' </summary>
    Private Function kaiinrireki_table_recovery()
        Dim kcode, bpoint, apoint, addpoint, axpoint, ratepoint As String
        Dim tdate As String
        Dim i As Integer

        Dim wFIleName As String

        wFIleName = TextBox4.Text & "\" & TextBox3.Text & ".会員履歴テーブル.csv"

        FileOpen(1, wFIleName, OpenMode.Input)

        i = 0
        i = i + 1
        Dim tstr As String
        tstr = TextBox1.Text


        setCon()
        SQLCmd.CommandText = "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[会員履歴]') and OBJECTPROPERTY(id, N'IsUserTable') = 1)" & vbCrLf & _
                             "drop table [dbo].[会員履歴]"
        SQLCmd.ExecuteNonQuery()

        SQLCmd.CommandText = "CREATE TABLE [dbo].[会員履歴] (" & _
                            "[会員コード] [char] (10) COLLATE Japanese_CI_AS NOT NULL ," & _
                            "[加算前ポイント] [money] NOT NULL ," & _
                            "[加算ポイント] [money] NOT NULL ," & _
                            "[加算後ポイント] [money] NOT NULL ," & _
                            "[購入金額] [money] NOT NULL ," & _
                            "[換算時レート] [money] NOT NULL ," & _
                            "[更新日時] [datetime] NOT NULL ) ON [PRIMARY]"
        SQLCmd.ExecuteNonQuery()
        clsCon()
        setCon()

        Do While Not EOF(1)
            Input(1, kcode)
            Input(1, bpoint)
            ' addpoint is the third field and apoint the fourth. The INSERT lists bpoint,
            ' addpoint, apoint, so each value lands in the column that matches its position in the
            ' file.
            Input(1, addpoint)
            Input(1, apoint)
            Input(1, axpoint)
            Input(1, ratepoint)
            Input(1, tdate)
            i = i + 1
            SQLCmd.Parameters.Clear()
            ' Only kcode and tdate are parameters. The five money values go into the SQL text
            ' through Val, so an empty or non-numeric field is stored as 0.
            SQLCmd.CommandText = "INSERT into 会員履歴 values (" & _
                                "@kcode," & _
                                Val(bpoint) & "," & _
                                Val(addpoint) & "," & _
                                Val(apoint) & "," & _
                                Val(axpoint) & "," & _
                                Val(ratepoint) & "," & _
                                "@tdate) "
            SQLCmd.Parameters.AddWithValue("@kcode", kcode)
            SQLCmd.Parameters.AddWithValue("@tdate", tdate)
            SQLCmd.ExecuteNonQuery()
        Loop


        FileClose()
        clsCon()
    End Function

    ''' <summary>
    ''' Lets the user choose one backup file. Only its folder and name prefix are used later, so any
    ''' of the four CSV files of a set will do, and all four names are rebuilt from them when the
    ''' restore runs.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim num As Integer
        Dim openDialog As New OpenFileDialog()
        Dim uda As String

        openDialog.InitialDirectory = "c:\"
        openDialog.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
        openDialog.FilterIndex = 1
        ' RestoreDirectory puts the process's current directory back after the dialog closes.
        openDialog.RestoreDirectory = True


        If openDialog.ShowDialog() = DialogResult.OK Then
            ' TextBox1 keeps the full path, and Button2 checks this field before restoring.
            TextBox1.Text = openDialog.FileName
            TextBox2.Text = System.IO.Path.GetFileName(TextBox1.Text)
            ' The prefix is everything before the first ".". For example,
            ' D:\bk\shop1.会員情報テーブル.csv gives TextBox3 = "shop1" and TextBox4 = "D:\bk". A name
            ' with no "." is the prefix as a whole.
            num = InStr(TextBox2.Text, ".")
            If num = 0 Then num = Len(TextBox2.Text) + 1
            uda = Microsoft.VisualBasic.Left(TextBox2.Text, num - 1)
            TextBox3.Text = uda
            ' GetDirectoryName returns the folder without a trailing backslash, which is why each
            ' restore method adds one when it builds its path.
            TextBox4.Text = System.IO.Path.GetDirectoryName(TextBox1.Text)

        End If

    End Sub
End Class
