<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMonitor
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMonitor))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ServerEinstellungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZeitplanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.StartePNMySQLBackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeendePNMySQLBackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ServerEinstellungenToolStripMenuItem, Me.ZeitplanToolStripMenuItem, Me.ToolStripSeparator2, Me.StartePNMySQLBackupToolStripMenuItem, Me.BeendePNMySQLBackupToolStripMenuItem, Me.ToolStripSeparator1, Me.BeendenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(225, 126)
        Me.ContextMenuStrip1.Text = "ZENDAVIO MySQL-Backup"
        '
        'ServerEinstellungenToolStripMenuItem
        '
        Me.ServerEinstellungenToolStripMenuItem.Name = "ServerEinstellungenToolStripMenuItem"
        Me.ServerEinstellungenToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.ServerEinstellungenToolStripMenuItem.Text = "Server-Einstellungen"
        '
        'ZeitplanToolStripMenuItem
        '
        Me.ZeitplanToolStripMenuItem.Name = "ZeitplanToolStripMenuItem"
        Me.ZeitplanToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.ZeitplanToolStripMenuItem.Text = "Zeitplan"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(221, 6)
        '
        'StartePNMySQLBackupToolStripMenuItem
        '
        Me.StartePNMySQLBackupToolStripMenuItem.Name = "StartePNMySQLBackupToolStripMenuItem"
        Me.StartePNMySQLBackupToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.StartePNMySQLBackupToolStripMenuItem.Text = "ZENDAVIO-MySQL Backup starten"
        '
        'BeendePNMySQLBackupToolStripMenuItem
        '
        Me.BeendePNMySQLBackupToolStripMenuItem.Name = "BeendePNMySQLBackupToolStripMenuItem"
        Me.BeendePNMySQLBackupToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.BeendePNMySQLBackupToolStripMenuItem.Text = "ZENDAVIO-MySQL Backup beenden"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(221, 6)
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.BeendenToolStripMenuItem.Text = "Beenden"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Tag = "ZENDAVIO  MySQL-Backup"
        Me.NotifyIcon1.Text = "ZENDAVIO  MySQL-Backup"
        Me.NotifyIcon1.Visible = True
        '
        'frmMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(255, 11)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMonitor"
        Me.Text = "ZENDAVIO MySQL-Backup"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StartePNMySQLBackupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeendePNMySQLBackupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ServerEinstellungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZeitplanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
