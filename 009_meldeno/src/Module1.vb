' Holds the state the forms share: a SQL Server connection, command and reader, a second set of
' the same, and open and close routines for each. It also has a check that text contains only the
' digits 0 to 9.
Option Explicit On

Imports Microsoft.VisualBasic

Imports System
Imports System.Windows.Forms

Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient

Module Module1
    ''==============================================================================
    ''2001/10/28 for ADO.NET
    ''==============================================================================
    Public oleDa As OleDbDataAdapter

    Public Go_DB As OleDbConnection
    Public kcode As Integer

    Public txtcode As String            '得意先コード
    Public SQLtext As String            '絞り込み文字列
    Public x_rate As Double    '横比率
    Public x_pos As Double
    Public i_del As Integer    '削除フラグ

    'SQL Server
    Public glbServer As String = "(local)"
    Public glbDatabase As String = "velrero"
    Public SQLCon As SqlClient.SqlConnection
    Public SQLCmd As SqlClient.SqlCommand
    Public SQLRead As SqlClient.SqlDataReader

    Public SQLCon2 As SqlClient.SqlConnection
    Public SQLCmd2 As SqlClient.SqlCommand
    Public SQLRead2 As SqlClient.SqlDataReader

    '仮想のデータセット
    '＜データセット(dtset)を定義＞
    Public dtset As New System.Data.DataSet("t_会員情報")

    ''' <summary>
    ''' Builds the connection string from glbServer, glbDatabase and the DbLogin app setting. It
    ''' then opens SQLCon and makes SQLCmd on it. Callers run clsCon before calling it again, as
    ''' Form1 does.
    ''' </summary>
    Sub setCon()            'データベース OPEN

        'SQL Server
        SQLCon = New SqlClient.SqlConnection("Data Source=" & glbServer & _
                ";Initial Catalog=" & glbDatabase & _
                ";" & System.Configuration.ConfigurationManager.AppSettings("DbLogin"))

        SQLCon.Open()

        SQLCmd = SQLCon.CreateCommand()

    End Sub
    ''' <summary>
    ''' Closes SQLRead and then SQLCon. Both must be set, or the Close call throws.
    ''' </summary>
    Sub clsRead()
        SQLRead.Close()
        SQLRead = Nothing

        SQLCon.Close()
        SQLCon = Nothing
    End Sub
    ''' <summary>
    ''' Leaves SQLCmd bound to the closed connection until the next setCon replaces it.
    ''' </summary>
    Sub clsCon()                 'データベース CLOSE
        SQLCon.Close()
        SQLCon = Nothing

    End Sub
    ''' <summary>
    ''' Same as setCon but fills the second set, so two connections can be open at once.
    ''' </summary>
    Sub setCon2()                 'データベース OPEN
        SQLCon2 = New SqlClient.SqlConnection("Data Source=" & glbServer & _
                ";Initial Catalog=" & glbDatabase & _
                ";" & System.Configuration.ConfigurationManager.AppSettings("DbLogin"))
        SQLCon2.Open()
        SQLCmd2 = SQLCon2.CreateCommand()
    End Sub

    Sub clsRead2()
        SQLRead2.Close()
        SQLRead2 = Nothing

        SQLCon2.Close()
        SQLCon2 = Nothing
    End Sub
    Sub clsCon2()                 'データベース CLOSE
        SQLCon2.Close()
        SQLCon2 = Nothing

    End Sub
    ''' <summary>
    ''' Compares each character with "0" and "9" as text. "123" gives True, and "12a" or "-1" gives
    ''' False. Full-width digits such as "１" fall outside the range and give False. An empty string
    ''' skips the loop and gives True.
    ''' </summary>
    Function chknumb(ByVal sx As Object) As Boolean        '数字チェック
        Dim i As Integer
        Dim s As String
        Dim sc As Integer
        sc = 0
        i = Len(sx)
        For k As Integer = 1 To i
            s = Mid(CStr(sx), k, 1)
            If s < "0" Or s > "9" Then
                sc = 1
                Exit For
            End If
        Next
        If sc = 1 Then
            Return False
        End If
        Return True

    End Function
End Module
