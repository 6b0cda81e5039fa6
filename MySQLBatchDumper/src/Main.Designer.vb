<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.listDB = New System.Windows.Forms.ListView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.txtBenutzer = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPW = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnGetDB = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.btnBackupPath = New System.Windows.Forms.Button()
        Me.txtBackupPath = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowserDialog2 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCommandTimeout = New System.Windows.Forms.TextBox()
        Me.lblConfig = New System.Windows.Forms.TextBox()
        Me.cbUNC_Using = New System.Windows.Forms.CheckBox()
        Me.txtUNC_Path = New System.Windows.Forms.TextBox()
        Me.txtUNC_User = New System.Windows.Forms.TextBox()
        Me.txtUNC_PW = New System.Windows.Forms.TextBox()
        Me.txtUNC_Domain = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnCheckUNC = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'listDB
        '
        Me.listDB.CheckBoxes = True
        Me.listDB.Location = New System.Drawing.Point(14, 170)
        Me.listDB.MultiSelect = False
        Me.listDB.Name = "listDB"
        Me.listDB.Size = New System.Drawing.Size(236, 108)
        Me.listDB.TabIndex = 0
        Me.listDB.UseCompatibleStateImageBehavior = False
        Me.listDB.View = System.Windows.Forms.View.SmallIcon
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Server IP"
        '
        'txtIP
        '
        Me.txtIP.Location = New System.Drawing.Point(82, 10)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(169, 20)
        Me.txtIP.TabIndex = 2
        '
        'txtBenutzer
        '
        Me.txtBenutzer.Location = New System.Drawing.Point(82, 36)
        Me.txtBenutzer.Name = "txtBenutzer"
        Me.txtBenutzer.Size = New System.Drawing.Size(169, 20)
        Me.txtBenutzer.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Benutzer"
        '
        'txtPW
        '
        Me.txtPW.Location = New System.Drawing.Point(82, 62)
        Me.txtPW.Name = "txtPW"
        Me.txtPW.Size = New System.Drawing.Size(169, 20)
        Me.txtPW.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Passwort"
        '
        'btnGetDB
        '
        Me.btnGetDB.Location = New System.Drawing.Point(15, 123)
        Me.btnGetDB.Name = "btnGetDB"
        Me.btnGetDB.Size = New System.Drawing.Size(235, 23)
        Me.btnGetDB.TabIndex = 7
        Me.btnGetDB.Text = "Ermittle Datenbanken"
        Me.btnGetDB.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 154)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(127, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Verfügbare Datenbanken"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btnBackupPath
        '
        Me.btnBackupPath.Location = New System.Drawing.Point(201, 330)
        Me.btnBackupPath.Name = "btnBackupPath"
        Me.btnBackupPath.Size = New System.Drawing.Size(49, 23)
        Me.btnBackupPath.TabIndex = 16
        Me.btnBackupPath.Text = "..."
        Me.btnBackupPath.UseVisualStyleBackColor = True
        '
        'txtBackupPath
        '
        Me.txtBackupPath.Location = New System.Drawing.Point(14, 330)
        Me.txtBackupPath.Name = "txtBackupPath"
        Me.txtBackupPath.Size = New System.Drawing.Size(180, 20)
        Me.txtBackupPath.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 313)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Sicherungsordner"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 291)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Command Timeout"
        '
        'txtCommandTimeout
        '
        Me.txtCommandTimeout.Location = New System.Drawing.Point(150, 288)
        Me.txtCommandTimeout.Name = "txtCommandTimeout"
        Me.txtCommandTimeout.Size = New System.Drawing.Size(100, 20)
        Me.txtCommandTimeout.TabIndex = 18
        '
        'lblConfig
        '
        Me.lblConfig.Location = New System.Drawing.Point(12, 517)
        Me.lblConfig.Multiline = True
        Me.lblConfig.Name = "lblConfig"
        Me.lblConfig.Size = New System.Drawing.Size(238, 39)
        Me.lblConfig.TabIndex = 19
        '
        'cbUNC_Using
        '
        Me.cbUNC_Using.AutoSize = True
        Me.cbUNC_Using.Location = New System.Drawing.Point(12, 357)
        Me.cbUNC_Using.Name = "cbUNC_Using"
        Me.cbUNC_Using.Size = New System.Drawing.Size(75, 17)
        Me.cbUNC_Using.TabIndex = 20
        Me.cbUNC_Using.Text = "UNC aktiv"
        Me.cbUNC_Using.UseVisualStyleBackColor = True
        '
        'txtUNC_Path
        '
        Me.txtUNC_Path.Location = New System.Drawing.Point(90, 386)
        Me.txtUNC_Path.Name = "txtUNC_Path"
        Me.txtUNC_Path.Size = New System.Drawing.Size(160, 20)
        Me.txtUNC_Path.TabIndex = 21
        '
        'txtUNC_User
        '
        Me.txtUNC_User.Location = New System.Drawing.Point(90, 413)
        Me.txtUNC_User.Name = "txtUNC_User"
        Me.txtUNC_User.Size = New System.Drawing.Size(160, 20)
        Me.txtUNC_User.TabIndex = 22
        '
        'txtUNC_PW
        '
        Me.txtUNC_PW.Location = New System.Drawing.Point(90, 439)
        Me.txtUNC_PW.Name = "txtUNC_PW"
        Me.txtUNC_PW.Size = New System.Drawing.Size(160, 20)
        Me.txtUNC_PW.TabIndex = 23
        Me.txtUNC_PW.UseSystemPasswordChar = True
        '
        'txtUNC_Domain
        '
        Me.txtUNC_Domain.Location = New System.Drawing.Point(90, 466)
        Me.txtUNC_Domain.Name = "txtUNC_Domain"
        Me.txtUNC_Domain.Size = New System.Drawing.Size(160, 20)
        Me.txtUNC_Domain.TabIndex = 24
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 386)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 13)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "UNC Pfad"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(11, 466)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 13)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "UNC Domäne"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 439)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 13)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "UNC Passwort"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 413)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(75, 13)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "UNC Benutzer"
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(81, 88)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(169, 20)
        Me.txtPort.TabIndex = 30
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(11, 91)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(26, 13)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Port"
        '
        'btnCheckUNC
        '
        Me.btnCheckUNC.Location = New System.Drawing.Point(12, 492)
        Me.btnCheckUNC.Name = "btnCheckUNC"
        Me.btnCheckUNC.Size = New System.Drawing.Size(238, 23)
        Me.btnCheckUNC.TabIndex = 31
        Me.btnCheckUNC.Text = "Prüfe UNC Einstellungen"
        Me.btnCheckUNC.UseVisualStyleBackColor = True
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(267, 568)
        Me.Controls.Add(Me.btnCheckUNC)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtUNC_Domain)
        Me.Controls.Add(Me.txtUNC_PW)
        Me.Controls.Add(Me.txtUNC_User)
        Me.Controls.Add(Me.txtUNC_Path)
        Me.Controls.Add(Me.cbUNC_Using)
        Me.Controls.Add(Me.lblConfig)
        Me.Controls.Add(Me.txtCommandTimeout)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnBackupPath)
        Me.Controls.Add(Me.txtBackupPath)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnGetDB)
        Me.Controls.Add(Me.txtPW)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtBenutzer)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtIP)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.listDB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Server Einstellungen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents listDB As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents txtBenutzer As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPW As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnGetDB As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnBackupPath As System.Windows.Forms.Button
    Friend WithEvents txtBackupPath As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FolderBrowserDialog2 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCommandTimeout As System.Windows.Forms.TextBox
    Friend WithEvents lblConfig As System.Windows.Forms.TextBox
    Friend WithEvents cbUNC_Using As System.Windows.Forms.CheckBox
    Friend WithEvents txtUNC_Path As System.Windows.Forms.TextBox
    Friend WithEvents txtUNC_User As System.Windows.Forms.TextBox
    Friend WithEvents txtUNC_PW As System.Windows.Forms.TextBox
    Friend WithEvents txtUNC_Domain As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnCheckUNC As Button
End Class
