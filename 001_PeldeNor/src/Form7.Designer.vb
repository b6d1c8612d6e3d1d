<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form7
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form7))
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.SeparatorLabel1 = New System.Windows.Forms.Label()
        Me.BackButton = New System.Windows.Forms.Button()
        Me.SeparatorLabel2 = New System.Windows.Forms.Label()
        Me.StepNumberLabel = New System.Windows.Forms.Label()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsPanel = New BackupTargetsPanel()
        Me.SummaryPanel = New StartupOptionsPanel2()
        Me.ViewPanel = New FolderSettingsControl2()
        Me.ContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveButton.Location = New System.Drawing.Point(516, 650)
        Me.SaveButton.Name = "Button3"
        Me.SaveButton.Size = New System.Drawing.Size(255, 31)
        Me.SaveButton.TabIndex = 27
        Me.SaveButton.Text = "Aufträge abarbeiten"
        Me.SaveButton.UseVisualStyleBackColor = True
        Me.SaveButton.Visible = False
        '
        'SeparatorLabel1
        '
        Me.SeparatorLabel1.AutoSize = True
        Me.SeparatorLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SeparatorLabel1.Location = New System.Drawing.Point(392, 646)
        Me.SeparatorLabel1.Name = "Label1"
        Me.SeparatorLabel1.Size = New System.Drawing.Size(20, 24)
        Me.SeparatorLabel1.TabIndex = 26
        Me.SeparatorLabel1.Text = ">"
        '
        'BackButton
        '
        Me.BackButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackButton.Location = New System.Drawing.Point(27, 651)
        Me.BackButton.Name = "Button2"
        Me.BackButton.Size = New System.Drawing.Size(75, 30)
        Me.BackButton.TabIndex = 25
        Me.BackButton.Text = "zurück"
        Me.BackButton.UseVisualStyleBackColor = True
        Me.BackButton.Visible = False
        '
        'SeparatorLabel2
        '
        Me.SeparatorLabel2.AutoSize = True
        Me.SeparatorLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SeparatorLabel2.Location = New System.Drawing.Point(342, 646)
        Me.SeparatorLabel2.Name = "Label3"
        Me.SeparatorLabel2.Size = New System.Drawing.Size(20, 24)
        Me.SeparatorLabel2.TabIndex = 24
        Me.SeparatorLabel2.Text = ">"
        '
        'StepNumberLabel
        '
        Me.StepNumberLabel.AutoSize = True
        Me.StepNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StepNumberLabel.Location = New System.Drawing.Point(292, 646)
        Me.StepNumberLabel.Name = "Label2"
        Me.StepNumberLabel.Size = New System.Drawing.Size(37, 39)
        Me.StepNumberLabel.TabIndex = 23
        Me.StepNumberLabel.Text = ">"
        '
        'NextButton
        '
        Me.NextButton.Enabled = False
        Me.NextButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NextButton.Location = New System.Drawing.Point(696, 651)
        Me.NextButton.Name = "Button1"
        Me.NextButton.Size = New System.Drawing.Size(75, 30)
        Me.NextButton.TabIndex = 28
        Me.NextButton.Text = "weiter"
        Me.NextButton.UseVisualStyleBackColor = True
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
        'SettingsPanel
        '
        Me.SettingsPanel.Location = New System.Drawing.Point(1, 0)
        Me.SettingsPanel.Name = "UserControl52"
        Me.SettingsPanel.Size = New System.Drawing.Size(791, 606)
        Me.SettingsPanel.TabIndex = 30
        Me.SettingsPanel.Visible = False
        '
        'SummaryPanel
        '
        Me.SummaryPanel.Location = New System.Drawing.Point(1, 0)
        Me.SummaryPanel.Name = "UserControl62"
        Me.SummaryPanel.Size = New System.Drawing.Size(756, 606)
        Me.SummaryPanel.TabIndex = 31
        Me.SummaryPanel.Visible = False
        '
        'ViewPanel
        '
        Me.ViewPanel.Location = New System.Drawing.Point(1, 0)
        Me.ViewPanel.Name = "UserControl42"
        Me.ViewPanel.Size = New System.Drawing.Size(795, 606)
        Me.ViewPanel.TabIndex = 29
        '
        'Form7
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(808, 707)
        Me.Controls.Add(Me.SettingsPanel)
        Me.Controls.Add(Me.SummaryPanel)
        Me.Controls.Add(Me.ViewPanel)
        Me.Controls.Add(Me.NextButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.SeparatorLabel1)
        Me.Controls.Add(Me.BackButton)
        Me.Controls.Add(Me.SeparatorLabel2)
        Me.Controls.Add(Me.StepNumberLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form7"
        Me.Text = "Software X Onlinebackup - Verzeichnisse/Dateien auswählen/ab"
        Me.ContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StartPanel As FolderSettingsControl2
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents SeparatorLabel1 As System.Windows.Forms.Label
    Friend WithEvents BackButton As System.Windows.Forms.Button
    Friend WithEvents SeparatorLabel2 As System.Windows.Forms.Label
    Friend WithEvents StepNumberLabel As System.Windows.Forms.Label
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents ConfigPanel As BackupTargetsPanel
    Friend WithEvents ResultPanel As StartupOptionsPanel2
    Friend Shadows WithEvents ContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewPanel As FolderSettingsControl2
    Friend WithEvents SettingsPanel As BackupTargetsPanel
    Friend WithEvents SummaryPanel As StartupOptionsPanel2
End Class
