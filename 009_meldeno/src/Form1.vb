' Imports a comma-separated address file into a SQL Server table, or rewrites a member file as a
' reformatted CSV. Button4 uses the default file or one the user picks, drops and recreates the
' table 郵便番号, and inserts one row per record. Button1 reads another file and writes a new CSV
' beside it, under the input name with ".csv" added. Both handlers share file numbers 1 and 2.
' Button4 also uses SQLCmd from Module1, so setCon must run before SQLCmd is used and clsCon must
' run after.
Option Explicit On

Imports System
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient

Public Class Form1

    Public Sub New()
        MyBase.New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim x1 As String
        Dim x2 As String
        Dim x3 As String
        Dim x4 As String
        Dim x5 As String
        Dim x6 As String
        Dim x7 As String
        Dim x8 As String
        Dim x9 As String
        Dim x10 As String
        Dim x11 As String
        Dim x12 As String
        Dim x13 As String
        Dim x14 As String
        Dim x15 As String
        Dim xx As String
        Dim xsw As String
        Dim s As Integer
        Dim xm As Integer        'Ｘ市区町村に「（」がどこに存在するか
        Dim OpenFileDlg As New OpenFileDialog
        Dim stream As System.IO.Stream

        'ボタン非表示
        Button4.Visible = False
        ' With Button4 hidden as well, no button can be clicked while DoEvents below handles
        ' messages in the middle of the import.
        Button2.Visible = False
        Button1.Visible = False

        xsw = "c:\SHOPPERS\KEN_ALL.CSV"
        ' Dir returns "" when the file is absent; only then is the user asked to pick a file, and
        ' cancelling shows the buttons again and leaves the handler.
        If Dir("c:\SHOPPERS\KEN_ALL.CSV") = "" Then
            OpenFileDlg.InitialDirectory = "c:\SHOPPERS\"       'ディレクトリの指定
            OpenFileDlg.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
            OpenFileDlg.FilterIndex = 1
            OpenFileDlg.RestoreDirectory = True

            If OpenFileDlg.ShowDialog() = DialogResult.OK Then       'ダイアログ表示
                xsw = OpenFileDlg.FileName
            Else
                Button4.Visible = True
                Button2.Visible = True
                Button1.Visible = True
                Exit Sub
            End If
        End If
        ' Opens file 2 under the input name with ".csv" added, so KEN_ALL.CSV gives
        ' KEN_ALL.CSV.csv, and opening it for output empties any existing file.
        FileOpen(1, xsw, OpenMode.Input)
        FileOpen(2, xsw & ".csv", OpenMode.Output)
        xm = xm + 1
        xx = Label2.Text
        ' Reads the first line and throws it away, so field parsing starts at the second line.
        xx = LineInput(1)
        Call setCon()            'SQL DATABASE OPEN

        'テーブル作成
        SQLCmd.CommandText = _
        "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[郵便番号]') and OBJECTPROPERTY(id, N'IsUserTable') = 1)" & vbCrLf & _
        "drop table [dbo].[郵便番号]"
        ' Drops the table only if it already exists as a user table, so each run starts with an
        ' empty table.
        SQLCmd.ExecuteNonQuery()
        SQLCmd.CommandText = _
        "CREATE TABLE [dbo].[郵便番号] (" & _
        "[郵便番号] [char] (10) COLLATE Japanese_CI_AS NULL ," & vbTab & _
        "[住所１] [nchar] (40) COLLATE Japanese_CI_AS NULL ," & _
        ") ON [PRIMARY]"
        ' The nchar(40) column fits the address cut to 40 characters before each insert.
        SQLCmd.ExecuteNonQuery()

        Call clsCon()
        ' Closing and reopening gives the inserts a new connection and a new SQLCmd.
        Call setCon()            'SQL DATABASE OPEN

        Dim xc As String        'Ｃ住所
        Try
            ' Each pass reads exactly 15 fields with Input. A record with another field count
            ' would shift its fields into the next pass.
            Do While EOF(1) = False
                Input(1, x1)
                Input(1, x2)
                Input(1, x3)
                Input(1, x4)
                Input(1, x5)
                Input(1, x6)
                Input(1, x7)
                Input(1, x8)
                Input(1, x9)
                Input(1, x10)
                Input(1, x11)
                Input(1, x12)
                Input(1, x13)
                Input(1, x14)
                Input(1, x15)
                s = s + 1            'カウント
                ' If "（" is found after the first character, field 10 is cut before it.
                ' "大通西（１～１９丁目）" gives xm = 4 and "大通西". When xm is 0 or 1, the whole field is
                ' kept.
                xm = InStr(x10, "（")
                xc = x10
                If xm > 1 Then
                    xc = Strings.Left(x10, xm - 1)
                End If
                ' Fields 8, 9 and the trimmed field 10 are joined and cut to 40 characters so the
                ' value fits the column.
                xc = Strings.Left(x8 & x9 & xc, 40)
                SQLCmd.CommandText = "INSERT into 郵便番号 values (@yubin, @jusho) "
                ' SQLCmd is reused on every pass, so the parameters are cleared first. Adding them
                ' again without clearing would leave duplicate names.
                SQLCmd.Parameters.Clear()
                SQLCmd.Parameters.AddWithValue("@yubin", x3)
                SQLCmd.Parameters.AddWithValue("@jusho", xc)
                SQLCmd.ExecuteNonQuery()
                ' At 1000, 2000 and so on, the label shows the count and DoEvents lets the form
                ' repaint.
                If s Mod 1000 = 0 Then
                    Label2.Text = s
                    System.Windows.Forms.Application.DoEvents()
                End If
            Loop
        Finally
            ' Whether the import ends or fails, the buttons come back and the connection and both
            ' files are closed.
            Button4.Visible = True
            Button2.Visible = True
            Button1.Visible = True
            Call clsCon()
            FileClose(1)
            FileClose(2)
        End Try
        ' This is reached only when the loop ends without an exception. An error still runs
        ' Finally but leaves the form open.
        Me.Close()
    End Sub


    ''================================================================
    ''名簿へ変換
    ''================================================================
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim x1 As String
        Dim x2 As String
        Dim x3 As String
        Dim x4 As String
        Dim x5 As String
        Dim x6 As String
        Dim x7 As String
        Dim x8 As String
        Dim x9 As String
        Dim x10 As String
        Dim xm As String
        Dim xs As String
        Dim s As Integer
        Dim s0 As Integer
        Dim xsw As String
        Dim xx As String
        Dim OpenFileDlg As New OpenFileDialog
        Dim stream As System.IO.Stream

        ' Unlike Button4, this handler hides no buttons, and cancelling the dialog just leaves it.
        xsw = "c:\QUALELIX\KEN_ALL.CSV"
        If Dir("c:\QUALELIX\KEN_ALL.CSV") = "" Then
            OpenFileDlg.InitialDirectory = "c:\QUALELIX\"       'ディレクトリの指定
            OpenFileDlg.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
            OpenFileDlg.FilterIndex = 1
            OpenFileDlg.RestoreDirectory = True

            If OpenFileDlg.ShowDialog() = DialogResult.OK Then       'ダイアログ表示
                xsw = OpenFileDlg.FileName
            Else
                Exit Sub
            End If
        End If
        FileOpen(1, xsw, OpenMode.Input)
        FileOpen(2, xsw & ".csv", OpenMode.Output)
        s0 = s0 + 1
        xx = Label2.Text
        xx = LineInput(1)
        Try
            Do While EOF(1) = False
                Input(1, x1)
                Input(1, x2)
                Input(1, x3)
                Input(1, x4)
                Input(1, x5)
                Input(1, x6)
                ' The file's 7th to 11th fields go into x8, x9, x10, xm and x7. They are written
                ' back in the same order, so they keep their places.
                Input(1, x8)
                Input(1, x9)
                Input(1, x10)
                Input(1, xm)
                Input(1, x7)
                s = s + 1            'カウント
                ' Format(s, "") gives plain digits. For s = 42, "000000000" & "42" cut to the
                ' right 10 characters gives "0000000042".
                xx = Strings.Right("000000000" & Format(s, ""), 10)
                ' Any value other than 男性 or 女性, a blank one too, gives 0 (未設定).
                xs = "0"
                If x3 = "男性" Then
                    xs = "1"
                End If
                If x3 = "女性" Then
                    xs = "2"
                End If
                ' Write quotes strings and separates fields with commas. WriteLine at the end
                ' closes each record.
                Write(2, xx)
                ' The same count as 5 digits: 42 gives "00042". From 100000 on, only the last 5
                ' digits remain, so 123456 gives "23456".
                xx = Strings.Right("000000000" & Format(s, ""), 5)
                Write(2, xx)
                Write(2, x1)
                Write(2, x2)
                Write(2, xs)
                Write(2, x4)
                Write(2, x5)
                xx = Mid(x6, 1, 3)
                ' Splits the postal field after 3 characters: "0600001" gives "060-0001". An empty
                ' field gives "-".
                xx = xx & "-" & Mid(x6, 4, 4)
                Write(2, xx)

                Write(2, x8)
                Write(2, x9)
                Write(2, x10)
                Write(2, xm)
                Write(2, x7)
                ' Each record ends with fixed values 0, "1900/01/01 00:00:00", 0 and 0, then the
                ' current time as text.
                Write(2, 0)
                Write(2, "1900/01/01 00:00:00")
                Write(2, 0)
                Write(2, 0)
                WriteLine(2, Now.ToString)

            Loop
        Finally
            FileClose(1)            'ファイルをクローズする
            FileClose(2)            'ファイルをクローズする
        End Try

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
