<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormIndexing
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormIndexing))
        Me.PanelIndexing = New System.Windows.Forms.Panel()
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ButtonConfirm = New System.Windows.Forms.Button()
        Me.LabelBit = New System.Windows.Forms.Label()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ButtonOpenImage = New System.Windows.Forms.Button()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.ButtonUpdate = New System.Windows.Forms.Button()
        Me.ButtonNextImage = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckBoxViewer = New System.Windows.Forms.CheckBox()
        Me.ButtonDatePicker = New System.Windows.Forms.Button()
        Me.ButtonUndo = New System.Windows.Forms.Button()
        Me.ButtonRepeat = New System.Windows.Forms.Button()
        Me.ContextMenuStripOptions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenByPrimaryKeyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RepeatEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatabaseLookupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilePathToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.OKInsertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.NextPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviousPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Rotate90ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Rotate270ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChangeDisplayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseAdobeViewerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonOptions = New System.Windows.Forms.Button()
        Me.LabelPosted = New System.Windows.Forms.Label()
        Me.PanelConfirm = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxMaster = New System.Windows.Forms.CheckBox()
        Me.LabelDatabase = New System.Windows.Forms.Label()
        Me.MaskedTextBox1 = New System.Windows.Forms.MaskedTextBox()
        Me.OpenFileDialog3 = New System.Windows.Forms.OpenFileDialog()
        Me.PanelIndexing.SuspendLayout()
        Me.ContextMenuStripOptions.SuspendLayout()
        Me.PanelConfirm.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelIndexing
        '
        Me.PanelIndexing.AutoScroll = True
        Me.PanelIndexing.AutoScrollMargin = New System.Drawing.Size(0, 6)
        Me.PanelIndexing.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelIndexing.Controls.Add(Me.MonthCalendar1)
        Me.PanelIndexing.Controls.Add(Me.ListBox1)
        Me.PanelIndexing.Location = New System.Drawing.Point(16, 30)
        Me.PanelIndexing.Name = "PanelIndexing"
        Me.PanelIndexing.Size = New System.Drawing.Size(320, 430)
        Me.PanelIndexing.TabIndex = 22
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.Location = New System.Drawing.Point(53, 202)
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.TabIndex = 37
        Me.MonthCalendar1.TabStop = False
        Me.MonthCalendar1.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ListBox1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 17
        Me.ListBox1.Location = New System.Drawing.Point(151, -1)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(160, 191)
        Me.ListBox1.TabIndex = 26
        Me.ListBox1.TabStop = False
        Me.ListBox1.Visible = False
        '
        'ButtonConfirm
        '
        Me.ButtonConfirm.BackColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.ButtonConfirm.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonConfirm.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonConfirm.ForeColor = System.Drawing.Color.White
        Me.ButtonConfirm.Location = New System.Drawing.Point(0, 21)
        Me.ButtonConfirm.Name = "ButtonConfirm"
        Me.ButtonConfirm.Size = New System.Drawing.Size(80, 26)
        Me.ButtonConfirm.TabIndex = 28
        Me.ButtonConfirm.TabStop = False
        Me.ButtonConfirm.Text = "OK Insert"
        Me.ButtonConfirm.UseVisualStyleBackColor = False
        '
        'LabelBit
        '
        Me.LabelBit.AutoSize = True
        Me.LabelBit.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelBit.ForeColor = System.Drawing.Color.Red
        Me.LabelBit.Location = New System.Drawing.Point(351, 274)
        Me.LabelBit.Name = "LabelBit"
        Me.LabelBit.Size = New System.Drawing.Size(47, 15)
        Me.LabelBit.TabIndex = 30
        Me.LabelBit.Text = "xxxxxxxx"
        '
        'ButtonClear
        '
        Me.ButtonClear.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ButtonClear.Location = New System.Drawing.Point(86, 21)
        Me.ButtonClear.Name = "ButtonClear"
        Me.ButtonClear.Size = New System.Drawing.Size(80, 26)
        Me.ButtonClear.TabIndex = 39
        Me.ButtonClear.TabStop = False
        Me.ButtonClear.Text = "Clear"
        Me.ButtonClear.UseVisualStyleBackColor = True
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Enabled = False
        Me.ButtonDelete.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ButtonDelete.Location = New System.Drawing.Point(86, 53)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(80, 26)
        Me.ButtonDelete.TabIndex = 42
        Me.ButtonDelete.TabStop = False
        Me.ButtonDelete.Text = "Delete"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'ButtonOpenImage
        '
        Me.ButtonOpenImage.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ButtonOpenImage.Location = New System.Drawing.Point(6, 20)
        Me.ButtonOpenImage.Name = "ButtonOpenImage"
        Me.ButtonOpenImage.Size = New System.Drawing.Size(80, 26)
        Me.ButtonOpenImage.TabIndex = 44
        Me.ButtonOpenImage.TabStop = False
        Me.ButtonOpenImage.Text = "View file"
        Me.ToolTip1.SetToolTip(Me.ButtonOpenImage, "Document management")
        Me.ButtonOpenImage.UseVisualStyleBackColor = True
        '
        'ButtonUpdate
        '
        Me.ButtonUpdate.Enabled = False
        Me.ButtonUpdate.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ButtonUpdate.Location = New System.Drawing.Point(0, 53)
        Me.ButtonUpdate.Name = "ButtonUpdate"
        Me.ButtonUpdate.Size = New System.Drawing.Size(80, 26)
        Me.ButtonUpdate.TabIndex = 45
        Me.ButtonUpdate.TabStop = False
        Me.ButtonUpdate.Text = "Update"
        Me.ButtonUpdate.UseVisualStyleBackColor = True
        '
        'ButtonNextImage
        '
        Me.ButtonNextImage.Enabled = False
        Me.ButtonNextImage.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ButtonNextImage.Location = New System.Drawing.Point(92, 20)
        Me.ButtonNextImage.Name = "ButtonNextImage"
        Me.ButtonNextImage.Size = New System.Drawing.Size(80, 26)
        Me.ButtonNextImage.TabIndex = 46
        Me.ButtonNextImage.TabStop = False
        Me.ButtonNextImage.Text = "Next file"
        Me.ButtonNextImage.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 100
        '
        'CheckBoxViewer
        '
        Me.CheckBoxViewer.AutoSize = True
        Me.CheckBoxViewer.Checked = True
        Me.CheckBoxViewer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxViewer.Location = New System.Drawing.Point(7, 58)
        Me.CheckBoxViewer.Name = "CheckBoxViewer"
        Me.CheckBoxViewer.Size = New System.Drawing.Size(112, 17)
        Me.CheckBoxViewer.TabIndex = 50
        Me.CheckBoxViewer.TabStop = False
        Me.CheckBoxViewer.Text = "Viewer: Integrated"
        Me.ToolTip1.SetToolTip(Me.CheckBoxViewer, "Integrated image viewer " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or system default viewer")
        Me.CheckBoxViewer.UseVisualStyleBackColor = True
        '
        'ButtonDatePicker
        '
        Me.ButtonDatePicker.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonDatePicker.Image = CType(resources.GetObject("ButtonDatePicker.Image"), System.Drawing.Image)
        Me.ButtonDatePicker.Location = New System.Drawing.Point(421, 189)
        Me.ButtonDatePicker.Name = "ButtonDatePicker"
        Me.ButtonDatePicker.Size = New System.Drawing.Size(32, 32)
        Me.ButtonDatePicker.TabIndex = 54
        Me.ButtonDatePicker.TabStop = False
        Me.ToolTip1.SetToolTip(Me.ButtonDatePicker, "Date picker")
        Me.ButtonDatePicker.UseVisualStyleBackColor = True
        '
        'ButtonUndo
        '
        Me.ButtonUndo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonUndo.Image = CType(resources.GetObject("ButtonUndo.Image"), System.Drawing.Image)
        Me.ButtonUndo.Location = New System.Drawing.Point(488, 189)
        Me.ButtonUndo.Name = "ButtonUndo"
        Me.ButtonUndo.Size = New System.Drawing.Size(32, 32)
        Me.ButtonUndo.TabIndex = 61
        Me.ButtonUndo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.ButtonUndo, "Undo")
        Me.ButtonUndo.UseVisualStyleBackColor = True
        '
        'ButtonRepeat
        '
        Me.ButtonRepeat.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonRepeat.Image = CType(resources.GetObject("ButtonRepeat.Image"), System.Drawing.Image)
        Me.ButtonRepeat.Location = New System.Drawing.Point(354, 189)
        Me.ButtonRepeat.Name = "ButtonRepeat"
        Me.ButtonRepeat.Size = New System.Drawing.Size(32, 32)
        Me.ButtonRepeat.TabIndex = 62
        Me.ButtonRepeat.TabStop = False
        Me.ToolTip1.SetToolTip(Me.ButtonRepeat, "Repeat previous record")
        Me.ButtonRepeat.UseVisualStyleBackColor = True
        '
        'ContextMenuStripOptions
        '
        Me.ContextMenuStripOptions.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ContextMenuStripOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenFileToolStripMenuItem, Me.NextFileToolStripMenuItem, Me.OpenByPrimaryKeyToolStripMenuItem, Me.ToolStripSeparator1, Me.RepeatEntryToolStripMenuItem, Me.DatabaseLookupToolStripMenuItem, Me.FilePathToolStripMenuItem, Me.ToolStripSeparator2, Me.UndoToolStripMenuItem, Me.ToolStripSeparator3, Me.OKInsertToolStripMenuItem, Me.ToolStripSeparator4, Me.NextPageToolStripMenuItem, Me.PreviousPageToolStripMenuItem, Me.ToolStripSeparator5, Me.Rotate90ToolStripMenuItem, Me.Rotate270ToolStripMenuItem, Me.ToolStripSeparator6, Me.ChangeDisplayToolStripMenuItem, Me.ToolStripSeparator7, Me.CloseAdobeViewerToolStripMenuItem})
        Me.ContextMenuStripOptions.Name = "ContextMenuStripOptions"
        Me.ContextMenuStripOptions.Size = New System.Drawing.Size(318, 382)
        '
        'OpenFileToolStripMenuItem
        '
        Me.OpenFileToolStripMenuItem.Name = "OpenFileToolStripMenuItem"
        Me.OpenFileToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenFileToolStripMenuItem.Size = New System.Drawing.Size(317, 24)
        Me.OpenFileToolStripMenuItem.Text = "Open file"
        '
        'NextFileToolStripMenuItem
        '
        Me.NextFileToolStripMenuItem.Name = "NextFileToolStripMenuItem"
        Me.NextFileToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NextFileToolStripMenuItem.Size = New System.Drawing.Size(317, 24)
        Me.NextFileToolStripMenuItem.Text = "Next file"
        '
        'OpenByPrimaryKeyToolStripMenuItem
        '
        Me.OpenByPrimaryKeyToolStripMenuItem.Name = "OpenByPrimaryKeyToolStripMenuItem"
        Me.OpenByPrimaryKeyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.OpenByPrimaryKeyToolStripMenuItem.Size = New System.Drawing.Size(317, 24)
        Me.OpenByPrimaryKeyToolStripMenuItem.Text = "Open by Primary Key"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(314, 6)
        '
        'RepeatEntryToolStripMenuItem
        '
        Me.RepeatEntryToolStripMenuItem.Name = "RepeatEntryToolStripMenuItem"
        Me.RepeatEntryToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.RepeatEntryToolStripMenuItem.Size = New System.Drawing.Size(317, 24)
        Me.RepeatEntryToolStripMenuItem.Text = "Repeat entry"
        '
        'DatabaseLookupToolStripMenuItem
        '
        Me.DatabaseLookupToolStripMenuItem.Name = "DatabaseLookupToolStripMenuItem"
        Me.DatabaseLookupToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.DatabaseLookupToolStripMenuItem.Size = New System.Drawing.Size(317, 24)
        Me.DatabaseLookupToolStripMenuItem.Text = "Lookup database"
        '
        'FilePathToolStripMenuItem
        '
        Me.FilePathToolStripMenuItem.Name = "FilePathToolStripMenuItem"
        Me.FilePathToolStripMenuItem.Size = New System.Drawing.Size(317, 24)
        Me.FilePathToolStripMenuItem.Text = "Insert File path"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(314, 6)
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(317, 24)
        Me.UndoToolStripMenuItem.Text = "Undo"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(314, 6)
        '
        'OKInsertToolStripMenuItem
        '
        Me.OKInsertToolStripMenuItem.Name = "OKInsertToolStripMenuItem"
        Me.OKInsertToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.OKInsertToolStripMenuItem.Size = New System.Drawing.Size(317, 24)
        Me.OKInsertToolStripMenuItem.Text = "OK Insert"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(314, 6)
        Me.ToolStripSeparator4.Visible = False
        '
        'NextPageToolStripMenuItem
        '
        Me.NextPageToolStripMenuItem.Name = "NextPageToolStripMenuItem"
        Me.NextPageToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.NextPageToolStripMenuItem.Size = New System.Drawing.Size(317, 24)
        Me.NextPageToolStripMenuItem.Text = "Open next page"
        Me.NextPageToolStripMenuItem.Visible = False
        '
        'PreviousPageToolStripMenuItem
        '
        Me.PreviousPageToolStripMenuItem.Name = "PreviousPageToolStripMenuItem"
        Me.PreviousPageToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PreviousPageToolStripMenuItem.Size = New System.Drawing.Size(317, 24)
        Me.PreviousPageToolStripMenuItem.Text = "Open previous page"
        Me.PreviousPageToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(314, 6)
        Me.ToolStripSeparator5.Visible = False
        '
        'Rotate90ToolStripMenuItem
        '
        Me.Rotate90ToolStripMenuItem.Name = "Rotate90ToolStripMenuItem"
        Me.Rotate90ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.Rotate90ToolStripMenuItem.Size = New System.Drawing.Size(317, 24)
        Me.Rotate90ToolStripMenuItem.Text = "Rotate clockwise"
        Me.Rotate90ToolStripMenuItem.Visible = False
        '
        'Rotate270ToolStripMenuItem
        '
        Me.Rotate270ToolStripMenuItem.Name = "Rotate270ToolStripMenuItem"
        Me.Rotate270ToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.Rotate270ToolStripMenuItem.Size = New System.Drawing.Size(317, 24)
        Me.Rotate270ToolStripMenuItem.Text = "Rotate counter-clockwise"
        Me.Rotate270ToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(314, 6)
        Me.ToolStripSeparator6.Visible = False
        '
        'ChangeDisplayToolStripMenuItem
        '
        Me.ChangeDisplayToolStripMenuItem.Name = "ChangeDisplayToolStripMenuItem"
        Me.ChangeDisplayToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.ChangeDisplayToolStripMenuItem.Size = New System.Drawing.Size(317, 24)
        Me.ChangeDisplayToolStripMenuItem.Text = "Change display"
        Me.ChangeDisplayToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(314, 6)
        '
        'CloseAdobeViewerToolStripMenuItem
        '
        Me.CloseAdobeViewerToolStripMenuItem.Name = "CloseAdobeViewerToolStripMenuItem"
        Me.CloseAdobeViewerToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.CloseAdobeViewerToolStripMenuItem.Size = New System.Drawing.Size(317, 24)
        Me.CloseAdobeViewerToolStripMenuItem.Text = "Close Adobe Reader"
        '
        'ButtonOptions
        '
        Me.ButtonOptions.Location = New System.Drawing.Point(354, 140)
        Me.ButtonOptions.Name = "ButtonOptions"
        Me.ButtonOptions.Size = New System.Drawing.Size(166, 33)
        Me.ButtonOptions.TabIndex = 60
        Me.ButtonOptions.TabStop = False
        Me.ButtonOptions.Text = "Options + Shortcuts"
        Me.ButtonOptions.UseVisualStyleBackColor = True
        '
        'LabelPosted
        '
        Me.LabelPosted.AutoSize = True
        Me.LabelPosted.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPosted.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.LabelPosted.Location = New System.Drawing.Point(-3, 0)
        Me.LabelPosted.Name = "LabelPosted"
        Me.LabelPosted.Size = New System.Drawing.Size(149, 15)
        Me.LabelPosted.TabIndex = 63
        Me.LabelPosted.Text = "Record successfully posted"
        Me.LabelPosted.Visible = False
        '
        'PanelConfirm
        '
        Me.PanelConfirm.Controls.Add(Me.ButtonConfirm)
        Me.PanelConfirm.Controls.Add(Me.ButtonClear)
        Me.PanelConfirm.Controls.Add(Me.LabelPosted)
        Me.PanelConfirm.Controls.Add(Me.ButtonDelete)
        Me.PanelConfirm.Controls.Add(Me.ButtonUpdate)
        Me.PanelConfirm.Location = New System.Drawing.Point(366, 354)
        Me.PanelConfirm.Name = "PanelConfirm"
        Me.PanelConfirm.Size = New System.Drawing.Size(169, 80)
        Me.PanelConfirm.TabIndex = 64
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ButtonOpenImage)
        Me.GroupBox1.Controls.Add(Me.ButtonNextImage)
        Me.GroupBox1.Controls.Add(Me.CheckBoxViewer)
        Me.GroupBox1.Location = New System.Drawing.Point(348, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(178, 92)
        Me.GroupBox1.TabIndex = 38
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Document management"
        '
        'CheckBoxMaster
        '
        Me.CheckBoxMaster.AutoSize = True
        Me.CheckBoxMaster.Location = New System.Drawing.Point(366, 292)
        Me.CheckBoxMaster.Name = "CheckBoxMaster"
        Me.CheckBoxMaster.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxMaster.TabIndex = 38
        Me.CheckBoxMaster.TabStop = False
        Me.CheckBoxMaster.UseVisualStyleBackColor = True
        Me.CheckBoxMaster.Visible = False
        '
        'LabelDatabase
        '
        Me.LabelDatabase.AutoSize = True
        Me.LabelDatabase.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDatabase.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(71, Byte), Integer), CType(CType(121, Byte), Integer))
        Me.LabelDatabase.Location = New System.Drawing.Point(12, 4)
        Me.LabelDatabase.Name = "LabelDatabase"
        Me.LabelDatabase.Size = New System.Drawing.Size(65, 21)
        Me.LabelDatabase.TabIndex = 126
        Me.LabelDatabase.Text = "Archive"
        '
        'MaskedTextBox1
        '
        Me.MaskedTextBox1.Location = New System.Drawing.Point(366, 312)
        Me.MaskedTextBox1.Name = "MaskedTextBox1"
        Me.MaskedTextBox1.Size = New System.Drawing.Size(115, 20)
        Me.MaskedTextBox1.TabIndex = 127
        Me.MaskedTextBox1.TabStop = False
        '
        'OpenFileDialog3
        '
        Me.OpenFileDialog3.FileName = "OpenFileDialog3"
        '
        'FormIndexing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(538, 467)
        Me.ControlBox = False
        Me.Controls.Add(Me.MaskedTextBox1)
        Me.Controls.Add(Me.LabelDatabase)
        Me.Controls.Add(Me.CheckBoxMaster)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PanelConfirm)
        Me.Controls.Add(Me.ButtonRepeat)
        Me.Controls.Add(Me.ButtonUndo)
        Me.Controls.Add(Me.ButtonOptions)
        Me.Controls.Add(Me.ButtonDatePicker)
        Me.Controls.Add(Me.LabelBit)
        Me.Controls.Add(Me.PanelIndexing)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormIndexing"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.PanelIndexing.ResumeLayout(False)
        Me.ContextMenuStripOptions.ResumeLayout(False)
        Me.PanelConfirm.ResumeLayout(False)
        Me.PanelConfirm.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelIndexing As System.Windows.Forms.Panel
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ButtonConfirm As System.Windows.Forms.Button
    Friend WithEvents LabelBit As System.Windows.Forms.Label
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents ButtonClear As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents ButtonOpenImage As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonUpdate As System.Windows.Forms.Button
    Friend WithEvents ButtonNextImage As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckBoxViewer As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonDatePicker As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStripOptions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenByPrimaryKeyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepeatEntryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatabaseLookupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonOptions As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonUndo As System.Windows.Forms.Button
    Friend WithEvents ButtonRepeat As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OKInsertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelPosted As System.Windows.Forms.Label
    Friend WithEvents PanelConfirm As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxMaster As System.Windows.Forms.CheckBox
    Friend WithEvents LabelDatabase As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NextPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviousPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaskedTextBox1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ChangeDisplayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Rotate90ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Rotate270ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenFileDialog3 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FilePathToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseAdobeViewerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
