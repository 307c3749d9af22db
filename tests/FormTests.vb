''' <summary>
''' Drives the forms against a FakeService and checks both the requests they send and what they
''' show. It covers login, the alert preferences, the accommodation picker, and the timetable in
''' both time modes with sorting and saving. My.Settings is shared by all tests, so tests that
''' change timetable24Hours set it back to True at the end. The timetable tests fix the culture to
''' en-US so that 12-hour times read as AM and PM.
''' </summary>
Public Class FormTests

    ''' <summary>
    ''' The rows are out of time order, 14:05 before 08:10, so sorting visibly changes them.
    ''' </summary>
    Private Const twoRows As String = "OK" & vbLf & "Airtrain 9|14:05|15:00" & vbLf & "Airtrain 10|08:10|09:05"

    Private Shared ReadOnly Settings As Global.CalriRo.My.MySettings = Global.CalriRo.My.MySettings.Default

    ''' <summary>
    ''' Gives the first three columns as "a|b|c" lines joined by LF, the same shape the service
    ''' sends, so expectations can be written as reply text.
    ''' </summary>
    Private Shared Function Rows(ByVal list As ListView) As String
        Dim lines As New List(Of String)
        For Each item As ListViewItem In list.Items
            lines.Add(item.Text & "|" & item.SubItems(1).Text & "|" & item.SubItems(2).Text)
        Next
        Return String.Join(vbLf, lines)
    End Function

    <Fact>
    Public Sub LoginWithGoodReplyFillsGeneralAndOpensMainWindow()
        Using service As New FakeService
            ' Only the login request gets "42". Every other request, such as the main window's
            ' first alert check, gets an empty OK.
            service.Reply = Function(url) If(url.Contains("Action=Login"), "OK" & vbLf & "42", "OK" & vbLf)
            Dim login As New frmLogin
            login.Show()
            login.txtUserName.Text = "anne"
            login.txtPassword.Text = "secret"
            login.txtWebServer.Text = General.tabsWebServer
            login.chkTraining.Checked = True
            login.cmdLogin.PerformClick()

            Assert.Equal("42", General.tabsUserID)
            Assert.Equal("anne", General.tabsUserName)
            Assert.Equal("secret", General.tabsPassword)
            ' Ticking chkTraining is what puts Training=Yes at the end of the login URL.
            Assert.EndsWith("&Action=Login&Training=Yes", service.Requests("Action=Login")(0))
            ' The login form does not hand back the main window, so the test finds it among the
            ' open forms.
            Dim main As Form = Application.OpenForms.Cast(Of Form).First(Function(f) TypeOf f Is frmMain)
            Assert.True(main.Visible)
            Assert.True(login.IsDisposed)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PreferencesLoadTicksAirtrainConnectWhenListHoldsClass5()
        Using service As New FakeService
            ' The list reply is one class number per line, and the box is ticked only when one of
            ' the lines is 5.
            service.Reply = Function(url) "OK" & vbLf & "3" & vbLf & "5"
            Dim options As New frmOptions
            options.Show()
            Assert.True(options.chkAlertNewAirtrainConnect.Checked)
            options.Close()

            service.Reply = Function(url) "OK" & vbLf & "3"
            options = New frmOptions
            options.Show()
            Assert.False(options.chkAlertNewAirtrainConnect.Checked)
            options.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PreferencesOkSendsAlert5OnlyWhenTicked()
        Using service As New FakeService
            For Each ticked As Boolean In {True, False}
                Dim options As New frmOptions
                options.Show()
                options.chkAlertNewAirtrainConnect.Checked = ticked
                options.cmdOK.PerformClick()
                Assert.True(options.IsDisposed)
            Next
            Dim saves As List(Of String) = service.Requests("SubAction=Save")
            ' The first save, made with the box ticked, ends with Alert5=true. The unticked save
            ' carries no Alert5 key at all.
            Assert.EndsWith("&SubAction=Save&Alert5=true", saves(0))
            Assert.EndsWith("&SubAction=Save", saves(1))
        End Using
    End Sub

    <Fact>
    Public Sub Changing24HourSettingReloadsOpenFullTimetable()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Using service As New FakeService
            service.Reply = Function(url) If(url.Contains("Action=Timetable"), twoRows, "OK" & vbLf)
            Settings.timetable24Hours = True
            ' This is the default instance, the one the main menu shows. The test calls
            ' loadTimetable only once, so the second Timetable request counted below can only come
            ' from frmOptions' OK.
            Dim timetable As frmTimetableFull = Global.CalriRo.My.MyProject.Forms.frmTimetableFull
            timetable.Show()
            timetable.loadTimetable()

            Dim options As New frmOptions
            options.Show()
            options.chkTimetable24Hour.Checked = False
            options.cmdOK.PerformClick()

            Assert.Equal(2, service.Requests("Action=Timetable").Count)
            Assert.Equal("2:05 PM", timetable.lvTimetable.Items(0).SubItems(1).Text)
            timetable.Close()
            Settings.timetable24Hours = True
        End Using
    End Sub

    <Fact>
    Public Sub AccommodationLoadFillsListAndOkReturnsChosenLocation()
        Using service As New FakeService
            ' Each line is name|location. The combo lists the names, and remoteName gets the
            ' location of the chosen line, here the second one.
            service.Reply = Function(url) "OK" & vbLf & "Q1 Resort|Surfers Paradise" & vbLf & "Palazzo Versace|Main Beach"
            Dim accommodation As New frmATCTimetablerAccommodation
            accommodation.Show()
            Assert.Equal({"Q1 Resort", "Palazzo Versace"}, accommodation.comAccommodation.Items.Cast(Of String))
            Assert.EndsWith("&Action=Contacts&ContactAction=AccomSuburbs", service.Urls(0))

            accommodation.comAccommodation.SelectedIndex = 1
            accommodation.cmdOK.PerformClick()
            Assert.Equal(DialogResult.OK, accommodation.DialogResult)
            Assert.Equal("Main Beach", accommodation.remoteName)

            service.Reply = Function(url) "OK" & vbLf
            accommodation = New frmATCTimetablerAccommodation
            accommodation.Show()
            ' A reply with nothing after the LF leaves the combo empty rather than adding one
            ' blank name.
            Assert.Empty(accommodation.comAccommodation.Items)
            accommodation.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TimetableShowsTimesIn24HourAnd12HourModes()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Using service As New FakeService
            service.Reply = Function(url) twoRows
            Dim timetable As New frmTimetableFull
            Settings.timetable24Hours = True
            timetable.loadTimetable()
            Assert.Equal("Airtrain 9|14:05|15:00" & vbLf & "Airtrain 10|08:10|09:05", Rows(timetable.lvTimetable))

            Settings.timetable24Hours = False
            timetable.loadTimetable()
            ' The "h" format drops the leading zero, so 08:10 becomes 8:10 AM.
            Assert.Equal("Airtrain 9|2:05 PM|3:00 PM" & vbLf & "Airtrain 10|8:10 AM|9:05 AM", Rows(timetable.lvTimetable))
            Settings.timetable24Hours = True
        End Using
    End Sub

    <Fact>
    Public Sub SortedTimetableSavesTitlesAndRowsInShownOrder()
        Using service As New FakeService
            service.Reply = Function(url) twoRows & vbLf & "Airtrain 11|11:25|12:20"
            Settings.timetable24Hours = True
            ' Turned off so saveSpreadsheet does not try to open the file with Process.Start.
            Settings.openExcelFile = False
            Dim timetable As New frmTimetableFull
            timetable.Show()
            timetable.loadTimetable()

            ' Column 1 holds departures. A first click sorts them ascending (08:10, 11:25, 14:05),
            ' and a second click on the same column reverses that order.
            timetable.lvTimetable_ColumnClick(timetable.lvTimetable, New ColumnClickEventArgs(1))
            Assert.Equal("Airtrain 10|08:10|09:05" & vbLf & "Airtrain 11|11:25|12:20" & vbLf & "Airtrain 9|14:05|15:00", Rows(timetable.lvTimetable))
            timetable.lvTimetable_ColumnClick(timetable.lvTimetable, New ColumnClickEventArgs(1))
            Assert.Equal("Airtrain 9|14:05|15:00" & vbLf & "Airtrain 11|11:25|12:20" & vbLf & "Airtrain 10|08:10|09:05", Rows(timetable.lvTimetable))
            ' Reloading keeps the descending order that the last click set.
            timetable.loadTimetable()
            Assert.Equal("Airtrain 9|14:05|15:00" & vbLf & "Airtrain 11|11:25|12:20" & vbLf & "Airtrain 10|08:10|09:05", Rows(timetable.lvTimetable))

            Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".xls")
            timetable.saveSpreadsheet(file)
            Dim cells As New List(Of String)
            Using reader As New IO.BinaryReader(IO.File.OpenRead(file))
                Do While reader.BaseStream.Position < reader.BaseStream.Length
                    Dim opcode As Short = reader.ReadInt16()
                    Dim record() As Byte = reader.ReadBytes(reader.ReadInt16())
                    ' Each record is read as a 2-byte opcode, a 2-byte length and a body. Only
                    ' opcode 4 records are kept, the kind ExcelTests shows for text cells. Row and
                    ' column come from body offsets 0 and 2, and the text's length from offset 7.
                    If opcode = 4 Then cells.Add(BitConverter.ToInt16(record, 0) & "," & BitConverter.ToInt16(record, 2) & "," & Text.Encoding.ASCII.GetString(record, 8, record(7)))
                Loop
            End Using
            ' saveSpreadsheet writes the titles at row 1, column 1, which the file stores as 0,0.
            ' The rows follow in the shown, descending order, not the order the service sent.
            Assert.Equal({"0,0,Service", "0,1,Departs", "0,2,Arrives", "1,0,Airtrain 9", "1,1,14:05", "1,2,15:00",
                          "2,0,Airtrain 11", "2,1,11:25", "2,2,12:20", "3,0,Airtrain 10", "3,1,08:10", "3,2,09:05"}, cells)
            timetable.Close()
            IO.File.Delete(file)
        End Using
    End Sub

End Class
