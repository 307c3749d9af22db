Imports System.Net
Imports System.Text
Public Class Web

    Private tabs_Action As String
    Private tabs_ExtraArgs As String
    Private tabs_Status As Boolean
    Private tabs_ServerMessage As String
    Private tabs_URL As String

    Public Property Action() As String
        Get
            Return tabs_Action
        End Get
        Set(ByVal newAction As String)
            ' Whichever of Action and ExtraArgs is set last decides the URL, because each setter
            ' rebuilds all of it. The user name and password are URL-encoded, but the action text
            ' goes in as given.
            tabs_Action = newAction
            tabs_URL = General.tabsWebServer & "/tabs8.8/start.php?UserName=" & WebUtility.UrlEncode(General.tabsUserName) & "&Password=" & WebUtility.UrlEncode(General.tabsPassword) & "&UserID=" & General.tabsUserID & "&Action=" & newAction

            ' ExtraArgs is appended unchanged, so it must already start with "&". An unset or
            ' empty value adds nothing.
            If tabs_ExtraArgs <> "" Then
                tabs_URL &= tabs_ExtraArgs
            End If
        End Set
    End Property

    Public Property ExtraArgs() As String
        Get
            Return tabs_ExtraArgs
        End Get
        Set(ByVal newArgs As String)
            ' This builds on the current Action, so set Action first. Setting ExtraArgs afterwards
            ' also adds the Training flag when the training database is selected.
            tabs_ExtraArgs = newArgs
            tabs_URL = General.tabsWebServer & "/tabs8.8/start.php?UserName=" & WebUtility.UrlEncode(General.tabsUserName) & "&Password=" & WebUtility.UrlEncode(General.tabsPassword) & "&UserID=" & General.tabsUserID & "&Action=" & tabs_Action & newArgs

            If General.tabsTrainingDatabase Then
                tabs_URL &= "&Training=Yes"
            End If
        End Set
    End Property

    ReadOnly Property result() As Boolean
        Get
            Return tabs_Status
        End Get
    End Property

    ReadOnly Property serverMessage() As String
        Get
            Return tabs_ServerMessage
        End Get
    End Property

    ReadOnly Property url() As String
        Get
            Return tabs_URL
        End Get
    End Property

    ''' <summary>
    ''' Sends a GET request to url and reads a reply whose first line is a status word and whose
    ''' remaining text is the message. result and serverMessage keep this outcome until the next
    ''' call.
    ''' </summary>
    Public Sub ConnectToWebServer()

        Dim myHttpWebRequest As HttpWebRequest = _
            DirectCast(HttpWebRequest.Create(url), HttpWebRequest)
        Dim myHttpWebResponse As HttpWebResponse
        Dim myResponseStream As System.IO.Stream
        Dim sResponseText As String
        Dim myStreamReader As System.IO.StreamReader
        Dim sResult As String

        Try
            myHttpWebResponse = DirectCast(myHttpWebRequest.GetResponse(), HttpWebResponse)
        Catch e As WebException
            tabs_Status = False
            tabs_ServerMessage = e.Message
            If e.Response IsNot Nothing Then e.Response.Close()
            Exit Sub
        End Try

        myResponseStream = myHttpWebResponse.GetResponseStream()
        myStreamReader = New System.IO.StreamReader(myResponseStream, System.Text.Encoding.ASCII)
        sResult = myStreamReader.ReadLine
        ' Trailing line feeds are trimmed, so "OK\nSaved\n" gives status "OK" and message "Saved".
        sResponseText = myStreamReader.ReadToEnd.TrimEnd(ControlChars.Lf)
        myHttpWebResponse.Close()
        myStreamReader = Nothing

        If sResult = "OK" Then
            tabs_Status = True
            tabs_ServerMessage = sResponseText
        ElseIf sResult = "Error" Then
            tabs_Status = False
            tabs_ServerMessage = sResponseText
        Else
            tabs_Status = False
            tabs_ServerMessage = sResult & vbCrLf & sResponseText
        End If

    End Sub

End Class
