''' <summary>
''' Runs the database-check form's load with the server name set to a reachable server and then to
''' an unreachable one. It compares the single message shown and checks whether a database_error
''' marker file appears under the work folder's "c:" directory.
''' </summary>
Public Class DatabaseCheckTests
    Private Shared Sub SetServer(server As String)
        ' glbServer is a shared field of Module1, so it is set by reflection on the form's
        ' assembly with no instance.
        GetType(SHOPPERS_DATBASE_CHACK.Form1).Assembly.GetType("SHOPPERS_DATBASE_CHACK.Module1").GetField("glbServer").SetValue(Nothing, server)
    End Sub

    <Fact>
    Public Sub Load_reports_success_when_the_database_answers()
        Dim dir = Handler.WorkDir("dbcheck")
        Directory.CreateDirectory(Path.Combine(dir, "c:"))
        SetServer("(local)")
        Using answer As New MsgBoxAnswer(), f As New SHOPPERS_DATBASE_CHACK.Form1()
            Handler.Call(f, "Form1_Load")
            Assert.StartsWith("データベースおよびテーブルと接続が成功しました。", answer.Texts.Single())
        End Using
        Assert.False(File.Exists(Path.Combine(dir, "c:", "shoppers_inst_info.txt")))
    End Sub

    <Fact>
    Public Sub Load_reports_failure_and_writes_the_marker_when_no_server_answers()
        Dim dir = Handler.WorkDir("dbcheck")
        Directory.CreateDirectory(Path.Combine(dir, "c:"))
        ' Port 1 on the loopback address gives a server name where no database answers.
        SetServer("127.0.0.1,1")
        Try
            Using answer As New MsgBoxAnswer(), f As New SHOPPERS_DATBASE_CHACK.Form1()
                Handler.Call(f, "Form1_Load")
                Assert.StartsWith("データベースへの接続が失敗しました。", answer.Texts.Single())
            End Using
        Finally
            ' Putting "(local)" back in Finally keeps later tests from inheriting the dead server,
            ' even when an assert fails.
            SetServer("(local)")
        End Try
        Assert.Equal("database_error", File.ReadAllText(Path.Combine(dir, "c:", "shoppers_inst_info.txt")).Trim())
    End Sub
End Class
