''' <summary>
''' Tests Alerts against a FakeService whose replies are "OK", a bare LF, then one
''' id|class|date|time line per alert. They check which checks count as an update, and that alerts
''' missing from a later reply are kept while an empty reply clears everything. They also check
''' which message each check leaves, how DeleteAlert and out-of-range indexes behave, and that
''' LockAlert accepts only the body "true". One test goes through frmMain, whose Load performs the
''' first check.
''' </summary>
Public Class AlertsTests

    ''' <summary>
    ''' This message is expected whenever one check brings in two or more new alerts, and a later
    ''' check that adds nothing leaves it unchanged.
    ''' </summary>
    Private Const generalMessage As String = "There are new TABS alerts that require your attention. Click here for details"

    Private Shared Function Ids(ByVal alerts As Alerts) As Integer()
        ' Walks the list by index with Count and GetAlertID, the same way frmMain.fillAlerts does.
        Return Enumerable.Range(0, alerts.Count).Select(Function(i) alerts.GetAlertID(i)).ToArray()
    End Function

    ''' <summary>
    ''' An Alerts filled by one check that answers these id|class|date|time lines.
    ''' </summary>
    Private Shared Function Checked(ByVal service As FakeService, ByVal ParamArray lines() As String) As Alerts
        ' Reply is set before the first CheckForUpdates, so the new Alerts starts from exactly
        ' these lines.
        service.Reply = Function(url) "OK" & vbLf & String.Join(vbLf, lines)
        Dim alerts As New Alerts
        alerts.CheckForUpdates()
        Return alerts
    End Function

    <Fact>
    Public Sub CheckWithTwoNewAlertsFillsMainWindow()
        Using service As New FakeService
            service.Reply = Function(url) "OK" & vbLf & "11|1|14/12/2026|09:15" & vbLf & "12|9|14/12/2026|10:40"
            Dim main As New frmMain
            main.Show()
            Assert.Equal(2, main.lvAlerts.Items.Count)
            Assert.Equal({"11", "MYOB Invoice", "14/12/2026", "09:15"}, main.lvAlerts.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
            Assert.Equal("Cancelled Train Departure", main.lvAlerts.Items(1).SubItems(1).Text)
            Assert.Equal(generalMessage, main.lnkAlert.Text)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SingleNewAlertGetsItsClassMessage()
        Using service As New FakeService
            Dim alerts As Alerts = Checked(service, "11|5|14/12/2026|09:15")
            Assert.Equal("An Airtrain Connect or FunPass service has been confirmed. Click here for details", alerts.AlertMessage)
            Assert.EndsWith("&Action=Alerts&SubAction=Check", service.Urls(0))
        End Using
    End Sub

    <Fact>
    Public Sub HeldAlertIsNotAddedAgainAndMissingAlertsStay()
        Using service As New FakeService
            Dim alerts As Alerts = Checked(service, "11|1|d|t", "12|2|d|t")
            service.Reply = Function(url) "OK" & vbLf & "12|2|d|t"
            ' Alert 11 is gone from the reply yet stays in the list, and the call returns False
            ' because no unseen ID arrived.
            Assert.False(alerts.CheckForUpdates())
            Assert.Equal({11, 12}, Ids(alerts))
            Assert.Equal(generalMessage, alerts.AlertMessage)

            service.Reply = Function(url) "OK" & vbLf & "12|2|d|t" & vbLf & "13|8|d2|t2"
            ' Only 13 is new, so the message switches to that alert's class text.
            Assert.True(alerts.CheckForUpdates())
            Assert.Equal({11, 12, 13}, Ids(alerts))
            Assert.Equal("A train departure has been delayed. Click here for details", alerts.AlertMessage)
        End Using
    End Sub

    <Fact>
    Public Sub EmptyReplyClearsListCountAndMessage()
        Using service As New FakeService
            Dim alerts As Alerts = Checked(service, "11|1|d|t")
            ' Nothing follows the LF, so this is an empty list. Unlike a reply that merely omits
            ' IDs, it clears the count and the message.
            service.Reply = Function(url) "OK" & vbLf
            Assert.False(alerts.CheckForUpdates())
            Assert.Equal(0, alerts.Count)
            Assert.Equal("", alerts.AlertMessage)
            Assert.Equal(-1, alerts.GetAlertID(0))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteAlertKeepsTheOthersInOrder()
        Using service As New FakeService
            Dim alerts As Alerts = Checked(service, "5|1|d|t", "7|2|d|t", "9|3|d|t")
            ' No alert has ID 8, so nothing is removed.
            alerts.DeleteAlert(8)
            Assert.Equal({5, 7, 9}, Ids(alerts))
            alerts.DeleteAlert(7)
            Assert.Equal({5, 9}, Ids(alerts))
            Assert.Equal("Website Reservation", alerts.getAlertName(9))
            ' After the delete, index 2 is past the end and gives -1.
            Assert.Equal(-1, alerts.GetAlertID(2))

            alerts = Checked(service, "5|1|d|t")
            alerts.DeleteAlert(5)
            Assert.Equal(0, alerts.Count)
        End Using
    End Sub

    <Fact>
    Public Sub LockAlertIsTrueOnlyForTheReplyTrue()
        Using service As New FakeService
            Dim alerts As New Alerts
            service.Reply = Function(url) "OK" & vbLf & "true"
            Assert.True(alerts.LockAlert(5))
            Assert.EndsWith("&Action=Alerts&SubAction=Lock&AlertID=5", service.Urls(0))
            service.Reply = Function(url) "OK" & vbLf & "false"
            Assert.False(alerts.LockAlert(5))
        End Using
    End Sub

End Class
