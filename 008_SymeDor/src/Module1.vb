' Holds program-wide shared state and SQL Server helpers. setCon opens the shared connection and
' prepares SQLCmd, callers assign SQLRead, and clsRead or clsCon then closes them. setCon2,
' clsRead2 and clsCon2 repeat this on a second set of fields, so a second reader can stay open
' alongside the first. chknumb checks that a string holds only digits.
Option Strict Off
Option Explicit On 
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient

Public Module Module1

    Public kcode As Integer
    Public txtcode As String
    Public SQLtext As String
    Public x_rate As Double
    Public x_pos As Double
    Public i_del As Integer
    Public qr_ray As Integer
    Public sendmail As Integer
    Public sendfrom As String
    Public sendsubject As String
    Public bodycount As Integer
    Public bodypoint As Integer
    Public shop_name As String
    Public pop_s As String
    Public smtp_s As String
    Public u_id As String
    Public u_pass As String
    Public x_mise As String
    Public K_num As String
    Public body_color As Integer
    Public max_body_color As Integer

    Public dtset As New System.Data.DataSet("t_会員情報")
    Public oleDa As OleDbDataAdapter
    Public Go_DB As OleDbConnection
    Public sendbody(200) As String

    Public fbc(100)
    Public ctlbc(100)
    Public ctlfc(100)

    Public glbServer As String = "(local)"
    Public glbDatabase As String = "velrero"

    Public SQLCon As SqlConnection
    Public SQLCmd As SqlCommand
    Public SQLRead As SqlDataReader

    Public SQLCon2 As SqlConnection
    Public SQLCmd2 As SqlCommand
    Public SQLRead2 As SqlDataReader

    Public Sub setCon()
        ' The server and catalog come from glbServer and glbDatabase, and the rest of the
        ' connection string is appended from the DbLogin application setting.
        SQLCon = New SqlClient.SqlConnection("Data Source=" & glbServer & ";Initial Catalog=" & glbDatabase & ";" & System.Configuration.ConfigurationManager.AppSettings("DbLogin"))
        SQLCon.Open()
        SQLCmd = SQLCon.CreateCommand
    End Sub

    Public Sub clsRead()
        ' The reader is closed before its connection; SQLRead must already be set, or this line
        ' throws.
        SQLRead.Close()
        SQLRead = Nothing
        SQLCon.Close()
        SQLCon = Nothing
    End Sub

    Public Sub clsCon()
        SQLCon.Close()
        SQLCon = Nothing
    End Sub

    Public Sub setCon2()
        ' A separate connection is needed because a SqlConnection normally allows only one open
        ' data reader at a time.
        SQLCon2 = New SqlClient.SqlConnection("Data Source=" & glbServer & ";Initial Catalog=" & glbDatabase & ";" & System.Configuration.ConfigurationManager.AppSettings("DbLogin"))
        SQLCon2.Open()
        SQLCmd2 = SQLCon2.CreateCommand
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

    ''' <summary>
    ''' Returns False at the first character outside "0" to "9", so "12a" fails at its third
    ''' character and "-5" or "1.5" fail too; an empty string returns True because the loop never
    ''' runs.
    ''' </summary>
    Public Function chknumb(ByVal sx) As Boolean
        Dim ipos As Integer, imax As Integer, ij As Integer
        Dim ris As String

        ipos = 0
        imax = Len(sx)

        For ij = 1 To imax
            ris = Mid(sx, ij, 1)
            If ris < "0" Or ris > "9" Then
                ipos = 1
                Exit For
            End If
        Next

        If ipos = 1 Then
            Return False
        Else
            Return True
        End If
    End Function
End Module
