''' <summary>
''' Lists members whose reading (ふりがな) begins with the shared text se_text, and passes the choice
''' back through that same variable. On load, the query rows are streamed into Grid. Rows flagged in
''' column 17 are skipped, and columns 1 to 3 of the rest are copied. Double-clicking a data row
''' stores its column 1 text in se_text and closes the form, while Button3 stores "EXIT!" instead.
''' So se_text is read when the form loads and holds the result after it closes.
''' </summary>
Public Class select_form

    Private Sub select_form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim line As Integer
        Dim col_name(2) As String
        Dim work As Object
        col_name(0) = "未設定"
        col_name(1) = "男性"
        col_name(2) = "女性"
        '-----------------------------------
        '　SQLの設定
        SQLtext = "SELECT * from 会員情報 " & " where ふりがな LIKE '" & Replace(se_text, "'", "''") & "%' ORDER by ふりがな"
        ' The search text goes into a LIKE literal with its single quotes doubled, and the
        ' trailing % makes it a prefix match ordered by reading.
        Call setCon()

        SQLCmd.CommandText = SQLtext

        SQLRead = SQLCmd.ExecuteReader
        With Grid
            ' Only the header row is kept, so data rows start at index 1.
            .Rows.Count = 1
            .Visible = True
            Application.DoEvents()
            While SQLRead.Read() = True
                '　性別チェック
                work = Nothing
                If SQLRead.IsDBNull(17) = False Then
                    work = SQLRead.GetValue(17)
                End If
                ' A set delete flag in column 17 skips the row; a null flag counts as not deleted.
                If work <> 0 Then
                    GoTo no_set
                End If
                .Rows.Count = .Rows.Count + 1
                line = .Rows.Count - 1
                '　グリッドの表示
                If IsDBNull(SQLRead.GetValue(1)) = False Then
                    .Item(line, 1) = Trim(SQLRead.GetString(1))
                End If
                If IsDBNull(SQLRead.GetValue(2)) = False Then
                    .Item(line, 2) = Trim(SQLRead.GetString(2))
                End If
                If IsDBNull(SQLRead.GetValue(3)) = False Then
                    .Item(line, 3) = Trim(SQLRead.GetString(3))
                End If
no_set:
            End While
        End With
        SQLRead.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        se_text = "EXIT!"
        Me.Close()
    End Sub

    Private Sub Grid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.DoubleClick
        Dim line As Integer
        Dim sel_text As String

        ' A count of 1 means only the header row exists, so there is nothing to pick.
        If Grid.Rows.Count <= 1 Then
            Exit Sub
        End If
        line = Grid.Selection.TopRow
        sel_text = Grid.Item(line, 1)
        se_text = sel_text
        Me.Close()
    End Sub

End Class
