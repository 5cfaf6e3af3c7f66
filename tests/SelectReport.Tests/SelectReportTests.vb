''' <summary>
''' Inserts members with marked codes into 会員情報, then drives select_form and ActiveReport3 through
''' the shared se_text and SQLtext fields of Module1. The first test filters by reading prefix and
''' delete flag and hands back a double-clicked code. The second reads the label fields of each
''' report row.
''' </summary>
Public Class SelectReportTests
    Private Shared Sub Member(code As String, name As String, kana As String, zip As String, deleted As Object)
        ' @p0 fills both of the first two columns with the code, and deleted goes into the
        ' delete-flag column.
        Db.Exec("INSERT into 会員情報 values (@p0, @p0, @p1, @p2, 1, '1970/01/02', '2020/03/04', @p3, @p4, @p5, '', '', '', '', 0, '2020/03/04', 0, @p6, '2020/03/04')",
                code, name, kana, zip, name & "の住所１", name & "の住所２", deleted)
    End Sub

    <Fact>
    Public Sub Select_form_lists_undeleted_members_of_the_reading_and_hands_back_the_one_double_clicked()
        Db.Exec("DELETE from 会員情報 where 会員コード like 'SF%'")
        Member("SF03", "山本三郎", "てすとやまもと", "100-0003", 0)
        Member("SF01", "山田一郎", "てすとやまだ", "100-0001", 0)
        Member("SF02", "山下次郎", "てすとやました", "100-0002", 1)
        Member("SF04", "川田四郎", "てすとかわだ", "100-0004", 0)
        ' A member with no delete flag, read right after a deleted one.
        Member("SF06", "山谷六郎", "てすとやまや", "100-0006", 1)
        Member("SF05", "山代五郎", "てすとやまよ", "100-0005", DBNull.Value)
        CYDERIX.Module1.se_text = "てすとやま"
        Using f As New CYDERIX.select_form()
            f.Show()
            Dim grid = Handler.Get(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid")
            ' Four rows are the header plus SF01, SF03 and SF05. SF02 and SF06 are flagged
            ' deleted, and SF04's reading lacks the prefix.
            Assert.Equal(4, grid.Rows.Count)
            Assert.Equal({"SF01", "SF03", "SF05"}, {grid(1, 1), grid(2, 1), grid(3, 1)})
            Assert.Equal("てすとやまもと", grid(2, 3))
            ' DataGridView row 1 is flex-grid row 2, which holds SF03, the code the last assert
            ' expects back.
            grid.CurrentCell = CType(grid, DataGridView).Rows(1).Cells(1)
            Handler.Call(f, "Grid_DoubleClick")
        End Using
        Assert.Equal("SF03", CYDERIX.Module1.se_text)
    End Sub

    <Fact>
    Public Sub ActiveReport3_makes_a_label_of_each_member_row()
        Db.Exec("DELETE from 会員情報 where 会員コード like 'AR%'")
        Member("AR01", "青木一郎", "あおき", "123-4567", 0)
        Member("AR02", "荒井二郎", "あらい", "765-4321", 0)
        CYDERIX.Module1.SQLtext = "SELECT * from 会員情報 where 会員コード like 'AR%' ORDER by 会員コード"
        Dim report As New CYDERIX.ActiveReport3()
        report.Run()
        Dim labels = report.Document.Details
        Assert.Equal(2, labels.Count)
        Assert.Equal({"青木一郎の住所１", "青木一郎の住所２", "AR01"}, labels(0).Take(3))
        Assert.Matches("^青木一郎 *様$", labels(0)(3))
        Assert.Equal("〒123-4567", labels(0)(4))
        Assert.Matches("^荒井二郎 *様$", labels(1)(3))
        Assert.Equal("〒765-4321", labels(1)(4))
        ' The report's m_cnn connection must be closed once Run returns.
        Assert.Equal(ConnectionState.Closed, Handler.Get(Of SqlClient.SqlConnection)(report, "m_cnn").State)
    End Sub
End Class
