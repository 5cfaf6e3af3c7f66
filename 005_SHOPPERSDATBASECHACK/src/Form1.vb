' On load, tries to open a SQL Server connection and reports success or failure in a message box.
' Either way the form then closes itself. On failure it also writes a marker line to a file.
Imports System.Data.SqlClient

Public Class Form1

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo errorpath
        Dim dscmd As SqlCommand
        Dim sqlConnection2 As SqlConnection

        ' Server and database come from Module1's globals. The DbLogin app setting supplies the
        ' rest of the connection string.
        sqlConnection2 = New SqlConnection("Data Source=" + glbServer + _
        ";Initial Catalog=" + glbDatabase + _
        ";" + System.Configuration.ConfigurationManager.AppSettings("DbLogin"))

        sqlConnection2.Open()
        dscmd = sqlConnection2.CreateCommand()
        sqlConnection2.Close()

        MsgBox("データベースおよびテーブルと接続が成功しました。" & vbCrLf & _
               "ＳＯＮＥＸ　ＳＨＯＰＰＥＲＳのインストールをお続けください。")
        Me.Close()
        Exit Sub
' Any error from building or opening the connection jumps here. Overwrites
' c:\shoppers_inst_info.txt with database_error.
errorpath:
        MsgBox("データベースへの接続が失敗しました。" & vbCrLf & vbCrLf & _
        "競合するデータベースを使用されている" & vbCrLf & vbCrLf & _
        "アプリケーションがインストールされていると思われます。" & vbCrLf & vbCrLf & _
        "大変申し訳有りませんが、インストールを中止してください。" & vbCrLf & vbCrLf & _
        "※　詳しくは、マニュアルのトラブルシューティング欄を参照してください。")
        FileOpen(1, "c:\shoppers_inst_info.txt", OpenMode.Output)
        PrintLine(1, "database_error")
        FileClose(1)
        On Error GoTo 0
        Me.Close()
    End Sub
End Class
