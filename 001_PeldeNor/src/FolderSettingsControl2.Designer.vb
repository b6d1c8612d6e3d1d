<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FolderSettingsControl2
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FolderSettingsControl2))
        Me.FoldersGroup = New System.Windows.Forms.GroupBox()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.BrowseImage = New System.Windows.Forms.PictureBox()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.FolderList = New System.Windows.Forms.ListBox()
        Me.FolderContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeadingLabel = New System.Windows.Forms.Label()
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.MinuteLabel = New System.Windows.Forms.Label()
        Me.MinuteUpDown = New System.Windows.Forms.NumericUpDown()
        Me.HourLabel = New System.Windows.Forms.Label()
        Me.HourUpDown = New System.Windows.Forms.NumericUpDown()
        Me.TimesLabel = New System.Windows.Forms.Label()
        Me.FilterOption7 = New System.Windows.Forms.CheckBox()
        Me.FilterOption6 = New System.Windows.Forms.CheckBox()
        Me.FilterOption5 = New System.Windows.Forms.CheckBox()
        Me.FilterOption4 = New System.Windows.Forms.CheckBox()
        Me.FilterOption3 = New System.Windows.Forms.CheckBox()
        Me.FilterOption2 = New System.Windows.Forms.CheckBox()
        Me.FilterOption1 = New System.Windows.Forms.CheckBox()
        Me.FoldersGroup.SuspendLayout()
        CType(Me.BrowseImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FolderContextMenu.SuspendLayout()
        Me.OptionsGroup.SuspendLayout()
        CType(Me.MinuteUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HourUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FoldersGroup
        '
        Me.FoldersGroup.Controls.Add(Me.HintLabel)
        Me.FoldersGroup.Controls.Add(Me.BrowseImage)
        Me.FoldersGroup.Controls.Add(Me.NoteLabel)
        Me.FoldersGroup.Controls.Add(Me.HeaderLabel)
        Me.FoldersGroup.Controls.Add(Me.FolderList)
        Me.FoldersGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FoldersGroup.Location = New System.Drawing.Point(39, 124)
        Me.FoldersGroup.Name = "GroupBox1"
        Me.FoldersGroup.Size = New System.Drawing.Size(735, 194)
        Me.FoldersGroup.TabIndex = 65
        Me.FoldersGroup.TabStop = False
        Me.FoldersGroup.Text = "Verzeichnisse :"
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Location = New System.Drawing.Point(144, 45)
        Me.HintLabel.Name = "Label4"
        Me.HintLabel.Size = New System.Drawing.Size(174, 16)
        Me.HintLabel.TabIndex = 5
        Me.HintLabel.Text = "Verzeichnisliste bearbeiten"
        '
        'BrowseImage
        '
        Me.BrowseImage.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.BrowseImage.Location = New System.Drawing.Point(21, 60)
        Me.BrowseImage.Name = "PictureBox1"
        Me.BrowseImage.Size = New System.Drawing.Size(105, 110)
        Me.BrowseImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.BrowseImage.TabIndex = 2
        Me.BrowseImage.TabStop = False
        '
        'NoteLabel
        '
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoteLabel.Location = New System.Drawing.Point(144, 164)
        Me.NoteLabel.Name = "Label5"
        Me.NoteLabel.Size = New System.Drawing.Size(503, 13)
        Me.NoteLabel.TabIndex = 6
        Me.NoteLabel.Text = "Um ein Verzeichnis zu wählen, klicken Sie bitte auf den Ordner oberhalb"
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.Location = New System.Drawing.Point(32, 18)
        Me.HeaderLabel.Name = "Label3"
        Me.HeaderLabel.Size = New System.Drawing.Size(425, 15)
        Me.HeaderLabel.TabIndex = 3
        Me.HeaderLabel.Text = "Die gewählten Dateien und Verzeichnisse werden zusätzlich gesichert :"
        '
        'FolderList
        '
        Me.FolderList.ContextMenuStrip = Me.FolderContextMenu
        Me.FolderList.FormattingEnabled = True
        Me.FolderList.ItemHeight = 16
        Me.FolderList.Location = New System.Drawing.Point(147, 61)
        Me.FolderList.Name = "ListBox1"
        Me.FolderList.Size = New System.Drawing.Size(571, 100)
        Me.FolderList.TabIndex = 4
        '
        'FolderContextMenu
        '
        Me.FolderContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteMenuItem})
        Me.FolderContextMenu.Name = "ContextMenuStrip1"
        Me.FolderContextMenu.Size = New System.Drawing.Size(116, 26)
        '
        'DeleteMenuItem
        '
        Me.DeleteMenuItem.Name = "LöschenToolStripMenuItem"
        Me.DeleteMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.DeleteMenuItem.Text = "Löschen"
        '
        'HeadingLabel
        '
        Me.HeadingLabel.AutoSize = True
        Me.HeadingLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeadingLabel.Location = New System.Drawing.Point(35, 50)
        Me.HeadingLabel.Name = "Label1"
        Me.HeadingLabel.Size = New System.Drawing.Size(612, 20)
        Me.HeadingLabel.TabIndex = 7
        Me.HeadingLabel.Text = "Regeln Sie bitte, wobei und wie Ihre Dateien/Verzeichnisse gesichert werden soll " &
    "!"
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Controls.Add(Me.MinuteLabel)
        Me.OptionsGroup.Controls.Add(Me.MinuteUpDown)
        Me.OptionsGroup.Controls.Add(Me.HourLabel)
        Me.OptionsGroup.Controls.Add(Me.HourUpDown)
        Me.OptionsGroup.Controls.Add(Me.TimesLabel)
        Me.OptionsGroup.Controls.Add(Me.FilterOption7)
        Me.OptionsGroup.Controls.Add(Me.FilterOption6)
        Me.OptionsGroup.Controls.Add(Me.FilterOption5)
        Me.OptionsGroup.Controls.Add(Me.FilterOption4)
        Me.OptionsGroup.Controls.Add(Me.FilterOption3)
        Me.OptionsGroup.Controls.Add(Me.FilterOption2)
        Me.OptionsGroup.Controls.Add(Me.FilterOption1)
        Me.OptionsGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptionsGroup.Location = New System.Drawing.Point(39, 352)
        Me.OptionsGroup.Name = "GroupBox2"
        Me.OptionsGroup.Size = New System.Drawing.Size(735, 151)
        Me.OptionsGroup.TabIndex = 66
        Me.OptionsGroup.TabStop = False
        Me.OptionsGroup.Text = "Planen Sie die Durchführung :"
        '
        'MinuteLabel
        '
        Me.MinuteLabel.AutoSize = True
        Me.MinuteLabel.Location = New System.Drawing.Point(138, 105)
        Me.MinuteLabel.Name = "Label7"
        Me.MinuteLabel.Size = New System.Drawing.Size(50, 16)
        Me.MinuteLabel.TabIndex = 11
        Me.MinuteLabel.Text = "Minuten"
        '
        'MinuteUpDown
        '
        Me.MinuteUpDown.Location = New System.Drawing.Point(191, 103)
        Me.MinuteUpDown.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.MinuteUpDown.Name = "NumericUpDown2"
        Me.MinuteUpDown.Size = New System.Drawing.Size(40, 22)
        Me.MinuteUpDown.TabIndex = 10
        '
        'HourLabel
        '
        Me.HourLabel.AutoSize = True
        Me.HourLabel.Location = New System.Drawing.Point(17, 105)
        Me.HourLabel.Name = "Label6"
        Me.HourLabel.Size = New System.Drawing.Size(53, 16)
        Me.HourLabel.TabIndex = 9
        Me.HourLabel.Text = "Stunden"
        '
        'HourUpDown
        '
        Me.HourUpDown.Location = New System.Drawing.Point(70, 103)
        Me.HourUpDown.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.HourUpDown.Name = "NumericUpDown1"
        Me.HourUpDown.Size = New System.Drawing.Size(40, 22)
        Me.HourUpDown.TabIndex = 8
        Me.HourUpDown.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'TimesLabel
        '
        Me.TimesLabel.AutoSize = True
        Me.TimesLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimesLabel.Location = New System.Drawing.Point(18, 79)
        Me.TimesLabel.Name = "Label2"
        Me.TimesLabel.Size = New System.Drawing.Size(40, 13)
        Me.TimesLabel.TabIndex = 7
        Me.TimesLabel.Text = "Zeiten"
        '
        'FilterOption7
        '
        Me.FilterOption7.AutoSize = True
        Me.FilterOption7.Location = New System.Drawing.Point(645, 40)
        Me.FilterOption7.Name = "CheckBox7"
        Me.FilterOption7.Size = New System.Drawing.Size(77, 20)
        Me.FilterOption7.TabIndex = 6
        Me.FilterOption7.Text = "Täglich"
        Me.FilterOption7.UseVisualStyleBackColor = True
        '
        'FilterOption6
        '
        Me.FilterOption6.AutoSize = True
        Me.FilterOption6.Location = New System.Drawing.Point(541, 40)
        Me.FilterOption6.Name = "CheckBox6"
        Me.FilterOption6.Size = New System.Drawing.Size(81, 20)
        Me.FilterOption6.TabIndex = 5
        Me.FilterOption6.Text = "Dienstag"
        Me.FilterOption6.UseVisualStyleBackColor = True
        '
        'FilterOption5
        '
        Me.FilterOption5.AutoSize = True
        Me.FilterOption5.Location = New System.Drawing.Point(428, 40)
        Me.FilterOption5.Name = "CheckBox5"
        Me.FilterOption5.Size = New System.Drawing.Size(69, 20)
        Me.FilterOption5.TabIndex = 4
        Me.FilterOption5.Text = "Montag"
        Me.FilterOption5.UseVisualStyleBackColor = True
        '
        'FilterOption4
        '
        Me.FilterOption4.AutoSize = True
        Me.FilterOption4.Location = New System.Drawing.Point(313, 40)
        Me.FilterOption4.Name = "CheckBox4"
        Me.FilterOption4.Size = New System.Drawing.Size(97, 20)
        Me.FilterOption4.TabIndex = 3
        Me.FilterOption4.Text = "Donnerstag"
        Me.FilterOption4.UseVisualStyleBackColor = True
        '
        'FilterOption3
        '
        Me.FilterOption3.AutoSize = True
        Me.FilterOption3.Location = New System.Drawing.Point(210, 40)
        Me.FilterOption3.Name = "CheckBox3"
        Me.FilterOption3.Size = New System.Drawing.Size(78, 20)
        Me.FilterOption3.TabIndex = 2
        Me.FilterOption3.Text = "Mittwoch"
        Me.FilterOption3.UseVisualStyleBackColor = True
        '
        'FilterOption2
        '
        Me.FilterOption2.AutoSize = True
        Me.FilterOption2.Location = New System.Drawing.Point(114, 40)
        Me.FilterOption2.Name = "CheckBox2"
        Me.FilterOption2.Size = New System.Drawing.Size(81, 20)
        Me.FilterOption2.TabIndex = 1
        Me.FilterOption2.Text = "Freitag "
        Me.FilterOption2.UseVisualStyleBackColor = True
        '
        'FilterOption1
        '
        Me.FilterOption1.AutoSize = True
        Me.FilterOption1.Location = New System.Drawing.Point(21, 40)
        Me.FilterOption1.Name = "CheckBox1"
        Me.FilterOption1.Size = New System.Drawing.Size(72, 20)
        Me.FilterOption1.TabIndex = 0
        Me.FilterOption1.Text = "Sonntag"
        Me.FilterOption1.UseVisualStyleBackColor = True
        '
        'FolderSettingsControl2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.OptionsGroup)
        Me.Controls.Add(Me.HeadingLabel)
        Me.Controls.Add(Me.FoldersGroup)
        Me.Name = "be"
        Me.Size = New System.Drawing.Size(854, 606)
        Me.FoldersGroup.ResumeLayout(False)
        Me.FoldersGroup.PerformLayout()
        CType(Me.BrowseImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FolderContextMenu.ResumeLayout(False)
        Me.OptionsGroup.ResumeLayout(False)
        Me.OptionsGroup.PerformLayout()
        CType(Me.MinuteUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HourUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FoldersGroup As System.Windows.Forms.GroupBox
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents BrowseImage As System.Windows.Forms.PictureBox
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents FolderList As System.Windows.Forms.ListBox
    Friend WithEvents HeadingLabel As System.Windows.Forms.Label
    Friend WithEvents FolderContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents MinuteLabel As System.Windows.Forms.Label
    Friend WithEvents MinuteUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents HourLabel As System.Windows.Forms.Label
    Friend WithEvents HourUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents TimesLabel As System.Windows.Forms.Label
    Friend WithEvents FilterOption7 As System.Windows.Forms.CheckBox
    Friend WithEvents FilterOption6 As System.Windows.Forms.CheckBox
    Friend WithEvents FilterOption5 As System.Windows.Forms.CheckBox
    Friend WithEvents FilterOption4 As System.Windows.Forms.CheckBox
    Friend WithEvents FilterOption3 As System.Windows.Forms.CheckBox
    Friend WithEvents FilterOption2 As System.Windows.Forms.CheckBox
    Friend WithEvents FilterOption1 As System.Windows.Forms.CheckBox

End Class
