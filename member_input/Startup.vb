Module Startup
    ''' <summary>
    ''' ShowDialog blocks here until member_set closes.
    ''' </summary>
    Public Sub main()
        Dim SOX As New member_set
        SOX.ShowDialog()
    End Sub
End Module
