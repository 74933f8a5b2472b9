<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Main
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

    'Wird vom Windows Form Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Main))
        Me.GroupBox_FilesToRename = New System.Windows.Forms.GroupBox()
        Me.Button_Remove = New System.Windows.Forms.Button()
        Me.Label_NumberOfFilesToRenameValue = New System.Windows.Forms.Label()
        Me.Label_NumberOfFilesToRename = New System.Windows.Forms.Label()
        Me.Button_Select = New System.Windows.Forms.Button()
        Me.ListBox_FilesToRename = New System.Windows.Forms.ListBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.GroupBox_FileNameSettings = New System.Windows.Forms.GroupBox()
        Me.RadioButton_Rename = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel_Replace = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel_Replace = New System.Windows.Forms.Panel()
        Me.TextBox_Replace = New System.Windows.Forms.TextBox()
        Me.RadioButton_Replace = New System.Windows.Forms.RadioButton()
        Me.Panel_With = New System.Windows.Forms.Panel()
        Me.TextBox_With = New System.Windows.Forms.TextBox()
        Me.Label_With = New System.Windows.Forms.Label()
        Me.TextBox_Rename = New System.Windows.Forms.TextBox()
        Me.Button_Stop = New System.Windows.Forms.Button()
        Me.Button_Start = New System.Windows.Forms.Button()
        Me.LinkLabel_TL = New System.Windows.Forms.LinkLabel()
        Me.Button_Undo = New System.Windows.Forms.Button()
        Me.GroupBox_FilesToRename.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox_FileNameSettings.SuspendLayout()
        Me.TableLayoutPanel_Replace.SuspendLayout()
        Me.Panel_Replace.SuspendLayout()
        Me.Panel_With.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_FilesToRename
        '
        Me.GroupBox_FilesToRename.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_FilesToRename.Controls.Add(Me.Button_Remove)
        Me.GroupBox_FilesToRename.Controls.Add(Me.Label_NumberOfFilesToRenameValue)
        Me.GroupBox_FilesToRename.Controls.Add(Me.Label_NumberOfFilesToRename)
        Me.GroupBox_FilesToRename.Controls.Add(Me.Button_Select)
        Me.GroupBox_FilesToRename.Controls.Add(Me.ListBox_FilesToRename)
        Me.GroupBox_FilesToRename.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox_FilesToRename.Name = "GroupBox_FilesToRename"
        Me.GroupBox_FilesToRename.Size = New System.Drawing.Size(480, 318)
        Me.GroupBox_FilesToRename.TabIndex = 0
        Me.GroupBox_FilesToRename.TabStop = False
        Me.GroupBox_FilesToRename.Text = "Files to rename"
        '
        'Button_Remove
        '
        Me.Button_Remove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Remove.Enabled = False
        Me.Button_Remove.Location = New System.Drawing.Point(76, 289)
        Me.Button_Remove.Name = "Button_Remove"
        Me.Button_Remove.Size = New System.Drawing.Size(64, 23)
        Me.Button_Remove.TabIndex = 2
        Me.Button_Remove.Text = "Remove"
        Me.Button_Remove.UseVisualStyleBackColor = True
        '
        'Label_NumberOfFilesToRenameValue
        '
        Me.Label_NumberOfFilesToRenameValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_NumberOfFilesToRenameValue.Location = New System.Drawing.Point(407, 294)
        Me.Label_NumberOfFilesToRenameValue.Name = "Label_NumberOfFilesToRenameValue"
        Me.Label_NumberOfFilesToRenameValue.Size = New System.Drawing.Size(67, 13)
        Me.Label_NumberOfFilesToRenameValue.TabIndex = 4
        Me.Label_NumberOfFilesToRenameValue.Text = "0"
        Me.Label_NumberOfFilesToRenameValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_NumberOfFilesToRename
        '
        Me.Label_NumberOfFilesToRename.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_NumberOfFilesToRename.AutoSize = True
        Me.Label_NumberOfFilesToRename.Location = New System.Drawing.Point(271, 294)
        Me.Label_NumberOfFilesToRename.Name = "Label_NumberOfFilesToRename"
        Me.Label_NumberOfFilesToRename.Size = New System.Drawing.Size(130, 13)
        Me.Label_NumberOfFilesToRename.TabIndex = 3
        Me.Label_NumberOfFilesToRename.Text = "Number of files to rename:"
        '
        'Button_Select
        '
        Me.Button_Select.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Select.Location = New System.Drawing.Point(6, 289)
        Me.Button_Select.Name = "Button_Select"
        Me.Button_Select.Size = New System.Drawing.Size(64, 23)
        Me.Button_Select.TabIndex = 1
        Me.Button_Select.Text = "Select ..."
        Me.Button_Select.UseVisualStyleBackColor = True
        '
        'ListBox_FilesToRename
        '
        Me.ListBox_FilesToRename.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox_FilesToRename.FormattingEnabled = True
        Me.ListBox_FilesToRename.Location = New System.Drawing.Point(6, 19)
        Me.ListBox_FilesToRename.Name = "ListBox_FilesToRename"
        Me.ListBox_FilesToRename.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox_FilesToRename.Size = New System.Drawing.Size(468, 264)
        Me.ListBox_FilesToRename.Sorted = True
        Me.ListBox_FilesToRename.TabIndex = 0
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Multiselect = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripProgressBar1})
        Me.StatusStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 451)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(504, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(42, 17)
        Me.ToolStripStatusLabel1.Text = "Ready."
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'GroupBox_FileNameSettings
        '
        Me.GroupBox_FileNameSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_FileNameSettings.Controls.Add(Me.RadioButton_Rename)
        Me.GroupBox_FileNameSettings.Controls.Add(Me.TableLayoutPanel_Replace)
        Me.GroupBox_FileNameSettings.Controls.Add(Me.TextBox_Rename)
        Me.GroupBox_FileNameSettings.Location = New System.Drawing.Point(12, 336)
        Me.GroupBox_FileNameSettings.Name = "GroupBox_FileNameSettings"
        Me.GroupBox_FileNameSettings.Size = New System.Drawing.Size(480, 83)
        Me.GroupBox_FileNameSettings.TabIndex = 1
        Me.GroupBox_FileNameSettings.TabStop = False
        Me.GroupBox_FileNameSettings.Text = "File name settings"
        '
        'RadioButton_Rename
        '
        Me.RadioButton_Rename.AutoSize = True
        Me.RadioButton_Rename.Checked = True
        Me.RadioButton_Rename.Location = New System.Drawing.Point(12, 20)
        Me.RadioButton_Rename.Name = "RadioButton_Rename"
        Me.RadioButton_Rename.Size = New System.Drawing.Size(65, 17)
        Me.RadioButton_Rename.TabIndex = 0
        Me.RadioButton_Rename.TabStop = True
        Me.RadioButton_Rename.Text = "Rename"
        Me.RadioButton_Rename.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Replace
        '
        Me.TableLayoutPanel_Replace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel_Replace.ColumnCount = 2
        Me.TableLayoutPanel_Replace.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Replace.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Replace.Controls.Add(Me.Panel_Replace, 0, 0)
        Me.TableLayoutPanel_Replace.Controls.Add(Me.Panel_With, 1, 0)
        Me.TableLayoutPanel_Replace.Location = New System.Drawing.Point(6, 45)
        Me.TableLayoutPanel_Replace.Name = "TableLayoutPanel_Replace"
        Me.TableLayoutPanel_Replace.RowCount = 1
        Me.TableLayoutPanel_Replace.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_Replace.Size = New System.Drawing.Size(468, 32)
        Me.TableLayoutPanel_Replace.TabIndex = 2
        '
        'Panel_Replace
        '
        Me.Panel_Replace.Controls.Add(Me.TextBox_Replace)
        Me.Panel_Replace.Controls.Add(Me.RadioButton_Replace)
        Me.Panel_Replace.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Replace.Location = New System.Drawing.Point(3, 3)
        Me.Panel_Replace.Name = "Panel_Replace"
        Me.Panel_Replace.Size = New System.Drawing.Size(228, 26)
        Me.Panel_Replace.TabIndex = 0
        '
        'TextBox_Replace
        '
        Me.TextBox_Replace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Replace.Enabled = False
        Me.TextBox_Replace.Location = New System.Drawing.Point(74, 3)
        Me.TextBox_Replace.Name = "TextBox_Replace"
        Me.TextBox_Replace.Size = New System.Drawing.Size(151, 20)
        Me.TextBox_Replace.TabIndex = 1
        '
        'RadioButton_Replace
        '
        Me.RadioButton_Replace.AutoSize = True
        Me.RadioButton_Replace.Location = New System.Drawing.Point(3, 4)
        Me.RadioButton_Replace.Name = "RadioButton_Replace"
        Me.RadioButton_Replace.Size = New System.Drawing.Size(65, 17)
        Me.RadioButton_Replace.TabIndex = 0
        Me.RadioButton_Replace.TabStop = True
        Me.RadioButton_Replace.Text = "Replace"
        Me.RadioButton_Replace.UseVisualStyleBackColor = True
        '
        'Panel_With
        '
        Me.Panel_With.Controls.Add(Me.TextBox_With)
        Me.Panel_With.Controls.Add(Me.Label_With)
        Me.Panel_With.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_With.Enabled = False
        Me.Panel_With.Location = New System.Drawing.Point(237, 3)
        Me.Panel_With.Name = "Panel_With"
        Me.Panel_With.Size = New System.Drawing.Size(228, 26)
        Me.Panel_With.TabIndex = 1
        '
        'TextBox_With
        '
        Me.TextBox_With.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_With.Location = New System.Drawing.Point(35, 3)
        Me.TextBox_With.Name = "TextBox_With"
        Me.TextBox_With.Size = New System.Drawing.Size(190, 20)
        Me.TextBox_With.TabIndex = 1
        '
        'Label_With
        '
        Me.Label_With.AutoSize = True
        Me.Label_With.Location = New System.Drawing.Point(3, 6)
        Me.Label_With.Name = "Label_With"
        Me.Label_With.Size = New System.Drawing.Size(26, 13)
        Me.Label_With.TabIndex = 0
        Me.Label_With.Text = "with"
        '
        'TextBox_Rename
        '
        Me.TextBox_Rename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Rename.Location = New System.Drawing.Point(83, 19)
        Me.TextBox_Rename.Name = "TextBox_Rename"
        Me.TextBox_Rename.Size = New System.Drawing.Size(385, 20)
        Me.TextBox_Rename.TabIndex = 1
        '
        'Button_Stop
        '
        Me.Button_Stop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Stop.Enabled = False
        Me.Button_Stop.Location = New System.Drawing.Point(358, 425)
        Me.Button_Stop.Name = "Button_Stop"
        Me.Button_Stop.Size = New System.Drawing.Size(64, 23)
        Me.Button_Stop.TabIndex = 3
        Me.Button_Stop.Text = "Stop"
        Me.Button_Stop.UseVisualStyleBackColor = True
        '
        'Button_Start
        '
        Me.Button_Start.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Start.Enabled = False
        Me.Button_Start.Location = New System.Drawing.Point(288, 425)
        Me.Button_Start.Name = "Button_Start"
        Me.Button_Start.Size = New System.Drawing.Size(64, 23)
        Me.Button_Start.TabIndex = 2
        Me.Button_Start.Text = "Start"
        Me.Button_Start.UseVisualStyleBackColor = True
        '
        'LinkLabel_TL
        '
        Me.LinkLabel_TL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel_TL.AutoSize = True
        Me.LinkLabel_TL.Location = New System.Drawing.Point(12, 430)
        Me.LinkLabel_TL.Name = "LinkLabel_TL"
        Me.LinkLabel_TL.Size = New System.Drawing.Size(120, 13)
        Me.LinkLabel_TL.TabIndex = 5
        Me.LinkLabel_TL.TabStop = True
        Me.LinkLabel_TL.Text = "www.author-site.example"
        '
        'Button_Undo
        '
        Me.Button_Undo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Undo.Location = New System.Drawing.Point(428, 425)
        Me.Button_Undo.Name = "Button_Undo"
        Me.Button_Undo.Size = New System.Drawing.Size(64, 23)
        Me.Button_Undo.TabIndex = 4
        Me.Button_Undo.Text = "Undo"
        Me.Button_Undo.UseVisualStyleBackColor = True
        '
        'Form_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(504, 473)
        Me.Controls.Add(Me.LinkLabel_TL)
        Me.Controls.Add(Me.Button_Start)
        Me.Controls.Add(Me.GroupBox_FileNameSettings)
        Me.Controls.Add(Me.Button_Stop)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox_FilesToRename)
        Me.Controls.Add(Me.Button_Undo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CALTADEX File Numberer 4.0.2"
        Me.GroupBox_FilesToRename.ResumeLayout(False)
        Me.GroupBox_FilesToRename.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox_FileNameSettings.ResumeLayout(False)
        Me.GroupBox_FileNameSettings.PerformLayout()
        Me.TableLayoutPanel_Replace.ResumeLayout(False)
        Me.Panel_Replace.ResumeLayout(False)
        Me.Panel_Replace.PerformLayout()
        Me.Panel_With.ResumeLayout(False)
        Me.Panel_With.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox_FilesToRename As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox_FilesToRename As System.Windows.Forms.ListBox
    Friend WithEvents Button_Select As System.Windows.Forms.Button
    Friend WithEvents Label_NumberOfFilesToRenameValue As System.Windows.Forms.Label
    Friend WithEvents Label_NumberOfFilesToRename As System.Windows.Forms.Label
    Friend WithEvents Button_Remove As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents GroupBox_FileNameSettings As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel_Replace As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel_Replace As System.Windows.Forms.Panel
    Friend WithEvents RadioButton_Replace As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox_Replace As System.Windows.Forms.TextBox
    Friend WithEvents Panel_With As System.Windows.Forms.Panel
    Friend WithEvents Label_With As System.Windows.Forms.Label
    Friend WithEvents TextBox_With As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton_Rename As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox_Rename As System.Windows.Forms.TextBox
    Friend WithEvents Button_Start As System.Windows.Forms.Button
    Friend WithEvents LinkLabel_TL As System.Windows.Forms.LinkLabel
    Friend WithEvents Button_Undo As System.Windows.Forms.Button
    Friend WithEvents Button_Stop As System.Windows.Forms.Button

End Class
