''' <summary>
''' The full timetable from the web service, sorted by a header click and saved as a spreadsheet.
''' </summary>
Public Class frmTimetableFull
    Private lvwColumnSorter As New ListViewColumnSorter

    ''' <summary>
    ''' Replaces the list with the service's rows, each "service|departs|arrives" with 24-hour
    ''' HH:mm times, shown in the mode that My.Settings.timetable24Hours sets.
    ''' </summary>
    Public Sub loadTimetable()
        Dim myWeb As New Web
        myWeb.Action = "Timetable"
        myWeb.ExtraArgs = ""
        myWeb.ConnectToWebServer()
        If myWeb.result = False Then
            MsgBox(myWeb.serverMessage, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim serverMessage As String = myWeb.serverMessage
        myWeb = Nothing

        Dim timeFormat As String = If(My.Settings.timetable24Hours, "HH:mm", "h:mm tt")
        Dim items() As String

        lvTimetable.Items.Clear()
        If serverMessage = "" Then Exit Sub
        For Each line As String In serverMessage.Split(vbLf)
            items = line.Split("|")
            lvTimetable.Items.Add(New ListViewItem({items(0),
                Date.ParseExact(items(1), "HH:mm", Globalization.CultureInfo.InvariantCulture).ToString(timeFormat),
                Date.ParseExact(items(2), "HH:mm", Globalization.CultureInfo.InvariantCulture).ToString(timeFormat)}))
        Next
    End Sub

    ''' <summary>
    ''' A new column sorts ascending, and the same column again flips the order.
    ''' </summary>
    Friend Sub lvTimetable_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvTimetable.ColumnClick
        If e.Column = lvwColumnSorter.SortColumn And lvwColumnSorter.Order = SortOrder.Ascending Then
            lvwColumnSorter.Order = SortOrder.Descending
        Else
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If
        lvTimetable.ListViewItemSorter = lvwColumnSorter
        lvTimetable.Sort()
    End Sub

    Private Sub mnuSaveSpreadsheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveSpreadsheet.Click
        Me.sd.FileName = ""
        If Me.sd.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        saveSpreadsheet(Me.sd.FileName)
    End Sub

    ''' <summary>
    ''' Writes the column titles in row 1 and each row of the list below, as shown, as text cells.
    ''' </summary>
    Friend Sub saveSpreadsheet(ByVal fileName As String)
        Dim xls As New Excel

        If Not xls.OpenSpreadsheet(fileName) Then
            MsgBox("The spreadsheet " & fileName & " could not be written.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        For col As Integer = 0 To lvTimetable.Columns.Count - 1
            xls.WriteValue(Excel.ValueTypes.xlsText, Excel.CellFont.xlsFont0, Excel.CellAlignment.xlsLeftAlign, Excel.CellHiddenLocked.xlsNormal, 1, col + 1, lvTimetable.Columns(col).Text)
        Next
        For row As Integer = 0 To lvTimetable.Items.Count - 1
            For col As Integer = 0 To lvTimetable.Columns.Count - 1
                xls.WriteValue(Excel.ValueTypes.xlsText, Excel.CellFont.xlsFont0, Excel.CellAlignment.xlsLeftAlign, Excel.CellHiddenLocked.xlsNormal, row + 2, col + 1, lvTimetable.Items(row).SubItems(col).Text)
            Next
        Next
        xls.CloseSpreadsheet()

        If My.Settings.openExcelFile Then
            Try
                Process.Start(fileName)
            Catch ex As Exception
                MsgBox("The spreadsheet was saved, but no program could be started to open it.", MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub
End Class
