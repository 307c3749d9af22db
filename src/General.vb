''' <summary>
''' The session with the web service, filled by the login form and read by Web.
''' </summary>
Public Module General

    Public tabsWebServer As String
    Public tabsUserName As String
    Public tabsPassword As String
    Public tabsUserID As String
    Public tabsTrainingDatabase As Boolean

End Module
