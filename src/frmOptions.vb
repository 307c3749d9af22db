' Edits local preferences held in My.Settings and alert preferences held on a web server. On load,
' the controls are filled from the settings, and then an Alerts List request returns lines
' separated by line feeds with fields separated by pipes; the first field of a line picks which
' alert checkbox to tick. On OK, the settings are saved locally, and an open full timetable is
' reloaded if the 24-hour choice changed. The alert choices are then sent as a Save request before
' the form closes.
Imports System.Data.Odbc

Public Class frmOptions
    Dim myODBC As OdbcConnection

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkExcel.Checked = My.Settings.openExcelFile
        chkTimetable24Hour.Checked = My.Settings.timetable24Hours
        txtWavFile.Text = My.Settings.alertWAVFile
        If txtWavFile.Text <> "" Then cmdWAVPlay.Enabled = True


        'Process the clients alerts

        Dim myWeb As New Web
        myWeb.Action = "Alerts"
        myWeb.ExtraArgs = "&SubAction=List"
        myWeb.ConnectToWebServer()
        ' If the request fails, the message is shown and loading stops, so the alert checkbox
        ' keeps its designer default.
        If myWeb.result = False Then
            MsgBox(myWeb.serverMessage, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim serverMessage As String = myWeb.serverMessage
        myWeb = Nothing
        If serverMessage = "" Then Exit Sub
        Dim lines(), items() As String
        Dim k As Integer

        lines = serverMessage.Split(vbLf)

        For k = 0 To lines.GetUpperBound(0)
            items = lines(k).Split("|")
            ' Only the first field is checked: a reply of "5|a" followed by "3|b" ticks the
            ' Airtrain box and ignores code 3.
            Select Case items(0)
                Case "5" 'New Airtrain Connect Booking
                    chkAlertNewAirtrainConnect.Checked = True
            End Select
        Next

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The old value is read before it is overwritten, so a change can be detected below.
        Dim t24hours As Boolean = My.Settings.timetable24Hours

        'Save settings
        My.Settings.openExcelFile = chkExcel.Checked
        My.Settings.timetable24Hours = chkTimetable24Hour.Checked
        My.Settings.alertWAVFile = txtWavFile.Text

        If t24hours <> chkTimetable24Hour.Checked Then
            'reload the timetable
            For i As Integer = 0 To My.Application.OpenForms.Count - 1
                If TypeOf My.Application.OpenForms.Item(i) Is frmTimetableFull Then
                    My.Forms.frmTimetableFull.loadTimetable()
                End If
            Next
        End If


        'Send alert preferences to web server
        Dim myWeb As New Web
        myWeb.Action = "Alerts"
        Dim optionsString As String = "&SubAction=Save"
        If chkAlertNewAirtrainConnect.Checked = True Then
            ' Only ticked alerts are sent, so an unticked box sends just "&SubAction=Save".
            optionsString = optionsString & "&Alert5=true"
        End If
        myWeb.ExtraArgs = optionsString
        myWeb.ConnectToWebServer()
        ' On failure the form stays open, but the local settings are already saved.
        If myWeb.result = False Then
            MsgBox(myWeb.serverMessage, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        myWeb = Nothing

        Me.Close()
    End Sub

    Private Sub cmdBrowseWAV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseWAV.Click
        Me.od.DefaultExt = "*.wav"
        Me.od.CheckFileExists = True
        Me.od.FileName = ""
        Me.od.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        Me.od.Filter = "Sound File (*.wav)|*.wav"
        If Me.od.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Me.txtWavFile.Text = Me.od.FileName
        Me.cmdWAVPlay.Enabled = True
    End Sub

    Private Sub cmdWAVPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWAVPlay.Click
        Try
            ' Background mode returns at once, and any playback exception is caught and ignored.
            My.Computer.Audio.Play(Me.txtWavFile.Text, AudioPlayMode.Background)
        Catch ex As Exception

        End Try
    End Sub
End Class
