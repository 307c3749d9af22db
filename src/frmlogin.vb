Imports System.Drawing.Drawing2D
Imports System.Data.OleDb

''' <summary>
''' Startup form; closing it alone won't exit while other forms remain open.
''' </summary>
Public Class frmLogin
    Inherits System.Windows.Forms.Form

''' <summary>
''' Restores the saved user name and web server, then on login copies the entries into General's
''' shared fields, runs a Web "Login" action, and on success keeps the returned user ID and opens
''' frmMain.
''' </summary>
Friend WithEvents TabControl5 As System.Windows.Forms.TabControl

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtUserName.Text = My.Settings.UserName
        txtWebServer.Text = My.Settings.WebServer
    End Sub

    Private Sub cmdLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogin.Click
        General.tabsUserName = txtUserName.Text
        General.tabsPassword = txtPassword.Text
        General.tabsWebServer = txtWebServer.Text
        General.tabsTrainingDatabase = chkTraining.Checked

        Dim myWeb As New Web
        myWeb.Action = "Login"
        myWeb.ExtraArgs = ""
        myWeb.ConnectToWebServer()
        ' On failure the server message is shown and the form stays open, so nothing is saved.
        If myWeb.result = False Then
            MsgBox(myWeb.serverMessage, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' On success serverMessage carries the user ID rather than display text.
        General.tabsUserID = myWeb.serverMessage
        myWeb = Nothing

        ' Only the user name and server are remembered, never the password.
        My.Settings.UserName = txtUserName.Text
        My.Settings.WebServer = txtWebServer.Text

        frmMain.Show()
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub
End Class
