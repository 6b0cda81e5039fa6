<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScheduler
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScheduler))
        Me.cbMonday = New System.Windows.Forms.CheckBox()
        Me.cbTuesday = New System.Windows.Forms.CheckBox()
        Me.cbWednesday = New System.Windows.Forms.CheckBox()
        Me.cbThursday = New System.Windows.Forms.CheckBox()
        Me.cbFriday = New System.Windows.Forms.CheckBox()
        Me.cbSaturday = New System.Windows.Forms.CheckBox()
        Me.cbSunday = New System.Windows.Forms.CheckBox()
        Me.dtpTime = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDays = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.rbWeekly = New System.Windows.Forms.RadioButton()
        Me.rbDaily = New System.Windows.Forms.RadioButton()
        Me.rbOnce = New System.Windows.Forms.RadioButton()
        Me.cbDelete = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNonDeletedObjects = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbProtokollActive = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbMonday
        '
        Me.cbMonday.AutoSize = True
        Me.cbMonday.Location = New System.Drawing.Point(116, 86)
        Me.cbMonday.Name = "cbMonday"
        Me.cbMonday.Size = New System.Drawing.Size(62, 17)
        Me.cbMonday.TabIndex = 0
        Me.cbMonday.Text = "Montag"
        Me.cbMonday.UseVisualStyleBackColor = True
        '
        'cbTuesday
        '
        Me.cbTuesday.AutoSize = True
        Me.cbTuesday.Location = New System.Drawing.Point(205, 86)
        Me.cbTuesday.Name = "cbTuesday"
        Me.cbTuesday.Size = New System.Drawing.Size(68, 17)
        Me.cbTuesday.TabIndex = 1
        Me.cbTuesday.Text = "Dienstag"
        Me.cbTuesday.UseVisualStyleBackColor = True
        '
        'cbWednesday
        '
        Me.cbWednesday.AutoSize = True
        Me.cbWednesday.Location = New System.Drawing.Point(300, 86)
        Me.cbWednesday.Name = "cbWednesday"
        Me.cbWednesday.Size = New System.Drawing.Size(69, 17)
        Me.cbWednesday.TabIndex = 2
        Me.cbWednesday.Text = "Mittwoch"
        Me.cbWednesday.UseVisualStyleBackColor = True
        '
        'cbThursday
        '
        Me.cbThursday.AutoSize = True
        Me.cbThursday.Location = New System.Drawing.Point(392, 86)
        Me.cbThursday.Name = "cbThursday"
        Me.cbThursday.Size = New System.Drawing.Size(81, 17)
        Me.cbThursday.TabIndex = 3
        Me.cbThursday.Text = "Donnerstag"
        Me.cbThursday.UseVisualStyleBackColor = True
        '
        'cbFriday
        '
        Me.cbFriday.AutoSize = True
        Me.cbFriday.Location = New System.Drawing.Point(497, 86)
        Me.cbFriday.Name = "cbFriday"
        Me.cbFriday.Size = New System.Drawing.Size(58, 17)
        Me.cbFriday.TabIndex = 4
        Me.cbFriday.Text = "Freitag"
        Me.cbFriday.UseVisualStyleBackColor = True
        '
        'cbSaturday
        '
        Me.cbSaturday.AutoSize = True
        Me.cbSaturday.Location = New System.Drawing.Point(116, 109)
        Me.cbSaturday.Name = "cbSaturday"
        Me.cbSaturday.Size = New System.Drawing.Size(67, 17)
        Me.cbSaturday.TabIndex = 5
        Me.cbSaturday.Text = "Samstag"
        Me.cbSaturday.UseVisualStyleBackColor = True
        '
        'cbSunday
        '
        Me.cbSunday.AutoSize = True
        Me.cbSunday.Location = New System.Drawing.Point(205, 109)
        Me.cbSunday.Name = "cbSunday"
        Me.cbSunday.Size = New System.Drawing.Size(66, 17)
        Me.cbSunday.TabIndex = 6
        Me.cbSunday.Text = "Sonntag"
        Me.cbSunday.UseVisualStyleBackColor = True
        '
        'dtpTime
        '
        Me.dtpTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpTime.Location = New System.Drawing.Point(354, 28)
        Me.dtpTime.Name = "dtpTime"
        Me.dtpTime.ShowUpDown = True
        Me.dtpTime.Size = New System.Drawing.Size(82, 20)
        Me.dtpTime.TabIndex = 7
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbSunday)
        Me.GroupBox1.Controls.Add(Me.cbSaturday)
        Me.GroupBox1.Controls.Add(Me.cbFriday)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cbThursday)
        Me.GroupBox1.Controls.Add(Me.cbWednesday)
        Me.GroupBox1.Controls.Add(Me.txtDays)
        Me.GroupBox1.Controls.Add(Me.cbTuesday)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cbMonday)
        Me.GroupBox1.Controls.Add(Me.dtpDate)
        Me.GroupBox1.Controls.Add(Me.lblStart)
        Me.GroupBox1.Controls.Add(Me.dtpTime)
        Me.GroupBox1.Controls.Add(Me.Splitter1)
        Me.GroupBox1.Controls.Add(Me.rbWeekly)
        Me.GroupBox1.Controls.Add(Me.rbDaily)
        Me.GroupBox1.Controls.Add(Me.rbOnce)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(571, 150)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Einstellungen"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(267, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Tage"
        '
        'txtDays
        '
        Me.txtDays.Location = New System.Drawing.Point(214, 53)
        Me.txtDays.Name = "txtDays"
        Me.txtDays.Size = New System.Drawing.Size(47, 20)
        Me.txtDays.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(113, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Wiederholung alle:"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(148, 27)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(200, 20)
        Me.dtpDate.TabIndex = 8
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Location = New System.Drawing.Point(113, 31)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(29, 13)
        Me.lblStart.TabIndex = 5
        Me.lblStart.Text = "Start"
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter1.Location = New System.Drawing.Point(97, 16)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(471, 131)
        Me.Splitter1.TabIndex = 4
        Me.Splitter1.TabStop = False
        '
        'rbWeekly
        '
        Me.rbWeekly.AutoSize = True
        Me.rbWeekly.Location = New System.Drawing.Point(6, 90)
        Me.rbWeekly.Name = "rbWeekly"
        Me.rbWeekly.Size = New System.Drawing.Size(85, 17)
        Me.rbWeekly.TabIndex = 2
        Me.rbWeekly.TabStop = True
        Me.rbWeekly.Text = "Wöchentlich"
        Me.rbWeekly.UseVisualStyleBackColor = True
        '
        'rbDaily
        '
        Me.rbDaily.AutoSize = True
        Me.rbDaily.Location = New System.Drawing.Point(6, 66)
        Me.rbDaily.Name = "rbDaily"
        Me.rbDaily.Size = New System.Drawing.Size(60, 17)
        Me.rbDaily.TabIndex = 1
        Me.rbDaily.TabStop = True
        Me.rbDaily.Text = "Täglich"
        Me.rbDaily.UseVisualStyleBackColor = True
        '
        'rbOnce
        '
        Me.rbOnce.AutoSize = True
        Me.rbOnce.Location = New System.Drawing.Point(6, 42)
        Me.rbOnce.Name = "rbOnce"
        Me.rbOnce.Size = New System.Drawing.Size(56, 17)
        Me.rbOnce.TabIndex = 0
        Me.rbOnce.TabStop = True
        Me.rbOnce.Text = "Einmal"
        Me.rbOnce.UseVisualStyleBackColor = True
        '
        'cbDelete
        '
        Me.cbDelete.AutoSize = True
        Me.cbDelete.Location = New System.Drawing.Point(12, 195)
        Me.cbDelete.Name = "cbDelete"
        Me.cbDelete.Size = New System.Drawing.Size(128, 17)
        Me.cbDelete.TabIndex = 9
        Me.cbDelete.Text = "Automatisch Löschen"
        Me.cbDelete.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 218)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Es werden die letzen "
        '
        'txtNonDeletedObjects
        '
        Me.txtNonDeletedObjects.Location = New System.Drawing.Point(123, 215)
        Me.txtNonDeletedObjects.Name = "txtNonDeletedObjects"
        Me.txtNonDeletedObjects.Size = New System.Drawing.Size(49, 20)
        Me.txtNonDeletedObjects.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(179, 218)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(202, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Instanzen im Sicherungsordner behalten. "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 241)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(252, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Alle älteren Instanzen werden automatisch gelöscht."
        '
        'cbProtokollActive
        '
        Me.cbProtokollActive.AutoSize = True
        Me.cbProtokollActive.Location = New System.Drawing.Point(12, 172)
        Me.cbProtokollActive.Name = "cbProtokollActive"
        Me.cbProtokollActive.Size = New System.Drawing.Size(116, 17)
        Me.cbProtokollActive.TabIndex = 14
        Me.cbProtokollActive.Text = "Protokoll aktivieren"
        Me.cbProtokollActive.UseVisualStyleBackColor = True
        '
        'frmScheduler
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(598, 269)
        Me.Controls.Add(Me.cbProtokollActive)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtNonDeletedObjects)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbDelete)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScheduler"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Zeitplan"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbMonday As System.Windows.Forms.CheckBox
    Friend WithEvents cbTuesday As System.Windows.Forms.CheckBox
    Friend WithEvents cbWednesday As System.Windows.Forms.CheckBox
    Friend WithEvents cbThursday As System.Windows.Forms.CheckBox
    Friend WithEvents cbFriday As System.Windows.Forms.CheckBox
    Friend WithEvents cbSaturday As System.Windows.Forms.CheckBox
    Friend WithEvents cbSunday As System.Windows.Forms.CheckBox
    Friend WithEvents dtpTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDays As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents rbWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents rbDaily As System.Windows.Forms.RadioButton
    Friend WithEvents rbOnce As System.Windows.Forms.RadioButton
    Friend WithEvents cbDelete As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNonDeletedObjects As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbProtokollActive As System.Windows.Forms.CheckBox
End Class
