<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form6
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form6))
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.SubHeaderLabel = New System.Windows.Forms.Label()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.BackButton = New System.Windows.Forms.Button()
        Me.SeparatorLabel = New System.Windows.Forms.Label()
        Me.StartBackupButton = New System.Windows.Forms.Button()
        Me.ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ThirdOptionsPanel = New StartupOptionsPanel()
        Me.SecondEntryPanel = New SettingsPanel()
        Me.SecondListPanel = New FolderSettingsControl()
        Me.ContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.Font = New System.Drawing.Font("Segoe Script", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.Location = New System.Drawing.Point(300, 658)
        Me.HeaderLabel.Name = "Label2"
        Me.HeaderLabel.Size = New System.Drawing.Size(37, 39)
        Me.HeaderLabel.TabIndex = 2
        Me.HeaderLabel.Text = "2"
        '
        'SubHeaderLabel
        '
        Me.SubHeaderLabel.AutoSize = True
        Me.SubHeaderLabel.Font = New System.Drawing.Font("Segoe Script", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubHeaderLabel.Location = New System.Drawing.Point(350, 658)
        Me.SubHeaderLabel.Name = "Label3"
        Me.SubHeaderLabel.Size = New System.Drawing.Size(20, 24)
        Me.SubHeaderLabel.TabIndex = 3
        Me.SubHeaderLabel.Text = "3"
        '
        'NextButton
        '
        Me.NextButton.Font = New System.Drawing.Font("Segoe Script", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NextButton.Location = New System.Drawing.Point(706, 663)
        Me.NextButton.Name = "Button1"
        Me.NextButton.Size = New System.Drawing.Size(75, 30)
        Me.NextButton.TabIndex = 4
        Me.NextButton.Text = "Weiter >"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'BackButton
        '
        Me.BackButton.Font = New System.Drawing.Font("Segoe Script", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackButton.Location = New System.Drawing.Point(35, 663)
        Me.BackButton.Name = "Button2"
        Me.BackButton.Size = New System.Drawing.Size(75, 30)
        Me.BackButton.TabIndex = 5
        Me.BackButton.Text = "< Zurück"
        Me.BackButton.UseVisualStyleBackColor = True
        Me.BackButton.Visible = False
        '
        'SeparatorLabel
        '
        Me.SeparatorLabel.AutoSize = True
        Me.SeparatorLabel.Font = New System.Drawing.Font("Segoe Script", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SeparatorLabel.Location = New System.Drawing.Point(400, 658)
        Me.SeparatorLabel.Name = "Label1"
        Me.SeparatorLabel.Size = New System.Drawing.Size(20, 24)
        Me.SeparatorLabel.TabIndex = 6
        Me.SeparatorLabel.Text = "4"
        '
        'StartBackupButton
        '
        Me.StartBackupButton.Font = New System.Drawing.Font("Segoe Script", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartBackupButton.Location = New System.Drawing.Point(526, 662)
        Me.StartBackupButton.Name = "Button3"
        Me.StartBackupButton.Size = New System.Drawing.Size(255, 31)
        Me.StartBackupButton.TabIndex = 22
        Me.StartBackupButton.Text = "Wiederherstellung beginnen"
        Me.StartBackupButton.UseVisualStyleBackColor = True
        Me.StartBackupButton.Visible = False
        '
        'ContextMenu
        '
        Me.ContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteMenuItem})
        Me.ContextMenu.Name = "ContextMenuStrip1"
        Me.ContextMenu.Size = New System.Drawing.Size(116, 26)
        '
        'DeleteMenuItem
        '
        Me.DeleteMenuItem.Name = "LöschenToolStripMenuItem"
        Me.DeleteMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.DeleteMenuItem.Text = "Löschen"
        '
        'ThirdOptionsPanel
        '
        Me.ThirdOptionsPanel.Location = New System.Drawing.Point(1, 0)
        Me.ThirdOptionsPanel.Name = "UserControl33"
        Me.ThirdOptionsPanel.Size = New System.Drawing.Size(756, 606)
        Me.ThirdOptionsPanel.TabIndex = 70
        Me.ThirdOptionsPanel.Visible = False
        '
        'SecondEntryPanel
        '
        Me.SecondEntryPanel.Location = New System.Drawing.Point(1, 0)
        Me.SecondEntryPanel.Name = "UserControl22"
        Me.SecondEntryPanel.Size = New System.Drawing.Size(805, 629)
        Me.SecondEntryPanel.TabIndex = 69
        Me.SecondEntryPanel.Visible = False
        '
        'SecondListPanel
        '
        Me.SecondListPanel.Location = New System.Drawing.Point(1, 0)
        Me.SecondListPanel.Name = "UserControl12"
        Me.SecondListPanel.Size = New System.Drawing.Size(795, 606)
        Me.SecondListPanel.TabIndex = 68
        '
        'Form6
        '
        Me.ClientSize = New System.Drawing.Size(808, 707)
        Me.Controls.Add(Me.SecondEntryPanel)
        Me.Controls.Add(Me.ThirdOptionsPanel)
        Me.Controls.Add(Me.SeparatorLabel)
        Me.Controls.Add(Me.BackButton)
        Me.Controls.Add(Me.SecondListPanel)
        Me.Controls.Add(Me.StartBackupButton)
        Me.Controls.Add(Me.NextButton)
        Me.Controls.Add(Me.SubHeaderLabel)
        Me.Controls.Add(Me.HeaderLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form6"
        Me.Text = "Recover from Backupset"
        Me.ContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FirstListPanel As FolderSettingsControl
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents SubHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents BackButton As System.Windows.Forms.Button
    Friend WithEvents SeparatorLabel As System.Windows.Forms.Label
    Friend WithEvents FirstEntryPanel As SettingsPanel
    Friend WithEvents FirstOptionsPanel As StartupOptionsPanel
    Friend WithEvents StartBackupButton As System.Windows.Forms.Button
    Friend WithEvents SecondOptionsPanel As StartupOptionsPanel
    Friend WithEvents ContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecondListPanel As FolderSettingsControl
    Friend WithEvents SecondEntryPanel As SettingsPanel
    Friend WithEvents ThirdOptionsPanel As StartupOptionsPanel
End Class
