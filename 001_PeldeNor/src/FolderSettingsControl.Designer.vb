<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FolderSettingsControl
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal e As Boolean)
        Try
            If e AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(e)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FolderSettingsControl))
        Me.LimitGroup = New System.Windows.Forms.GroupBox()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.LimitLabel = New System.Windows.Forms.Label()
        Me.LimitNumeric = New System.Windows.Forms.NumericUpDown()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.FoldersGroup = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.IconBox = New System.Windows.Forms.PictureBox()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FolderList = New System.Windows.Forms.ListBox()
        Me.FolderMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimitGroup.SuspendLayout()
        CType(Me.LimitNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FoldersGroup.SuspendLayout()
        CType(Me.IconBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FolderMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'LimitGroup
        '
        Me.LimitGroup.Controls.Add(Me.DescriptionLabel)
        Me.LimitGroup.Controls.Add(Me.LimitLabel)
        Me.LimitGroup.Controls.Add(Me.LimitNumeric)
        Me.LimitGroup.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitGroup.Location = New System.Drawing.Point(43, 378)
        Me.LimitGroup.Name = "GroupBox2"
        Me.LimitGroup.Size = New System.Drawing.Size(734, 94)
        Me.LimitGroup.TabIndex = 64
        Me.LimitGroup.TabStop = False
        Me.LimitGroup.Text = "Aufbewahrungsdauer (Datensicherung)"
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescriptionLabel.Location = New System.Drawing.Point(162, 27)
        Me.DescriptionLabel.Name = "Label25"
        Me.DescriptionLabel.Size = New System.Drawing.Size(556, 54)
        Me.DescriptionLabel.TabIndex = 60
        Me.DescriptionLabel.Text = resources.GetString("Label25.Text")
        '
        'LimitLabel
        '
        Me.LimitLabel.AutoSize = True
        Me.LimitLabel.Location = New System.Drawing.Point(81, 36)
        Me.LimitLabel.Name = "Label24"
        Me.LimitLabel.Size = New System.Drawing.Size(60, 16)
        Me.LimitLabel.TabIndex = 59
        Me.LimitLabel.Text = "Tag(e) (?)"
        '
        'LimitNumeric
        '
        Me.LimitNumeric.Location = New System.Drawing.Point(21, 34)
        Me.LimitNumeric.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.LimitNumeric.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LimitNumeric.Name = "NumericUpDown1"
        Me.LimitNumeric.Size = New System.Drawing.Size(54, 22)
        Me.LimitNumeric.TabIndex = 57
        Me.LimitNumeric.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.Location = New System.Drawing.Point(38, 46)
        Me.HeaderLabel.Name = "Label1"
        Me.HeaderLabel.Size = New System.Drawing.Size(527, 20)
        Me.HeaderLabel.TabIndex = 62
        Me.HeaderLabel.Text = "Geben Sie hier an wie brechtigt die Dateien wiederhergestellt werden dürfen."
        '
        'FoldersGroup
        '
        Me.FoldersGroup.Controls.Add(Me.Label4)
        Me.FoldersGroup.Controls.Add(Me.IconBox)
        Me.FoldersGroup.Controls.Add(Me.NoteLabel)
        Me.FoldersGroup.Controls.Add(Me.Label3)
        Me.FoldersGroup.Controls.Add(Me.FolderList)
        Me.FoldersGroup.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FoldersGroup.Location = New System.Drawing.Point(43, 129)
        Me.FoldersGroup.Name = "GroupBox1"
        Me.FoldersGroup.Size = New System.Drawing.Size(735, 194)
        Me.FoldersGroup.TabIndex = 63
        Me.FoldersGroup.TabStop = False
        Me.FoldersGroup.Text = "Verzeichnisauswahl"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(144, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(174, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Ihnen zugewiesene Verzeichnisse"
        '
        'IconBox
        '
        Me.IconBox.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.IconBox.Location = New System.Drawing.Point(21, 60)
        Me.IconBox.Name = "PictureBox1"
        Me.IconBox.Size = New System.Drawing.Size(105, 110)
        Me.IconBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.IconBox.TabIndex = 2
        Me.IconBox.TabStop = False
        '
        'NoteLabel
        '
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoteLabel.Location = New System.Drawing.Point(144, 164)
        Me.NoteLabel.Name = "Label5"
        Me.NoteLabel.Size = New System.Drawing.Size(503, 13)
        Me.NoteLabel.TabIndex = 6
        Me.NoteLabel.Text = "Wählen Sie hier die Verzeichnisse die gesichert/wiederhergestellt werden sollen."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(32, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(425, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Durch klicken diese Symbols öffnen Sie den Verzeichniswähler."
        '
        'FolderList
        '
        Me.FolderList.ContextMenuStrip = Me.FolderMenu
        Me.FolderList.FormattingEnabled = True
        Me.FolderList.ItemHeight = 16
        Me.FolderList.Location = New System.Drawing.Point(147, 61)
        Me.FolderList.Name = "ListBox1"
        Me.FolderList.Size = New System.Drawing.Size(571, 100)
        Me.FolderList.TabIndex = 4
        '
        'FolderMenu
        '
        Me.FolderMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteItem})
        Me.FolderMenu.Name = "ContextMenuStrip1"
        Me.FolderMenu.Size = New System.Drawing.Size(116, 26)
        '
        'DeleteItem
        '
        Me.DeleteItem.Name = "LöschenToolStripMenuItem"
        Me.DeleteItem.Size = New System.Drawing.Size(115, 22)
        Me.DeleteItem.Text = "Löschen"
        '
        'FolderSettingsControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LimitGroup)
        Me.Controls.Add(Me.HeaderLabel)
        Me.Controls.Add(Me.FoldersGroup)
        Me.Name = "UserControl_Backup_newOrder_Step_1"
        Me.Size = New System.Drawing.Size(854, 606)
        Me.LimitGroup.ResumeLayout(False)
        Me.LimitGroup.PerformLayout()
        CType(Me.LimitNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FoldersGroup.ResumeLayout(False)
        Me.FoldersGroup.PerformLayout()
        CType(Me.IconBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FolderMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LimitGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents LimitLabel As System.Windows.Forms.Label
    Friend WithEvents LimitNumeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents FoldersGroup As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents IconBox As System.Windows.Forms.PictureBox
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FolderList As System.Windows.Forms.ListBox
    Friend WithEvents FolderMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteItem As System.Windows.Forms.ToolStripMenuItem
End Class
