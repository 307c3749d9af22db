''' <summary>
''' Tests Web: its url combines the shared General login settings with Action and ExtraArgs, and
''' ConnectToWebServer splits the reply from FakeService into result and serverMessage.
''' </summary>
Public Class WebTests

    <Fact>
    Public Sub UrlCarriesSessionActionArgumentsAndTrainingFlag()
        ' These General values are shared with every other Web instance, so the training flag is
        ' turned back off after use.
        General.tabsWebServer = "http://host"
        General.tabsUserName = "anne"
        General.tabsPassword = "pw"
        General.tabsUserID = "7"
        General.tabsTrainingDatabase = False
        Dim web As New Web
        web.Action = "Alerts"
        web.ExtraArgs = "&SubAction=Check"
        Assert.Equal("http://host/tabs8.8/start.php?UserName=anne&Password=pw&UserID=7&Action=Alerts&SubAction=Check", web.url)

        General.tabsTrainingDatabase = True
        web.ExtraArgs = "&SubAction=Check"
        ' The training flag appends "&Training=Yes" after the extra arguments.
        Assert.Equal("http://host/tabs8.8/start.php?UserName=anne&Password=pw&UserID=7&Action=Alerts&SubAction=Check&Training=Yes", web.url)
        General.tabsTrainingDatabase = False

        General.tabsUserName = "ann & co"
        General.tabsPassword = "a&b#c+d"
        web.ExtraArgs = ""
        ' The user name and password are form-encoded: a space becomes "+", and "&", "#" and "+"
        ' become %26, %23 and %2B.
        Assert.Equal("http://host/tabs8.8/start.php?UserName=ann+%26+co&Password=a%26b%23c%2Bd&UserID=7&Action=Alerts", web.url)
    End Sub

    <Fact>
    Public Sub FirstLineGivesResultAndRestGivesMessage()
        Using service As New FakeService
            Dim web As New Web
            web.Action = "Login"
            web.ExtraArgs = ""

            ' Reply maps the requested url to the response body; a first line of "OK" sets result
            ' to True, and the remaining lines become serverMessage.
            service.Reply = Function(url) "OK" & vbLf & "a|b" & vbLf & "c"
            web.ConnectToWebServer()
            Assert.True(web.result)
            Assert.Equal("a|b" & vbLf & "c", web.serverMessage)

            ' "Error" as the first line makes result False, and only the lines after it are kept.
            service.Reply = Function(url) "Error" & vbLf & "Invalid user name or password."
            web.ConnectToWebServer()
            Assert.False(web.result)
            Assert.Equal("Invalid user name or password.", web.serverMessage)

            ' Here the whole reply becomes the message, with its lines rejoined by vbCrLf.
            service.Reply = Function(url) "Fatal error" & vbLf & "at line 3"
            web.ConnectToWebServer()
            Assert.False(web.result)
            Assert.Equal("Fatal error" & vbCrLf & "at line 3", web.serverMessage)

            ' A trailing line feed after the last line is dropped from serverMessage.
            service.Reply = Function(url) "OK" & vbLf & "a|b" & vbLf
            web.ConnectToWebServer()
            Assert.Equal("a|b", web.serverMessage)
        End Using
    End Sub

End Class
