Imports txtEgen1
Imports log_ns
Imports QrCodeUtilities
Imports System.net
Imports System.Net.sockets
Imports System.Net.Dns
Imports TKMP.Mail
Imports TKMP.Mime
Imports System.Web
Imports System.Web.Mail
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic

Public Module Module1
    Public kcode As Integer
    Public xkcode As String
    Public oleDa As OleDb.OleDbDataAdapter
    Public Go_DB As OleDb.OleDbConnection
    Public txtcode As String

    Public SQLtext As String
    Public x_rate As Double
    Public x_pos As Double
    Public i_del As Integer
    Public qr_ray As Integer
    'メール関係
    Public sendmail As Integer
    Public sendfrom As String
    Public sendsubject1, sendsubject2 As String
    Public body_color As Double
    Public max_body_color As Integer

    Public sendsubject As String
    Public sendbody1(200), sendbody2(200), sendbody(200) As String
    Public bodycount1, bodycount2, bodycount, bodypoint As Integer
    Public shop_name As String
    Public pop_s, smtp_s, u_id, u_pass As String
    Public Hatuban As String




    'DB定義
    Public SQLCon As SqlConnection
    Public SQLCmd As SqlCommand
    Public SQLRead As SqlDataReader
    Public SQLCon2 As SqlConnection
    Public SQLCmd2 As SqlCommand
    Public SQLRead2 As SqlDataReader
    ''' <summary>
    ''' Opens a new connection each call and replaces SQLCon and SQLCmd. Pair each call with clsRead
    ''' or clsCon, which close it and set it back to Nothing. The login is the program's DbLogin
    ''' setting (its .exe.config).
    ''' </summary>
    Public Sub setCon()
        SQLCon = New SqlConnection("Data Source=" & glbServer & _
                                   ";Initial Catalog=" & glbDatabase & _
                                   ";" & System.Configuration.ConfigurationManager.AppSettings("DbLogin"))
        SQLCon.Open()
        SQLCmd = SQLCon.CreateCommand()
    End Sub
    ''' <summary>
    ''' Closes the reader before its connection. This throws if SQLRead or SQLCon is already
    ''' Nothing.
    ''' </summary>
    Public Sub clsRead()
        SQLRead.Close()
        SQLRead = Nothing
        SQLCon.Close()
        SQLCon = Nothing
    End Sub
    Public Sub clsCon()
        SQLCon.Close()
        SQLCon = Nothing
    End Sub
    ''' <summary>
    ''' A second connection, so a reader open on SQLCon can stay open while SQLCmd2 runs. Its
    ''' login is the program's DbLogin2 setting.
    ''' </summary>
    Public Sub setCon2()
        SQLCon2 = New SqlConnection("Data Source=" & glbServer & _
                                   ";Initial Catalog=" & glbDatabase & _
                                   ";" & System.Configuration.ConfigurationManager.AppSettings("DbLogin2"))
        SQLCon2.Open()
        SQLCmd2 = SQLCon2.CreateCommand()
    End Sub
    Public Sub clsRead2()
        SQLRead2.Close()
        SQLRead2 = Nothing
        SQLCon2.Close()
        SQLCon2 = Nothing
    End Sub
    Public Sub clsCon2()
        SQLCon2.Close()
        SQLCon2 = Nothing
    End Sub
    Public x_mise As String
    Public K_num As String
    Public K_CODE As String             '会員コード (member_set が登録・削除・印刷に使う)
    Public mail_ch As Integer
    ''' <summary>
    ''' Returns True only when every character lies between "0" and "9", stopping at the first one
    ''' that does not. An empty string has nothing to reject, so it returns True.
    ''' </summary>
    Public Function chknumb(ByVal sx) As Boolean
        Dim kazu, i As Integer
        Dim fl As Integer = 0
        kazu = Len(sx)
        Dim sv As String
        For i = 1 To kazu
            sv = Mid(sx, i, 1)
            If sv < "0" Or sv > "9" Then
                fl = 1
                Exit For
            End If
        Next
        If fl = 1 Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' setCon and setCon2 read these when they build the connection string, so change them before
    ''' opening.
    ''' </summary>
    Public glbServer As String = "(local)"
    Public glbDatabase As String = "velrero"
    Public max_seta As String
    Public seta As String
    Public max_Packet As String
    Public Packet As String
    Public max_cart As String
    Public cart As String

    Public dtset As New DataSet("t_会員情報")
    Public Hatuban1 As String
    Public hattime As String
    Public w_or_d As String

    Public w_or_d1 As String
    Public Hatuban2 As String
    Public Halfdone As String
    Public fbc(100) As Object
    Public ctlbc(100) As Object
    Public ctlfc(100) As Object
    Public cb1(100) As CheckBox
    Public seltit(100) As String

    ''' <summary>
    ''' Sends one mail from sendfrom through smtp_s with the TKMP client: subject, and body lines 1
    ''' to count, with $1 replaced by code and $2 by name; the body line at point (0 for none)
    ''' becomes pointmsg. attach is the JPEG to attach, or "". The client's lines go to sent and
    ''' received; a failure is appended to mailerror.log.
    ''' </summary>
    Public Sub send_mail(ByVal mailto As String, ByVal subject As String, ByVal body() As String, ByVal count As Integer, _
                         ByVal code As String, ByVal name As String, ByVal point As Integer, ByVal pointmsg As String, _
                         ByVal attach As String, ByVal sent As TKMP.Net.MessageEventHandler, ByVal received As TKMP.Net.MessageEventHandler)
        Dim text As String = ""
        For i As Integer = 1 To count
            If i = point Then
                text = text & pointmsg & vbCrLf
            Else
                text = text & body(i) & vbCrLf
            End If
        Next
        Try
            Dim smtp As New TKMP.Net.SmtpClient(smtp_s)
            AddHandler smtp.MessageSend, sent
            AddHandler smtp.MessageReceive, received
            smtp.Send(sendfrom, mailto, Replace(Replace(subject, "$1", code), "$2", name), _
                      Replace(Replace(text, "$1", code), "$2", name), attach)
        Catch ex As Exception
            Dim n As Integer = FreeFile()
            FileOpen(n, "mailerror.log", OpenMode.Append)
            PrintLine(n, Now & " " & mailto & " " & ex.Message)
            FileClose(n)
        End Try
    End Sub
End Module
