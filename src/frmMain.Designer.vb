<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPreferences = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTimetable = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFullTimetable = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAccommodation = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.lnkAlert = New System.Windows.Forms.LinkLabel
        Me.lvAlerts = New System.Windows.Forms.ListView
        Me.colID = New System.Windows.Forms.ColumnHeader
        Me.colAlert = New System.Windows.Forms.ColumnHeader
        Me.colDate = New System.Windows.Forms.ColumnHeader
        Me.colTime = New System.Windows.Forms.ColumnHeader
        Me.tmrAlerts = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuTimetable})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(734, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPreferences})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "&File"
        '
        'mnuPreferences
        '
        Me.mnuPreferences.Name = "mnuPreferences"
        Me.mnuPreferences.Text = "&Preferences..."
        '
        'mnuTimetable
        '
        Me.mnuTimetable.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFullTimetable, Me.mnuAccommodation})
        Me.mnuTimetable.Name = "mnuTimetable"
        Me.mnuTimetable.Text = "&Timetable"
        '
        'mnuFullTimetable
        '
        Me.mnuFullTimetable.Name = "mnuFullTimetable"
        Me.mnuFullTimetable.Text = "&Full Timetable"
        '
        'mnuAccommodation
        '
        Me.mnuAccommodation.Name = "mnuAccommodation"
        Me.mnuAccommodation.Text = "&Accommodation..."
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 540)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(734, 22)
        Me.StatusStrip1.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        '
        'lnkAlert
        '
        Me.lnkAlert.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkAlert.Location = New System.Drawing.Point(12, 32)
        Me.lnkAlert.Name = "lnkAlert"
        Me.lnkAlert.Size = New System.Drawing.Size(710, 17)
        Me.lnkAlert.TabIndex = 1
        '
        'lvAlerts
        '
        Me.lvAlerts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvAlerts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colID, Me.colAlert, Me.colDate, Me.colTime})
        Me.lvAlerts.FullRowSelect = True
        Me.lvAlerts.HideSelection = False
        Me.lvAlerts.Location = New System.Drawing.Point(12, 52)
        Me.lvAlerts.MultiSelect = False
        Me.lvAlerts.Name = "lvAlerts"
        Me.lvAlerts.Size = New System.Drawing.Size(710, 482)
        Me.lvAlerts.TabIndex = 2
        Me.lvAlerts.UseCompatibleStateImageBehavior = False
        Me.lvAlerts.View = System.Windows.Forms.View.Details
        '
        'colID
        '
        Me.colID.Text = "ID"
        '
        'colAlert
        '
        Me.colAlert.Text = "Alert"
        Me.colAlert.Width = 260
        '
        'colDate
        '
        Me.colDate.Text = "Date"
        Me.colDate.Width = 100
        '
        'colTime
        '
        Me.colTime.Text = "Time"
        Me.colTime.Width = 80
        '
        'tmrAlerts
        '
        Me.tmrAlerts.Interval = 30000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(734, 562)
        Me.Controls.Add(Me.lvAlerts)
        Me.Controls.Add(Me.lnkAlert)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = "CalriRo"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPreferences As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTimetable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFullTimetable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAccommodation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lnkAlert As System.Windows.Forms.LinkLabel
    Friend WithEvents lvAlerts As System.Windows.Forms.ListView
    Friend WithEvents colID As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAlert As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents tmrAlerts As System.Windows.Forms.Timer
End Class
