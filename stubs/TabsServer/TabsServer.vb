' Stand-in for the office's web service, written from the program's calls (Web.vb and its
' callers) and ../shared/protocol.md. It answers GET /tabs8.8/start.php on
' http://127.0.0.1:PORT/ (PORT from the first argument, 8088 when none) from the plain text files
' in data/ (the live database) and data/training/ (the training database), one record a line with
' "|" between fields. Holds, acknowledgements and each user's alert list are kept while it runs.

Imports System.IO
Imports System.Net

Module TabsServer

    ''' <summary>
    ''' What the server keeps for one database while it runs.
    ''' </summary>
    Private Class Database
        Public Folder As String
        Public Holds As New Dictionary(Of String, String)          ' alert ID -> user name
        Public Acknowledged As New HashSet(Of String)
        Public AlertLists As New Dictionary(Of String, List(Of String)) ' user name -> classes

        Public Function Records(ByVal file As String) As List(Of String())
            Records = New List(Of String())
            For Each line As String In System.IO.File.ReadAllLines(Path.Combine(Folder, file))
                If line.Trim() <> "" Then Records.Add(line.Split("|"c))
            Next
        End Function
    End Class

    Private live As New Database
    Private training As New Database

    Sub Main(ByVal args() As String)
        Dim port As String = If(args.Length > 0, args(0), "8088")
        live.Folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "data")
        training.Folder = Path.Combine(live.Folder, "training")

        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("TabsServer listening on http://127.0.0.1:" & port & "/")

        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim reply As String
            Try
                If context.Request.Url.AbsolutePath = "/tabs8.8/start.php" Then
                    reply = Answer(context.Request.QueryString)
                Else
                    context.Response.StatusCode = 404
                    reply = "Not found"
                End If
            Catch ex As Exception
                reply = "Error" & vbLf & ex.Message
            End Try
            Dim body() As Byte = System.Text.Encoding.ASCII.GetBytes(reply)
            context.Response.ContentType = "text/plain"
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        Loop
    End Sub

    ''' <summary>
    ''' The whole reply body: "OK" or "Error", a bare LF, then the data or message with no trailing
    ''' LF.
    ''' </summary>
    Private Function Answer(ByVal query As Specialized.NameValueCollection) As String
        Dim db As Database = If(query("Training") = "Yes", training, live)
        Dim userName As String = query("UserName")
        Dim user As String() = db.Records("users.txt").Find(Function(u) u(0) = userName And u(1) = query("Password"))
        If user Is Nothing Then Return "Error" & vbLf & "Invalid user name or password."

        Select Case query("Action")
            Case "Login"
                Return Ok(user(2))
            Case "Alerts"
                Return AnswerAlerts(db, userName, query)
            Case "Contacts"
                If query("ContactAction") <> "AccomSuburbs" Then Return "Error" & vbLf & "Unknown contact action: " & query("ContactAction")
                Return Ok(Lines(db.Records("accommodation.txt")))
            Case "Timetable"
                Return Ok(Lines(db.Records("timetable.txt")))
            Case Else
                Return "Error" & vbLf & "Unknown action: " & query("Action")
        End Select
    End Function

    Private Function AnswerAlerts(ByVal db As Database, ByVal userName As String, ByVal query As Specialized.NameValueCollection) As String
        If Not db.AlertLists.ContainsKey(userName) Then db.AlertLists(userName) = New List(Of String)
        Dim alertList As List(Of String) = db.AlertLists(userName)
        Dim alerts As List(Of String()) = db.Records("alerts.txt")

        Select Case query("SubAction")
            Case "Check"
                Dim outstanding As New List(Of String())
                For Each alert As String() In alerts
                    If Not db.Acknowledged.Contains(alert(0)) And (alert(1) <> "5" Or alertList.Contains("5")) Then
                        outstanding.Add(New String() {alert(0), alert(1), alert(2), alert(3)})
                    End If
                Next
                Return Ok(Lines(outstanding))
            Case "List"
                Return Ok(String.Join(vbLf, alertList))
            Case "Save"
                alertList.Clear()
                For Each key As String In query.AllKeys
                    If key.StartsWith("Alert") And query(key) = "true" Then alertList.Add(key.Substring(5))
                Next
                Return Ok("")
        End Select

        Dim id As String = query("AlertID")
        Dim found As String() = alerts.Find(Function(a) a(0) = id)
        If found Is Nothing Then Return "Error" & vbLf & "Unknown alert ID: " & id

        Select Case query("SubAction")
            Case "Lock"
                If db.Acknowledged.Contains(id) Then Return Ok("false")
                If db.Holds.ContainsKey(id) AndAlso db.Holds(id) <> userName Then Return Ok("false")
                db.Holds(id) = userName
                Return Ok("true")
            Case "Unlock"
                If db.Holds.ContainsKey(id) AndAlso db.Holds(id) = userName Then db.Holds.Remove(id)
                Return Ok("")
            Case "Acknowledge"
                db.Acknowledged.Add(id)
                db.Holds.Remove(id)
                Return Ok("")
            Case "RemoteID"
                Return Ok(found(4))
            Case Else
                Return "Error" & vbLf & "Unknown alert action: " & query("SubAction")
        End Select
    End Function

    Private Function Ok(ByVal data As String) As String
        Return "OK" & vbLf & data
    End Function

    Private Function Lines(ByVal records As List(Of String())) As String
        Return String.Join(vbLf, records.ConvertAll(Function(r) String.Join("|", r)))
    End Function

End Module
