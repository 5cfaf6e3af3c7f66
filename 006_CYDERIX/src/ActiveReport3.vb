Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

''' <summary>
''' One label per row of the query in SQLtext. Rows come from a SqlClient reader that FetchData reads
''' one at a time, not from a bound data source.
''' </summary>
Public Class ActiveReport3
    Inherits ActiveReport

    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Private txt住所１ As DataDynamics.ActiveReports.TextBox = Nothing
    Private txt住所２ As DataDynamics.ActiveReports.TextBox = Nothing
    Private txt会員コード As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private TextBox2 As DataDynamics.ActiveReports.TextBox = Nothing

    Private m_cnnString As String
    Private sqlString As String
    Private m_reader As System.Data.SqlClient.SqlDataReader
    Private m_cnn As System.Data.SqlClient.SqlConnection

    Public Sub New()
        MyBase.New()

        '--- Do not modify the following method. It is used by the print designer ---
        InitializeReport()
    End Sub

    Public Sub InitializeReport()
        Me.LoadLayout(Me.GetType, "CYDERIX.ActiveReport3.rpx")
        Me.PageHeader = Me.Sections("PageHeader")
        Me.Detail = Me.Sections("Detail")
        Me.PageFooter = Me.Sections("PageFooter")
        ' The controls are taken by index, so the Detail section in the layout must keep this
        ' order: address 1, address 2, member code, name, postal code.
        Me.txt住所１ = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txt住所２ = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txt会員コード = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.TextBox1 = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.TextBox2 = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.TextBox)
    End Sub

    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format

        Dim str1 As String = ""
        'コントロールへの書き込み―――――――――――――――――
        If IsDBNull(Me.Fields("会員氏名").Value) = False Then
            str1 = Me.Fields("会員氏名").Value
        End If
        ' A null name still prints the honorific on its own.
        Me.TextBox1.Text = str1 & " 様"

        Dim d_code As String
        Dim dz1 As String = ""
        Dim dz2 As String = ""
        If IsDBNull(Me.Fields("郵便番号").Value) = False Then
            d_code = Me.Fields("郵便番号").Value
            ' Characters 1-3 and 5-8 are taken, so the code is expected with a separator at
            ' position 5, e.g. "123-4567" gives "123" and "4567". A null code prints "〒-".
            dz1 = Mid(d_code, 1, 3)
            dz2 = Mid(d_code, 5, 4)
        End If
        Me.TextBox2.Text = "〒" & dz1 & "-" & dz2
    End Sub

    ''' <summary>
    ''' SQLtext must hold the query before the report runs. The connection and reader opened here
    ''' stay in fields for FetchData to read.
    ''' </summary>
    Private Sub ActiveReport3_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        m_cnnString = "Data Source=" & glbServer & ";Initial Catalog=" & glbDatabase & ";" & System.Configuration.ConfigurationManager.AppSettings("DbLogin")
        'SQL文を取得
        sqlString = SQLtext
        ''生成
        m_cnn = New System.Data.SqlClient.SqlConnection(m_cnnString)
        Dim m_cmd As System.Data.SqlClient.SqlCommand
        m_cmd = New System.Data.SqlClient.SqlCommand(sqlString, m_cnn)
        ''接続
        If m_cnn.State = ConnectionState.Closed Then
            m_cnn.Open()
        End If
        ''実行
        m_reader = m_cmd.ExecuteReader()
    End Sub

    Private Sub ActiveReport3_DataInitialize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        ' These names must match the reader columns read in FetchData and the fields read in
        ' Detail_Format.
        Me.Fields.Add("会員コード")
        Me.Fields.Add("会員氏名")
        Me.Fields.Add("郵便番号")
        Me.Fields.Add("住所１")
        Me.Fields.Add("住所２")
    End Sub

    Private Sub ActiveReport3_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData
        Try
            ' Once the rows run out, Read returns False and the report ends. Any other error, such
            ' as a renamed column, is shown and ends it too.
            If m_reader.Read() = False Then
                eArgs.EOF = True
                Exit Try
            End If
            Me.Fields("会員コード").Value = m_reader("会員コード")
            Me.Fields("会員氏名").Value = m_reader("会員氏名")
            Me.Fields("郵便番号").Value = m_reader("郵便番号")
            Me.Fields("住所１").Value = m_reader("住所１")
            Me.Fields("住所２").Value = m_reader("住所２")
            eArgs.EOF = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            eArgs.EOF = True
        End Try
        ' The report has ended: the reader and connection that ReportStart opened are closed.
        If eArgs.EOF Then
            m_reader.Close()
            m_cnn.Close()
        End If
    End Sub

End Class
