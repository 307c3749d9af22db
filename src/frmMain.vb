''' <summary>
''' The main window: the menu, and the web service's alerts, checked on opening and every 30
''' seconds.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' Holds the alerts between timer ticks. fillAlerts redraws lvAlerts from it, and the handlers
    ''' below act on it by ID.
    ''' </summary>
    Private myAlerts As New Alerts

    ''' <summary>
    ''' The first check runs before the timer is enabled, so the list is filled as the window opens
    ''' rather than after the first tick.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        checkAlerts()
        tmrAlerts.Enabled = True
    End Sub

    Private Sub tmrAlerts_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAlerts.Tick
        checkAlerts()
    End Sub

    Private Sub checkAlerts()
        ' The sound plays only when CheckForUpdates reports something new. With nothing new, the
        ' list is redrawn only when it is empty, so a reply that clears every alert still empties
        ' the view.
        If myAlerts.CheckForUpdates() Then
            fillAlerts()
            If My.Settings.alertWAVFile <> "" Then
                ' A missing or unplayable WAV file is ignored, so it cannot stop the check.
                Try
                    My.Computer.Audio.Play(My.Settings.alertWAVFile, AudioPlayMode.Background)
                Catch ex As Exception

                End Try
            End If
        ElseIf myAlerts.Count = 0 Then
            fillAlerts()
        End If
    End Sub

    Private Sub fillAlerts()
        Dim id As Integer
        lvAlerts.Items.Clear()
        For i As Integer = 0 To myAlerts.Count - 1
            id = myAlerts.GetAlertID(i)
            ' The ID goes in as the item text, which lvAlerts_DoubleClick parses back with CInt.
            With lvAlerts.Items.Add(id.ToString())
                .SubItems.Add(myAlerts.getAlertName(id))
                .SubItems.Add(myAlerts.GetAlertDate(id))
                .SubItems.Add(myAlerts.GetAlertTime(id))
            End With
        Next
        If myAlerts.Count = 0 Then lnkAlert.Text = "" Else lnkAlert.Text = myAlerts.AlertMessage
    End Sub

    Private Sub lnkAlert_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAlert.LinkClicked
        If lvAlerts.Items.Count = 0 Then Exit Sub
        ' The last row is the most recently added alert, because new IDs are appended after the
        ' ones already kept.
        With lvAlerts.Items(lvAlerts.Items.Count - 1)
            .Selected = True
            .EnsureVisible()
        End With
        lvAlerts.Focus()
    End Sub

    Private Sub lvAlerts_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvAlerts.DoubleClick
        If lvAlerts.SelectedItems.Count = 0 Then Exit Sub
        Dim id As Integer = CInt(lvAlerts.SelectedItems(0).Text)

        ' A refused lock drops the alert locally, and answering No releases the lock. In all three
        ' cases fillAlerts then redraws the list.
        If Not myAlerts.LockAlert(id) Then
            MsgBox("Another user is handling this alert.", MsgBoxStyle.Information)
            myAlerts.DeleteAlert(id)
        ElseIf MsgBox(myAlerts.getAlertName(id) & ": " & myAlerts.GetRemoteID(id) & vbCrLf & vbCrLf & "Has this alert been done?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            myAlerts.AcknowledgeAlert(id)
        Else
            myAlerts.UnlockAlert(id)
        End If
        fillAlerts()
    End Sub

    Private Sub mnuPreferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreferences.Click
        Using options As New frmOptions
            options.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuFullTimetable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFullTimetable.Click
        frmTimetableFull.Show()
        frmTimetableFull.loadTimetable()
    End Sub

    Private Sub mnuAccommodation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAccommodation.Click
        Using accommodation As New frmATCTimetablerAccommodation
            If accommodation.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                lblStatus.Text = accommodation.remoteName
            End If
        End Using
    End Sub
End Class
