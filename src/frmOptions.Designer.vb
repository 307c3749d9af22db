<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.od = New System.Windows.Forms.OpenFileDialog
        Me.chkTimetable24Hour = New System.Windows.Forms.CheckBox
        Me.chkExcel = New System.Windows.Forms.CheckBox
        Me.cmdWAVPlay = New System.Windows.Forms.Button
        Me.cmdBrowseWAV = New System.Windows.Forms.Button
        Me.txtWavFile = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkAlertNewAirtrainConnect = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(374, 200)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 23)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(288, 200)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 23)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'od
        '
        Me.od.FileName = "OpenFileDialog1"
        '
        'chkTimetable24Hour
        '
        Me.chkTimetable24Hour.AutoSize = True
        Me.chkTimetable24Hour.Checked = True
        Me.chkTimetable24Hour.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTimetable24Hour.Location = New System.Drawing.Point(20, 50)
        Me.chkTimetable24Hour.Name = "chkTimetable24Hour"
        Me.chkTimetable24Hour.Size = New System.Drawing.Size(209, 17)
        Me.chkTimetable24Hour.TabIndex = 1
        Me.chkTimetable24Hour.Text = "Display the Timetable in 24-hour mode"
        Me.chkTimetable24Hour.UseVisualStyleBackColor = True
        '
        'chkExcel
        '
        Me.chkExcel.AutoSize = True
        Me.chkExcel.Checked = True
        Me.chkExcel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExcel.Location = New System.Drawing.Point(20, 27)
        Me.chkExcel.Name = "chkExcel"
        Me.chkExcel.Size = New System.Drawing.Size(277, 17)
        Me.chkExcel.TabIndex = 0
        Me.chkExcel.Text = "Automatically start Excel after saving a spreadsheet"
        Me.chkExcel.UseVisualStyleBackColor = True
        '
        'cmdWAVPlay
        '
        Me.cmdWAVPlay.Enabled = False
        Me.cmdWAVPlay.Image = CType(resources.GetObject("cmdWAVPlay.Image"), System.Drawing.Image)
        Me.cmdWAVPlay.Location = New System.Drawing.Point(397, 48)
        Me.cmdWAVPlay.Name = "cmdWAVPlay"
        Me.cmdWAVPlay.Size = New System.Drawing.Size(25, 23)
        Me.cmdWAVPlay.TabIndex = 22
        Me.cmdWAVPlay.TabStop = False
        Me.cmdWAVPlay.UseVisualStyleBackColor = True
        '
        'cmdBrowseWAV
        '
        Me.cmdBrowseWAV.Image = CType(resources.GetObject("cmdBrowseWAV.Image"), System.Drawing.Image)
        Me.cmdBrowseWAV.Location = New System.Drawing.Point(370, 48)
        Me.cmdBrowseWAV.Name = "cmdBrowseWAV"
        Me.cmdBrowseWAV.Size = New System.Drawing.Size(25, 23)
        Me.cmdBrowseWAV.TabIndex = 21
        Me.cmdBrowseWAV.TabStop = False
        Me.cmdBrowseWAV.UseVisualStyleBackColor = True
        '
        'txtWavFile
        '
        Me.txtWavFile.Enabled = False
        Me.txtWavFile.Location = New System.Drawing.Point(164, 49)
        Me.txtWavFile.Name = "txtWavFile"
        Me.txtWavFile.Size = New System.Drawing.Size(203, 21)
        Me.txtWavFile.TabIndex = 19
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(143, 13)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Alert Notification Sound File:"
        '
        'chkAlertNewAirtrainConnect
        '
        Me.chkAlertNewAirtrainConnect.AutoSize = True
        Me.chkAlertNewAirtrainConnect.Location = New System.Drawing.Point(20, 26)
        Me.chkAlertNewAirtrainConnect.Name = "chkAlertNewAirtrainConnect"
        Me.chkAlertNewAirtrainConnect.Size = New System.Drawing.Size(168, 17)
        Me.chkAlertNewAirtrainConnect.TabIndex = 4
        Me.chkAlertNewAirtrainConnect.Text = "Airtrain Connect Confirmation"
        Me.chkAlertNewAirtrainConnect.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkExcel)
        Me.GroupBox1.Controls.Add(Me.chkTimetable24Hour)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(442, 84)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Settings"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkAlertNewAirtrainConnect)
        Me.GroupBox2.Controls.Add(Me.txtWavFile)
        Me.GroupBox2.Controls.Add(Me.cmdWAVPlay)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.cmdBrowseWAV)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 102)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(442, 92)
        Me.GroupBox2.TabIndex = 24
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Alerts"
        '
        'frmOptions
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(468, 234)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Preferences"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents od As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkTimetable24Hour As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcel As System.Windows.Forms.CheckBox
    Friend WithEvents cmdWAVPlay As System.Windows.Forms.Button
    Friend WithEvents cmdBrowseWAV As System.Windows.Forms.Button
    Friend WithEvents txtWavFile As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkAlertNewAirtrainConnect As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
