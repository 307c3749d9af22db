<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimetableFull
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSaveSpreadsheet = New System.Windows.Forms.ToolStripMenuItem
        Me.lvTimetable = New System.Windows.Forms.ListView
        Me.colService = New System.Windows.Forms.ColumnHeader
        Me.colDeparts = New System.Windows.Forms.ColumnHeader
        Me.colArrives = New System.Windows.Forms.ColumnHeader
        Me.sd = New System.Windows.Forms.SaveFileDialog
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(484, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSaveSpreadsheet})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "&File"
        '
        'mnuSaveSpreadsheet
        '
        Me.mnuSaveSpreadsheet.Name = "mnuSaveSpreadsheet"
        Me.mnuSaveSpreadsheet.Text = "&Save as Spreadsheet..."
        '
        'lvTimetable
        '
        Me.lvTimetable.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colService, Me.colDeparts, Me.colArrives})
        Me.lvTimetable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvTimetable.FullRowSelect = True
        Me.lvTimetable.Location = New System.Drawing.Point(0, 24)
        Me.lvTimetable.Name = "lvTimetable"
        Me.lvTimetable.Size = New System.Drawing.Size(484, 338)
        Me.lvTimetable.TabIndex = 1
        Me.lvTimetable.UseCompatibleStateImageBehavior = False
        Me.lvTimetable.View = System.Windows.Forms.View.Details
        '
        'colService
        '
        Me.colService.Text = "Service"
        Me.colService.Width = 200
        '
        'colDeparts
        '
        Me.colDeparts.Text = "Departs"
        Me.colDeparts.Width = 100
        '
        'colArrives
        '
        Me.colArrives.Text = "Arrives"
        Me.colArrives.Width = 100
        '
        'sd
        '
        Me.sd.DefaultExt = "xls"
        Me.sd.Filter = "Spreadsheet (*.xls)|*.xls"
        '
        'frmTimetableFull
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 362)
        Me.Controls.Add(Me.lvTimetable)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmTimetableFull"
        Me.Text = "Full Timetable"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveSpreadsheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lvTimetable As System.Windows.Forms.ListView
    Friend WithEvents colService As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDeparts As System.Windows.Forms.ColumnHeader
    Friend WithEvents colArrives As System.Windows.Forms.ColumnHeader
    Friend WithEvents sd As System.Windows.Forms.SaveFileDialog
End Class
