<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSearch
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSearch))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.PanelQuery = New System.Windows.Forms.Panel
        Me.Labelquery0 = New System.Windows.Forms.Label
        Me.labelquery3 = New System.Windows.Forms.Label
        Me.labelquery2 = New System.Windows.Forms.Label
        Me.labelquery1 = New System.Windows.Forms.Label
        Me.TextBoxCriteria = New System.Windows.Forms.TextBox
        Me.ComboBoxAndOr = New System.Windows.Forms.ComboBox
        Me.ComboBoxOptions = New System.Windows.Forms.ComboBox
        Me.ComboBoxFields = New System.Windows.Forms.ComboBox
        Me.ButtonSearch = New System.Windows.Forms.Button
        Me.ButtonEdit = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonView = New System.Windows.Forms.Button
        Me.ButtonDetail = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.ButtonApps = New System.Windows.Forms.Button
        Me.ContextMenuStripApps = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.App1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.App2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.App3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.App4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.App5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.App6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.App7ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.App8ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripEdit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditCellToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.DeleteRecordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckBoxViewer = New System.Windows.Forms.CheckBox
        Me.LabelDatabase = New System.Windows.Forms.Label
        Me.LabelLastSQL = New System.Windows.Forms.Label
        Me.LabelCount = New System.Windows.Forms.Label
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelQuery.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ContextMenuStripApps.SuspendLayout()
        Me.ContextMenuStripEdit.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(-1, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(466, 280)
        Me.DataGridView1.TabIndex = 2
        '
        'PanelQuery
        '
        Me.PanelQuery.Controls.Add(Me.Labelquery0)
        Me.PanelQuery.Controls.Add(Me.labelquery3)
        Me.PanelQuery.Controls.Add(Me.labelquery2)
        Me.PanelQuery.Controls.Add(Me.labelquery1)
        Me.PanelQuery.Location = New System.Drawing.Point(8, 24)
        Me.PanelQuery.Name = "PanelQuery"
        Me.PanelQuery.Size = New System.Drawing.Size(480, 134)
        Me.PanelQuery.TabIndex = 25
        '
        'Labelquery0
        '
        Me.Labelquery0.AutoSize = True
        Me.Labelquery0.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelquery0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.Labelquery0.Location = New System.Drawing.Point(19, 4)
        Me.Labelquery0.Name = "Labelquery0"
        Me.Labelquery0.Size = New System.Drawing.Size(51, 17)
        Me.Labelquery0.TabIndex = 3
        Me.Labelquery0.Text = "And/Or"
        '
        'labelquery3
        '
        Me.labelquery3.AutoSize = True
        Me.labelquery3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelquery3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.labelquery3.Location = New System.Drawing.Point(272, 4)
        Me.labelquery3.Name = "labelquery3"
        Me.labelquery3.Size = New System.Drawing.Size(50, 17)
        Me.labelquery3.TabIndex = 2
        Me.labelquery3.Text = "Criteria"
        Me.ToolTip1.SetToolTip(Me.labelquery3, "Type '%' to retrieve all records")
        '
        'labelquery2
        '
        Me.labelquery2.AutoSize = True
        Me.labelquery2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelquery2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.labelquery2.Location = New System.Drawing.Point(168, 4)
        Me.labelquery2.Name = "labelquery2"
        Me.labelquery2.Size = New System.Drawing.Size(95, 17)
        Me.labelquery2.TabIndex = 1
        Me.labelquery2.Text = "Search options"
        '
        'labelquery1
        '
        Me.labelquery1.AutoSize = True
        Me.labelquery1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelquery1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.labelquery1.Location = New System.Drawing.Point(80, 4)
        Me.labelquery1.Name = "labelquery1"
        Me.labelquery1.Size = New System.Drawing.Size(82, 17)
        Me.labelquery1.TabIndex = 0
        Me.labelquery1.Text = "Search fields"
        '
        'TextBoxCriteria
        '
        Me.TextBoxCriteria.Location = New System.Drawing.Point(448, 93)
        Me.TextBoxCriteria.Name = "TextBoxCriteria"
        Me.TextBoxCriteria.Size = New System.Drawing.Size(82, 20)
        Me.TextBoxCriteria.TabIndex = 23
        Me.TextBoxCriteria.TabStop = False
        Me.TextBoxCriteria.Visible = False
        '
        'ComboBoxAndOr
        '
        Me.ComboBoxAndOr.FormattingEnabled = True
        Me.ComboBoxAndOr.Location = New System.Drawing.Point(425, 12)
        Me.ComboBoxAndOr.Name = "ComboBoxAndOr"
        Me.ComboBoxAndOr.Size = New System.Drawing.Size(99, 21)
        Me.ComboBoxAndOr.TabIndex = 22
        Me.ComboBoxAndOr.TabStop = False
        Me.ComboBoxAndOr.Visible = False
        '
        'ComboBoxOptions
        '
        Me.ComboBoxOptions.FormattingEnabled = True
        Me.ComboBoxOptions.Location = New System.Drawing.Point(484, 66)
        Me.ComboBoxOptions.Name = "ComboBoxOptions"
        Me.ComboBoxOptions.Size = New System.Drawing.Size(69, 21)
        Me.ComboBoxOptions.TabIndex = 21
        Me.ComboBoxOptions.TabStop = False
        Me.ComboBoxOptions.Visible = False
        '
        'ComboBoxFields
        '
        Me.ComboBoxFields.FormattingEnabled = True
        Me.ComboBoxFields.Location = New System.Drawing.Point(484, 39)
        Me.ComboBoxFields.Name = "ComboBoxFields"
        Me.ComboBoxFields.Size = New System.Drawing.Size(91, 21)
        Me.ComboBoxFields.TabIndex = 20
        Me.ComboBoxFields.TabStop = False
        Me.ComboBoxFields.Visible = False
        '
        'ButtonSearch
        '
        Me.ButtonSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonSearch.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.ButtonSearch.Image = CType(resources.GetObject("ButtonSearch.Image"), System.Drawing.Image)
        Me.ButtonSearch.Location = New System.Drawing.Point(430, 164)
        Me.ButtonSearch.Name = "ButtonSearch"
        Me.ButtonSearch.Size = New System.Drawing.Size(84, 32)
        Me.ButtonSearch.TabIndex = 26
        Me.ButtonSearch.TabStop = False
        Me.ButtonSearch.UseVisualStyleBackColor = True
        '
        'ButtonEdit
        '
        Me.ButtonEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonEdit.Enabled = False
        Me.ButtonEdit.Location = New System.Drawing.Point(150, 502)
        Me.ButtonEdit.Name = "ButtonEdit"
        Me.ButtonEdit.Size = New System.Drawing.Size(84, 24)
        Me.ButtonEdit.TabIndex = 28
        Me.ButtonEdit.TabStop = False
        Me.ButtonEdit.Text = "Edit"
        Me.ToolTip1.SetToolTip(Me.ButtonEdit, "There are two methods of editing;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "please read user guide.")
        Me.ButtonEdit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(6, 179)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 17)
        Me.Label1.TabIndex = 132
        Me.Label1.Text = "Clipboard?"
        '
        'ButtonView
        '
        Me.ButtonView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonView.Enabled = False
        Me.ButtonView.Location = New System.Drawing.Point(432, 502)
        Me.ButtonView.Name = "ButtonView"
        Me.ButtonView.Size = New System.Drawing.Size(84, 24)
        Me.ButtonView.TabIndex = 133
        Me.ButtonView.Text = "View file"
        Me.ToolTip1.SetToolTip(Me.ButtonView, "Open and view the reference file")
        Me.ButtonView.UseVisualStyleBackColor = True
        '
        'ButtonDetail
        '
        Me.ButtonDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonDetail.Enabled = False
        Me.ButtonDetail.Location = New System.Drawing.Point(8, 502)
        Me.ButtonDetail.Name = "ButtonDetail"
        Me.ButtonDetail.Size = New System.Drawing.Size(84, 24)
        Me.ButtonDetail.TabIndex = 134
        Me.ButtonDetail.Text = "Detail"
        Me.ToolTip1.SetToolTip(Me.ButtonDetail, "See detail of selected row," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "copy to clipboard" & _
                " option," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "see last SQL string")
        Me.ButtonDetail.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Panel1.Controls.Add(Me.DataGridView1)
        Me.Panel1.Location = New System.Drawing.Point(9, 204)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(524, 290)
        Me.Panel1.TabIndex = 135
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(114, 179)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 17)
        Me.Label2.TabIndex = 136
        Me.Label2.Text = "Customize table?"
        '
        'ButtonApps
        '
        Me.ButtonApps.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonApps.Enabled = False
        Me.ButtonApps.Location = New System.Drawing.Point(292, 502)
        Me.ButtonApps.Name = "ButtonApps"
        Me.ButtonApps.Size = New System.Drawing.Size(84, 24)
        Me.ButtonApps.TabIndex = 138
        Me.ButtonApps.Text = "Apps"
        Me.ToolTip1.SetToolTip(Me.ButtonApps, "Open the referenced file " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in a linked application")
        Me.ButtonApps.UseVisualStyleBackColor = True
        '
        'ContextMenuStripApps
        '
        Me.ContextMenuStripApps.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuStripApps.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.App1ToolStripMenuItem, Me.App2ToolStripMenuItem, Me.App3ToolStripMenuItem, Me.App4ToolStripMenuItem, Me.App5ToolStripMenuItem, Me.App6ToolStripMenuItem, Me.App7ToolStripMenuItem, Me.App8ToolStripMenuItem})
        Me.ContextMenuStripApps.Name = "ContextMenuStripApps"
        Me.ContextMenuStripApps.Size = New System.Drawing.Size(118, 212)
        '
        'App1ToolStripMenuItem
        '
        Me.App1ToolStripMenuItem.Name = "App1ToolStripMenuItem"
        Me.App1ToolStripMenuItem.Size = New System.Drawing.Size(117, 26)
        Me.App1ToolStripMenuItem.Text = "App1"
        '
        'App2ToolStripMenuItem
        '
        Me.App2ToolStripMenuItem.Name = "App2ToolStripMenuItem"
        Me.App2ToolStripMenuItem.Size = New System.Drawing.Size(117, 26)
        Me.App2ToolStripMenuItem.Text = "App2"
        '
        'App3ToolStripMenuItem
        '
        Me.App3ToolStripMenuItem.Name = "App3ToolStripMenuItem"
        Me.App3ToolStripMenuItem.Size = New System.Drawing.Size(117, 26)
        Me.App3ToolStripMenuItem.Text = "App3"
        '
        'App4ToolStripMenuItem
        '
        Me.App4ToolStripMenuItem.Name = "App4ToolStripMenuItem"
        Me.App4ToolStripMenuItem.Size = New System.Drawing.Size(117, 26)
        Me.App4ToolStripMenuItem.Text = "App4"
        '
        'App5ToolStripMenuItem
        '
        Me.App5ToolStripMenuItem.Name = "App5ToolStripMenuItem"
        Me.App5ToolStripMenuItem.Size = New System.Drawing.Size(117, 26)
        Me.App5ToolStripMenuItem.Text = "App5"
        '
        'App6ToolStripMenuItem
        '
        Me.App6ToolStripMenuItem.Name = "App6ToolStripMenuItem"
        Me.App6ToolStripMenuItem.Size = New System.Drawing.Size(117, 26)
        Me.App6ToolStripMenuItem.Text = "App6"
        '
        'App7ToolStripMenuItem
        '
        Me.App7ToolStripMenuItem.Name = "App7ToolStripMenuItem"
        Me.App7ToolStripMenuItem.Size = New System.Drawing.Size(117, 26)
        Me.App7ToolStripMenuItem.Text = "App7"
        '
        'App8ToolStripMenuItem
        '
        Me.App8ToolStripMenuItem.Name = "App8ToolStripMenuItem"
        Me.App8ToolStripMenuItem.Size = New System.Drawing.Size(117, 26)
        Me.App8ToolStripMenuItem.Text = "App8"
        '
        'ContextMenuStripEdit
        '
        Me.ContextMenuStripEdit.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuStripEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditCellToolStripMenuItem, Me.ToolStripSeparator1, Me.DeleteRecordToolStripMenuItem})
        Me.ContextMenuStripEdit.Name = "ContextMenuStripEdit"
        Me.ContextMenuStripEdit.Size = New System.Drawing.Size(183, 62)
        '
        'EditCellToolStripMenuItem
        '
        Me.EditCellToolStripMenuItem.Name = "EditCellToolStripMenuItem"
        Me.EditCellToolStripMenuItem.Size = New System.Drawing.Size(182, 26)
        Me.EditCellToolStripMenuItem.Text = "Edit cell..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(179, 6)
        '
        'DeleteRecordToolStripMenuItem
        '
        Me.DeleteRecordToolStripMenuItem.Name = "DeleteRecordToolStripMenuItem"
        Me.DeleteRecordToolStripMenuItem.Size = New System.Drawing.Size(182, 26)
        Me.DeleteRecordToolStripMenuItem.Text = "Delete record..."
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'CheckBoxViewer
        '
        Me.CheckBoxViewer.AutoSize = True
        Me.CheckBoxViewer.Checked = True
        Me.CheckBoxViewer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxViewer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxViewer.Location = New System.Drawing.Point(367, 9)
        Me.CheckBoxViewer.Name = "CheckBoxViewer"
        Me.CheckBoxViewer.Size = New System.Drawing.Size(112, 17)
        Me.CheckBoxViewer.TabIndex = 142
        Me.CheckBoxViewer.TabStop = False
        Me.CheckBoxViewer.Text = "Viewer: Integrated"
        Me.ToolTip1.SetToolTip(Me.CheckBoxViewer, "Integrated image viewer " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or system default viewer")
        Me.CheckBoxViewer.UseVisualStyleBackColor = True
        '
        'LabelDatabase
        '
        Me.LabelDatabase.AutoSize = True
        Me.LabelDatabase.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDatabase.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(71, Byte), Integer), CType(CType(121, Byte), Integer))
        Me.LabelDatabase.Location = New System.Drawing.Point(4, 4)
        Me.LabelDatabase.Name = "LabelDatabase"
        Me.LabelDatabase.Size = New System.Drawing.Size(59, 21)
        Me.LabelDatabase.TabIndex = 139
        Me.LabelDatabase.Text = "Search"
        '
        'LabelLastSQL
        '
        Me.LabelLastSQL.AutoSize = True
        Me.LabelLastSQL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelLastSQL.Enabled = False
        Me.LabelLastSQL.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLastSQL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.LabelLastSQL.Location = New System.Drawing.Point(258, 179)
        Me.LabelLastSQL.Name = "LabelLastSQL"
        Me.LabelLastSQL.Size = New System.Drawing.Size(95, 17)
        Me.LabelLastSQL.TabIndex = 140
        Me.LabelLastSQL.Text = "Last SQL string"
        '
        'LabelCount
        '
        Me.LabelCount.AutoSize = True
        Me.LabelCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.LabelCount.Location = New System.Drawing.Point(6, 164)
        Me.LabelCount.Name = "LabelCount"
        Me.LabelCount.Size = New System.Drawing.Size(77, 13)
        Me.LabelCount.TabIndex = 141
        Me.LabelCount.Text = "Records listed:"
        Me.LabelCount.Visible = False
        '
        'FormSearch
        '
        Me.AcceptButton = Me.ButtonSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(538, 538)
        Me.ControlBox = False
        Me.Controls.Add(Me.CheckBoxViewer)
        Me.Controls.Add(Me.LabelCount)
        Me.Controls.Add(Me.LabelLastSQL)
        Me.Controls.Add(Me.LabelDatabase)
        Me.Controls.Add(Me.ButtonApps)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ButtonDetail)
        Me.Controls.Add(Me.ButtonView)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBoxOptions)
        Me.Controls.Add(Me.ComboBoxFields)
        Me.Controls.Add(Me.ButtonEdit)
        Me.Controls.Add(Me.ButtonSearch)
        Me.Controls.Add(Me.PanelQuery)
        Me.Controls.Add(Me.TextBoxCriteria)
        Me.Controls.Add(Me.ComboBoxAndOr)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSearch"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelQuery.ResumeLayout(False)
        Me.PanelQuery.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ContextMenuStripApps.ResumeLayout(False)
        Me.ContextMenuStripEdit.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents PanelQuery As System.Windows.Forms.Panel
    Friend WithEvents Labelquery0 As System.Windows.Forms.Label
    Friend WithEvents labelquery3 As System.Windows.Forms.Label
    Friend WithEvents labelquery2 As System.Windows.Forms.Label
    Friend WithEvents labelquery1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxCriteria As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxAndOr As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxOptions As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxFields As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents ButtonEdit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonView As System.Windows.Forms.Button
    Friend WithEvents ButtonDetail As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonApps As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStripApps As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents App1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents App2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents App3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents App4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents App5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents App6ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents App7ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents App8ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripEdit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EditCellToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteRecordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LabelDatabase As System.Windows.Forms.Label
    Friend WithEvents LabelLastSQL As System.Windows.Forms.Label
    Friend WithEvents LabelCount As System.Windows.Forms.Label
    Friend WithEvents CheckBoxViewer As System.Windows.Forms.CheckBox
End Class
