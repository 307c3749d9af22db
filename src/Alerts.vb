''' <summary>
''' Keeps a local list of alerts fetched from a server, and sends lock, unlock, acknowledge and
''' remote-ID requests for single alerts through a Web object whose Action is "Alerts" and whose
''' ExtraArgs pick the sub-action. CheckForUpdates fills the list and builds the one-line summary in
''' AlertMessage. The lookup functions then read that list by alert ID, while GetAlertID reads it by
''' position so callers can walk indexes 0 to Count - 1. myCount and myAlerts change together: each
''' add or removal resizes the array and adjusts the count in the same step. Failed server calls are
''' shown to the user in a message box rather than thrown.
''' </summary>
Public Class Alerts

    ''' <summary>
    ''' Number of filled entries; every loop runs 0 to myCount - 1, so it must match the array
    ''' length, and it is zero whenever myAlerts is Nothing.
    ''' </summary>
    Private myCount As Integer
    ''' <summary>
    ''' Stays Nothing until the first alert is added, and is set back to Nothing when the list
    ''' empties.
    ''' </summary>
    Private myAlerts() As alertType
    ''' <summary>
    ''' Summary from the last check that added something; a check that finds only known IDs leaves
    ''' it unchanged.
    ''' </summary>
    Private myAlertMessage As String

    ''' <summary>
    ''' One parsed server line: the ID, a class code where 1 to 11 have names and messages, and the
    ''' date and time kept as the strings received.
    ''' </summary>
    Private Structure alertType

        Dim alertID As Integer
        Dim alertClass As Integer
        Dim alertDate As String
        Dim alertTime As String

    End Structure

    ''' <summary>
    ''' Returns True only when at least one line carries an ID not already held. The reply is lines
    ''' split on line feeds, each "id|class|date|time"; for example "12|3|d|t" appends ID 12 with
    ''' class 3.
    ''' </summary>
    Public Function CheckForUpdates() As Boolean

        Dim itemLoop As Integer, newArray() As String, linesArray() As String, newAlerts As Integer, webCall As New Web
        CheckForUpdates = False

        webCall.Action = "Alerts"
        webCall.ExtraArgs = "&SubAction=Check"
        webCall.ConnectToWebServer()

        ' On failure the list and message are left as they were, and False is returned.
        If webCall.result = False Then

            MsgBox(webCall.serverMessage, MsgBoxStyle.Critical)
            webCall = Nothing
            Exit Function

        Else

            Dim newString As String = webCall.serverMessage
            webCall = Nothing

            ' An empty reply clears the list, the count and the message, and returns False.
            If newString = "" Then

                myAlerts = Nothing
                myAlertMessage = ""
                myCount = 0
                Exit Function

            End If

            linesArray = newString.Split(vbLf)
            newAlerts = 0

            For itemLoop = 0 To linesArray.GetUpperBound(0)

                newArray = linesArray(itemLoop).Split("|")

                ' Known IDs are skipped, so repeated checks only append and never reorder existing
                ' entries.
                If Not alertExists(newArray(0)) Then

                    CheckForUpdates = True
                    ' Grows the array by one so that index myCount is the new slot.
                    ReDim Preserve myAlerts(0 To myCount)
                    myAlerts(myCount).alertID = CInt(newArray(0))
                    myAlerts(myCount).alertClass = CInt(newArray(1))
                    myAlerts(myCount).alertDate = newArray(2)
                    myAlerts(myCount).alertTime = newArray(3)
                    myCount += 1
                    newAlerts += 1

                    ' newAlerts counts only this call's additions. One new alert gets a
                    ' class-specific message, and a second one replaces it with the generic text;
                    ' for example, classes 3 then 8 in one reply end with the generic text.
                    If newAlerts > 1 Then

                        myAlertMessage = "There are new TABS alerts that require your attention. Click here for details"

                    Else

                        Select Case newArray(1)

                            Case "1"

                                myAlertMessage = "A new invoice needs to be inserted into MYOB."

                            Case "2"

                                myAlertMessage = "Ticket Books need to be entered into the OC machine."

                            Case "3"

                                myAlertMessage = "A reservation has been received from the web site."

                            Case "4"

                                myAlertMessage = "A Con-X-ion confirmation has not been received."

                            Case "5"

                                myAlertMessage = "An Airtrain Connect or FunPass service has been confirmed."

                            Case "6"

                                myAlertMessage = "The time for various Ticket Book customers to make purchases has elapsed."

                            Case "7"

                                myAlertMessage = "The time for various Travel Agents to make reservations has elapsed."

                            Case "8"

                                myAlertMessage = "A train departure has been delayed."

                            Case "9"

                                myAlertMessage = "A train departure has been cancelled."

                            Case "10"

                                myAlertMessage = "MYOB end of month processing is ready."

                            Case "11"

                                myAlertMessage = "An unannouced voucher has been received."

                        End Select

                        ' Each single-alert message gets the same trailing prompt.
                        myAlertMessage = myAlertMessage & " Click here for details"

                    End If

                End If

            Next

        End If

    End Function

    ''' <summary>
    ''' Linear search over the filled entries; the ID arrives as the text field of a server line and
    ''' is converted with CInt before comparing.
    ''' </summary>
    Private Function alertExists(ByVal alertID As String) As Boolean

        Dim alertLoop As Integer, id As Integer
        alertExists = False
        id = CInt(alertID)

        For alertLoop = 0 To myCount - 1

            If myAlerts(alertLoop).alertID = id Then

                alertExists = True
                Exit For

            End If

        Next

    End Function

    Public ReadOnly Property AlertMessage() As String

        Get

            AlertMessage = myAlertMessage

        End Get

    End Property

    Public ReadOnly Property Count() As Integer

        Get

            Count = myCount

        End Get

    End Property

    ''' <summary>
    ''' True only when the call succeeds and the reply is exactly "true"; any other reply gives
    ''' False with no message shown.
    ''' </summary>
    Public Function LockAlert(ByVal alertID As Integer) As Boolean

        Dim webCall As New Web

        webCall.Action = "Alerts"
        webCall.ExtraArgs = "&SubAction=Lock&AlertID=" & alertID.ToString()
        webCall.ConnectToWebServer()

        If webCall.result = False Then

            LockAlert = False
            MsgBox(webCall.serverMessage, MsgBoxStyle.Exclamation)
            webCall = Nothing

        Else

            If webCall.serverMessage = "true" Then

                LockAlert = True

            Else

                LockAlert = False

            End If

            webCall = Nothing

        End If

    End Function

    ''' <summary>
    ''' A failure is only reported to the user; nothing changes locally.
    ''' </summary>
    Public Sub UnlockAlert(ByVal alertID As Integer)

        Dim webCall As New Web

        webCall.Action = "Alerts"
        webCall.ExtraArgs = "&SubAction=Unlock&AlertID=" & alertID.ToString()
        webCall.ConnectToWebServer()

        If webCall.result = False Then

            MsgBox(webCall.serverMessage, MsgBoxStyle.Exclamation)

        End If

        webCall = Nothing

    End Sub

    ''' <summary>
    ''' Removes the first entry with the given ID and keeps the order of the rest; an unknown ID
    ''' leaves the list unchanged.
    ''' </summary>
    Public Sub DeleteAlert(ByVal alertID As Integer)

        Dim alertLoop As Integer, shifting As Boolean

        If myCount = 0 Then Exit Sub

        ' A single entry is handled on its own so that the array returns to Nothing, the same
        ' empty state CheckForUpdates sets.
        If myCount = 1 Then

            If myAlerts(0).alertID = alertID Then

                myAlerts = Nothing
                myCount = 0

            End If

            Exit Sub

        End If

        shifting = False

        ' From the match onward, each slot takes its successor. For example, with IDs 5, 7, 9,
        ' deleting 7 copies 9 into slot 1, skips the last slot, and then trims the list to 5, 9.
        For alertLoop = 0 To myCount - 1

            If myAlerts(alertLoop).alertID = alertID Then

                shifting = True

            End If

            If shifting And alertLoop <> myCount - 1 Then

                myAlerts(alertLoop) = myAlerts(alertLoop + 1)

            End If

        Next

        If shifting Then

            ReDim Preserve myAlerts(0 To myCount - 2)
            myCount = myCount - 1

        End If

    End Sub

    ''' <summary>
    ''' Position lookup for walking the list; returns -1 when the index is past the last entry.
    ''' </summary>
    Public Function GetAlertID(ByVal index As Integer) As Integer

        GetAlertID = -1

        If index <= myCount - 1 Then

            GetAlertID = myAlerts(index).alertID

        End If

    End Function

    ''' <summary>
    ''' Returns -1 for an unknown ID, whereas the date and time lookups below return an empty
    ''' string.
    ''' </summary>
    Public Function GetAlertClass(ByVal alertID As Integer) As Integer

        Dim alertLoop As Integer
        GetAlertClass = -1

        For alertLoop = 0 To myCount - 1

            If myAlerts(alertLoop).alertID = alertID Then

                GetAlertClass = myAlerts(alertLoop).alertClass
                Exit For

            End If

        Next

    End Function

    ''' <summary>
    ''' Display name for the stored class code; returns an empty string for an unknown ID or for a
    ''' code outside 1 to 11.
    ''' </summary>
    Public Function getAlertName(ByVal alertID As Integer) As String

        Dim alertLoop As Integer
        getAlertName = ""

        For alertLoop = 0 To myCount - 1

            If myAlerts(alertLoop).alertID = alertID Then

                Select Case myAlerts(alertLoop).alertClass

                    Case 1
                        getAlertName = "MYOB Invoice"
                    Case 2
                        getAlertName = "OC Ticket Entry"
                    Case 3
                        getAlertName = "Website Reservation"
                    Case 4
                        getAlertName = "No Con-X-ion Confirmation"
                    Case 5
                        getAlertName = "Airtrain Connect Confirmation"
                    Case 6
                        getAlertName = "Ticket Book Inactivity"
                    Case 7
                        getAlertName = "Reservation Inactivity"
                    Case 8
                        getAlertName = "Delayed Train Departure"
                    Case 9
                        getAlertName = "Cancelled Train Departure"
                    Case 10
                        getAlertName = "MYOB End-of-Month"
                    Case 11
                        getAlertName = "Unannounced Voucher"

                End Select

                Exit For

            End If

        Next

    End Function

    Public Function GetAlertDate(ByVal alertID As Integer) As String

        Dim alertLoop As Integer
        GetAlertDate = ""

        For alertLoop = 0 To myCount - 1

            If myAlerts(alertLoop).alertID = alertID Then

                GetAlertDate = myAlerts(alertLoop).alertDate
                Exit For

            End If

        Next

    End Function

    Public Function GetAlertTime(ByVal alertID As Integer) As String

        Dim alertLoop As Integer
        GetAlertTime = ""

        For alertLoop = 0 To myCount - 1

            If myAlerts(alertLoop).alertID = alertID Then

                GetAlertTime = myAlerts(alertLoop).alertTime
                Exit For

            End If

        Next

    End Function

    ''' <summary>
    ''' The local entry is deleted even when the server call fails, so the alert disappears locally
    ''' either way.
    ''' </summary>
    Public Sub AcknowledgeAlert(ByVal alertID As Integer)

        Dim webCall As New Web

        webCall.Action = "Alerts"
        webCall.ExtraArgs = "&SubAction=Acknowledge&AlertID=" & alertID.ToString()
        webCall.ConnectToWebServer()

        If webCall.result = False Then

            MsgBox(webCall.serverMessage, MsgBoxStyle.Exclamation)

        End If

        webCall = Nothing
        DeleteAlert(alertID)

    End Sub

    ''' <summary>
    ''' Returns the server's reply text for the alert, or an empty string when the call fails.
    ''' </summary>
    Public Function GetRemoteID(ByVal alertID As Integer) As String

        Dim webCall As New Web
        GetRemoteID = ""

        webCall.Action = "Alerts"
        webCall.ExtraArgs = "&SubAction=RemoteID&AlertID=" & alertID.ToString()
        webCall.ConnectToWebServer()

        If webCall.result = False Then

            MsgBox(webCall.serverMessage, MsgBoxStyle.Exclamation)

        Else

            GetRemoteID = webCall.serverMessage
            webCall = Nothing

        End If

    End Function

End Class
