''' <summary>
''' Splash form that paints a bitmap read from a file as its background on load, and shows progress
''' text assigned through ProgressMsg in Label1.
''' </summary>
Public Class SplashScreen
    '   プログレスメッセージを表示する
    Public WriteOnly Property ProgressMsg() As String
        Set(ByVal Value As String)
            Label1.Text = Value
        End Set
    End Property

    '   初期処理
    Private Sub SplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim top_image As Image

        top_image = Image.FromFile("top.bmp")
        Me.BackgroundImage = top_image
    End Sub
End Class
