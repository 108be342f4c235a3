Module values
    Public username As String
    Public password As String
    Public email As String
    Public IsItTrial As Boolean = False
    Public TrialExpirationDate As Date
    Public TrialExpired As Boolean = False
    Public PasswordOK As Boolean = False
    Public AccountOK As Boolean = False

End Module
