' Holds program-wide state that forms and reports share: the server and catalog names, two
' independent connection, command and reader sets, the SQLtext query string, and mail, color and
' layout settings. setCon and setCon2 each open a new connection and create a command on it. The
' caller runs the command, filling SQLRead or SQLRead2 if it reads rows, then calls clsRead or
' clsRead2 when a reader was opened, or clsCon or clsCon2 when none was. The two sets share
' nothing, so the second can query while a reader holds the first connection. split_id and chknumb
' are string helpers.
Imports System.Drawing.SystemColors
Imports System.Drawing.Color
Imports System.Data.SqlClient
Imports System.IO.StreamReader
Public Module Module1
    ''' <summary>
    ''' setCon, setCon2 and ActiveReport3 all build their connection strings from these two values,
    ''' so changing them before connecting moves every later connection to another server or
    ''' catalog.
    ''' </summary>
    Public glbServer As String = "(local)"
    Public glbDatabase As String = "velrero"

    Public SQLCon As SqlConnection
    Public SQLCmd As SqlCommand
    Public SQLRead As SqlDataReader

    Public SQLCon2 As SqlConnection
    Public SQLCmd2 As SqlCommand
    Public SQLRead2 As SqlDataReader
    Public kcode As Integer     'RKO 操作対象コード
    Public dtset As New DataSet("t_会員情報")         'RKO データセット
    Public oleDa As System.Data.OleDb.OleDbDataAdapter  'RKO データアダプタ
    Public Go_DB As System.Data.OleDb.OleDbConnection   'RKO データベース接続 
    Public txtcode As String   'RKO 入力用

    ''' <summary>
    ''' ActiveReport3 reads this in ReportStart as the query for its rows, so it must hold the
    ''' statement before that report runs.
    ''' </summary>
    Public SQLtext As String  'SQL作業用string

    Public x_rate As Double             'X軸レート
    Public xx_rate As Double            'YX軸レート
    Public x_pos As Double             '小文字リサイズX座標
    Public raiten As Integer            '来店有効期間
    Public sendmail As Integer          '同報メール有効期間
    Public sendfrom As String           '同報メールアドレス
    Public sendsubject As String        '同報メール件名
    Public sendbody(200) As String      '同報メール本文
    Public bodycount As Integer         '同報メール本文行数
    Public bodypoint As Integer         '同報メール本文行数
    '-------------------------------------------------------------------------------------------------

    Public pop_s As String              'POP設定
    Public smtp_s As String             'SMTP設定
    Public u_id As String               'ユーザーID
    Public shop_name As String          'ショップ名
    Public u_pass As String             'ユーザーパスワード
    Public x_mise As String             '取得店名
    Public body_color As Integer        '背景色
    Public Max_body_color As Integer    '背景色最大数
    Public ko_code As String            '商品コード
    Public K_num As String              'ユーザーID数値部
    ''' <summary>
    ''' screen_color_set fills indices 1 to 12 of these three tables; index 0 and indices 13 to 100
    ''' stay Nothing.
    ''' </summary>
    Public fbc(100)
    Public ctlbc(100)
    Public ctlfc(100)
    Public mail_ch As Integer              'メニュー変更関連
    Public qr_ray As Integer               'QRコード表示範囲

    '-------------------------------------------------------------------------------------------------
    'mysql用
    Public Hatuban As String            '発番取得用
    Public se_text As String            'sendemail用

    '-------------------------------------------------------------------------------------------------
    Public Sub setCon()
        ' Each call builds a new SQLCon and SQLCmd from glbServer, glbDatabase and the program's
        ' DbLogin setting (its .exe.config). Pair it with clsCon, or with clsRead if a reader was
        ' opened.
        SQLCon = New SqlConnection("Data Source=" & glbServer & ";Initial Catalog=" & glbDatabase & ";" & System.Configuration.ConfigurationManager.AppSettings("DbLogin"))
        SQLCon.Open()
        SQLCmd = SQLCon.CreateCommand
    End Sub
    '-------------------------------------------------------------------------------------------------
    Public Sub clsRead()
        ' The reader is closed before its connection. SQLRead must hold an open reader here; after
        ' an earlier clsRead it is Nothing, and this line throws.
        SQLRead.Close()
        SQLRead = Nothing
        SQLCon.Close()
        SQLCon = Nothing
    End Sub
    '-------------------------------------------------------------------------------------------------
    Public Sub clsCon()
        SQLCon.Close()
        SQLCon = Nothing
    End Sub
    '-------------------------------------------------------------------------------------------------
    Public Sub setCon2()
        ' This mirrors setCon but fills the second set. A SqlConnection with an open reader cannot
        ' run another command, so a nested query uses this set.
        SQLCon2 = New SqlConnection("Data Source=" & glbServer & ";Initial Catalog=" & glbDatabase & ";" & System.Configuration.ConfigurationManager.AppSettings("DbLogin"))
        SQLCon2.Open()
        SQLCmd2 = SQLCon2.CreateCommand
    End Sub
    '-------------------------------------------------------------------------------------------------
    Public Sub clsRead2()
        SQLRead2.Close()
        SQLRead2 = Nothing
        SQLCon2.Close()
        SQLCon2 = Nothing
    End Sub
    '-------------------------------------------------------------------------------------------------
    Public Sub clsCon2()
        SQLCon2.Close()
        SQLCon2 = Nothing
    End Sub
    '-------------------------------------------------------------------------------------------------
    Public Function split_id(ByVal id As String, ByRef mise As String, _
                                               ByRef id2 As String)
        Dim k As Integer
        Dim kk As Integer
        Dim x As String
        Dim y As String
        Dim bb As Integer
        bb = 0
        k = Len(id)
        ' The scan runs backward from the last character and builds y in reverse, so y ends up as
        ' the text after the last space. For "A B C", id2 becomes "C" and bb becomes 4.
        Do While k >= 1
            x = Mid(id, k, 1)
            If x = " " Then
                bb = k
                Exit Do
            End If
            y = x & y
            k = k - 1
        Loop
        id2 = y
        y = ""
        mise = ""
        ' With no space in id, bb stays 0, id2 is the whole string and mise stays "". Otherwise
        ' the second scan collects the text back to the previous space or the start, so "A B C"
        ' gives mise "B".
        If bb <> 0 Then
            kk = bb - 1
            Do While kk >= 1
                x = Mid(id, kk, 1)
                If x = " " Then
                    bb = kk
                    Exit Do
                End If
                y = x & y
                kk = kk - 1
            Loop
            mise = y
        End If
    End Function
    '-------------------------------------------------------------------------------------------------
    Public Function chknumb(ByVal sx) As Boolean
        Dim kx As Integer
        Dim exx As Integer = 0
        Dim x As String
        kx = Len(sx)
        ' Each character must fall between "0" and "9", so "12a" stops at the third character and
        ' returns False. An empty string skips the loop and returns True.
        For zz As Integer = 1 To kx
            x = Mid(sx, zz, 1)
            If x < "0" Or x > "9" Then
                exx = 1
                Exit For
            End If
        Next
        If exx = 1 Then
            chknumb = False
        Else
            chknumb = True
        End If
    End Function
End Module
