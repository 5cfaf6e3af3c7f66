' Shared globals. Form1 reads glbServer and glbDatabase to build its SQL Server connection string.
Imports System.Data.OleDb

Module Module1
    Public dtset As New DataSet("t_会員情報")
    Public oleDa As OleDbDataAdapter
    Public Go_DB As OleDbConnection
    Public glbServer As String = "(local)"
    Public glbDatabase As String = "velrero"
    Public kcode As Integer
End Module
