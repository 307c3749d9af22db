''' <summary>
''' Lets the user pick an accommodation house from a list fetched from the web server, and returns
''' the second field stored for that house in remoteName. Load fills the combo items, the
''' autocomplete source and suburbNames in the same order, so one index addresses all three. OK
''' fixes the casing of the typed text, requires an exact match, then maps the text back to an index
''' into suburbNames.
''' </summary>
Public Class frmATCTimetablerAccommodation
    Private suburbNames() As String
    Public remoteName As String

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmATCTimetablerAccommodation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        comAccommodation.Items.Clear()

        Dim webServer = New Web

        webServer.Action = "Contacts"
        webServer.ExtraArgs = "&ContactAction=AccomSuburbs"
        webServer.ConnectToWebServer()

        ' On failure, or with no houses, the list stays empty and the dialog stays open.
        if webServer.result = false
            MsgBox(webServer.serverMessage, MsgBoxStyle.Exclamation)
            exit sub
        end if
        If webServer.serverMessage = "" Then Exit Sub

        Dim suburbs() as string
        Dim suburb() As String

        ' Each line of the reply is one entry in the form name|value, so a line such as "Alpha|X"
        ' lists Alpha and stores X at the same index in suburbNames.
        suburbs = webServer.serverMessage.Split(ControlChars.Lf)

        Dim i as integer = 0

        Dim acList As New AutoCompleteStringCollection()

        For i = 0 To suburbs.GetUpperBound(0)
            suburb = suburbs(i).Split("|")
            comAccommodation.Items.Add(suburb(0))
            acList.Add(suburb(0))
            ' ReDim Preserve grows the array by one on each pass, which keeps suburbNames aligned
            ' index for index with the combo items.
            ReDim Preserve suburbNames(i)
            suburbNames(i) = suburb(1)
        Next

        comAccommodation.AutoCompleteCustomSource = acList
        ' Preselects the first house, so OK succeeds without any typing.
        comAccommodation.SelectedIndex = 0

        acList = Nothing
    End Sub

    ''' <summary>
    ''' This matches the typed text to a list entry ignoring case and copies the entry's exact
    ''' casing, so the case-sensitive check in OK can match. OK runs it too, for text typed after
    ''' the combo got focus.
    ''' </summary>
    Private Sub comAccommodation_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles comAccommodation.Enter
        Dim findString As String = comAccommodation.Text.ToUpper
        Dim i As Integer

        If findString = "" Then
            Exit Sub
        End If

        For i = 0 To comAccommodation.AutoCompleteCustomSource.Count - 1
            If findString = comAccommodation.AutoCompleteCustomSource(i).ToUpper() Then
                comAccommodation.Text = comAccommodation.AutoCompleteCustomSource(i)
                Exit For
            End If
        Next
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim i As Integer
        Dim validSelection As Boolean = False

        comAccommodation_Enter(sender, e)
        i = 0

        For i = 0 To comAccommodation.AutoCompleteCustomSource.Count - 1
            If comAccommodation.Text = comAccommodation.AutoCompleteCustomSource(i) Then
                validSelection = True
                Exit For
            End If
        Next

        If Not validSelection = True Then
            MsgBox("A valid accommodation house has not been selected!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' FindStringExact ignores case and returns the first matching item, whose index is its
        ' position in suburbNames because both were filled in the same loop.
        i = comAccommodation.FindStringExact(comAccommodation.Text)

        remoteName = suburbNames(i)

        ' Cancel closes without setting DialogResult to OK and without setting remoteName.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
