''' <summary>
''' Holds login state shared across forms, such as credentials, trial details and check results,
''' along with a helper that downloads text from a web address.
''' </summary>
Module values
    Public username As String
    Public password As String
    Public email As String
    Public IsItTrial As Boolean = False
    Public TrialExpirationDate As Date
    Public TrialExpired As Boolean = False
    Public PasswordOK As Boolean = False
    Public AccountOK As Boolean = False

    ' The text at the address, or Nothing when the download fails.
    Public Function LoadeSiteContent(url As String) As String
        ' Any failure, such as an unknown username or no network, returns Nothing. StartLogin then
        ' finds no lines.
        Try
            Using client As New Net.WebClient()
                Return client.DownloadString(url)
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Module
