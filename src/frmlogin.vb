Imports System.Drawing.Drawing2D
Imports System.Data.OleDb

''' <summary>
''' Startup form; closing it alone won't exit while other forms remain open.
''' </summary>
Public Class frmLogin
    Inherits System.Windows.Forms.Form

Friend WithEvents TabControl5 As System.Windows.Forms.TabControl

    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub
End Class
