''' <summary>
''' Splash form with top.bmp from the working directory as its background; setting ProgressMsg shows
''' a status line in Label1.
''' </summary>
Public Class SplashScreen
    Public WriteOnly Property ProgressMsg() As String
        Set(ByVal Value As String)
            Me.Label1.Text = Value
        End Set
    End Property

    Private Sub SplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myImage As Image = Image.FromFile("top.bmp")
        Me.BackgroundImage = myImage
    End Sub

End Class
