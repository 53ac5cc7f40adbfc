<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMDI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMDI))
        Me.PanelMenu = New System.Windows.Forms.Panel()
        Me.ButtonMenuOpt = New System.Windows.Forms.Button()
        Me.ButtonMenuHelp = New System.Windows.Forms.Button()
        Me.ButtonMenuSearch = New System.Windows.Forms.Button()
        Me.ButtonMenuOpen = New System.Windows.Forms.Button()
        Me.ButtonMenuSet = New System.Windows.Forms.Button()
        Me.ButtonMenuArchive = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ContextMenuStripHelp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HelpToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TutorialDBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.FAQToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompanyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.RegisterToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabelDatabase = New System.Windows.Forms.Label()
        Me.ContextMenuStripFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenLastusedDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenNewDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TutorialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ContextMenuStripOpt = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ImportDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GlobalEditingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CustomOperationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStripSetup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.AdvancedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdvancedContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NewDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddLinkedApplicationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChangeConnectionStringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.CreateBlankXMLFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.PanelMenu.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ContextMenuStripHelp.SuspendLayout()
        Me.ContextMenuStripFile.SuspendLayout()
        Me.ContextMenuStripOpt.SuspendLayout()
        Me.ContextMenuStripSetup.SuspendLayout()
        Me.AdvancedContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMenu
        '
        Me.PanelMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.PanelMenu.Controls.Add(Me.ButtonMenuOpt)
        Me.PanelMenu.Controls.Add(Me.ButtonMenuHelp)
        Me.PanelMenu.Controls.Add(Me.ButtonMenuSearch)
        Me.PanelMenu.Controls.Add(Me.ButtonMenuOpen)
        Me.PanelMenu.Controls.Add(Me.ButtonMenuSet)
        Me.PanelMenu.Controls.Add(Me.ButtonMenuArchive)
        Me.PanelMenu.Location = New System.Drawing.Point(2, 2)
        Me.PanelMenu.Name = "PanelMenu"
        Me.PanelMenu.Size = New System.Drawing.Size(530, 46)
        Me.PanelMenu.TabIndex = 121
        '
        'ButtonMenuOpt
        '
        Me.ButtonMenuOpt.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonMenuOpt.Enabled = False
        Me.ButtonMenuOpt.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonMenuOpt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.ButtonMenuOpt.Image = CType(resources.GetObject("ButtonMenuOpt.Image"), System.Drawing.Image)
        Me.ButtonMenuOpt.Location = New System.Drawing.Point(356, 3)
        Me.ButtonMenuOpt.Name = "ButtonMenuOpt"
        Me.ButtonMenuOpt.Size = New System.Drawing.Size(84, 40)
        Me.ButtonMenuOpt.TabIndex = 86
        Me.ButtonMenuOpt.TabStop = False
        Me.ButtonMenuOpt.UseVisualStyleBackColor = False
        '
        'ButtonMenuHelp
        '
        Me.ButtonMenuHelp.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonMenuHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonMenuHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.ButtonMenuHelp.Image = CType(resources.GetObject("ButtonMenuHelp.Image"), System.Drawing.Image)
        Me.ButtonMenuHelp.Location = New System.Drawing.Point(444, 3)
        Me.ButtonMenuHelp.Name = "ButtonMenuHelp"
        Me.ButtonMenuHelp.Size = New System.Drawing.Size(84, 40)
        Me.ButtonMenuHelp.TabIndex = 85
        Me.ButtonMenuHelp.TabStop = False
        Me.ButtonMenuHelp.UseVisualStyleBackColor = False
        '
        'ButtonMenuSearch
        '
        Me.ButtonMenuSearch.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonMenuSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonMenuSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.ButtonMenuSearch.Image = CType(resources.GetObject("ButtonMenuSearch.Image"), System.Drawing.Image)
        Me.ButtonMenuSearch.Location = New System.Drawing.Point(92, 3)
        Me.ButtonMenuSearch.Name = "ButtonMenuSearch"
        Me.ButtonMenuSearch.Size = New System.Drawing.Size(84, 40)
        Me.ButtonMenuSearch.TabIndex = 83
        Me.ButtonMenuSearch.TabStop = False
        Me.ButtonMenuSearch.UseVisualStyleBackColor = False
        '
        'ButtonMenuOpen
        '
        Me.ButtonMenuOpen.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonMenuOpen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonMenuOpen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.ButtonMenuOpen.Image = CType(resources.GetObject("ButtonMenuOpen.Image"), System.Drawing.Image)
        Me.ButtonMenuOpen.Location = New System.Drawing.Point(4, 3)
        Me.ButtonMenuOpen.Name = "ButtonMenuOpen"
        Me.ButtonMenuOpen.Size = New System.Drawing.Size(84, 40)
        Me.ButtonMenuOpen.TabIndex = 1
        Me.ButtonMenuOpen.TabStop = False
        Me.ButtonMenuOpen.UseVisualStyleBackColor = False
        '
        'ButtonMenuSet
        '
        Me.ButtonMenuSet.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonMenuSet.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonMenuSet.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.ButtonMenuSet.Image = CType(resources.GetObject("ButtonMenuSet.Image"), System.Drawing.Image)
        Me.ButtonMenuSet.Location = New System.Drawing.Point(268, 3)
        Me.ButtonMenuSet.Name = "ButtonMenuSet"
        Me.ButtonMenuSet.Size = New System.Drawing.Size(84, 40)
        Me.ButtonMenuSet.TabIndex = 55
        Me.ButtonMenuSet.TabStop = False
        Me.ButtonMenuSet.UseVisualStyleBackColor = False
        '
        'ButtonMenuArchive
        '
        Me.ButtonMenuArchive.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonMenuArchive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonMenuArchive.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.ButtonMenuArchive.Image = CType(resources.GetObject("ButtonMenuArchive.Image"), System.Drawing.Image)
        Me.ButtonMenuArchive.Location = New System.Drawing.Point(180, 3)
        Me.ButtonMenuArchive.Name = "ButtonMenuArchive"
        Me.ButtonMenuArchive.Size = New System.Drawing.Size(84, 40)
        Me.ButtonMenuArchive.TabIndex = 79
        Me.ButtonMenuArchive.TabStop = False
        Me.ButtonMenuArchive.UseVisualStyleBackColor = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 440)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(536, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 122
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(3, 3, 0, 2)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(180, 17)
        Me.ToolStripStatusLabel1.Text = "www.daldanor.example    Infothek®"
        '
        'ContextMenuStripHelp
        '
        Me.ContextMenuStripHelp.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuStripHelp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem2, Me.TutorialDBToolStripMenuItem, Me.ToolStripSeparator6, Me.FAQToolStripMenuItem, Me.UpdateToolStripMenuItem, Me.CompanyToolStripMenuItem, Me.ToolStripSeparator7, Me.AboutToolStripMenuItem, Me.ToolStripSeparator8, Me.RegisterToolStripMenuItem1})
        Me.ContextMenuStripHelp.Name = "ContextMenuStripHelp"
        Me.ContextMenuStripHelp.Size = New System.Drawing.Size(303, 204)
        '
        'HelpToolStripMenuItem2
        '
        Me.HelpToolStripMenuItem2.Name = "HelpToolStripMenuItem2"
        Me.HelpToolStripMenuItem2.Size = New System.Drawing.Size(302, 26)
        Me.HelpToolStripMenuItem2.Text = "User guide"
        '
        'TutorialDBToolStripMenuItem
        '
        Me.TutorialDBToolStripMenuItem.Name = "TutorialDBToolStripMenuItem"
        Me.TutorialDBToolStripMenuItem.Size = New System.Drawing.Size(302, 26)
        Me.TutorialDBToolStripMenuItem.Text = "Open Tutorial database"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(299, 6)
        '
        'FAQToolStripMenuItem
        '
        Me.FAQToolStripMenuItem.Name = "FAQToolStripMenuItem"
        Me.FAQToolStripMenuItem.Size = New System.Drawing.Size(302, 26)
        Me.FAQToolStripMenuItem.Text = "Frequently asked questions FAQ"
        '
        'UpdateToolStripMenuItem
        '
        Me.UpdateToolStripMenuItem.Name = "UpdateToolStripMenuItem"
        Me.UpdateToolStripMenuItem.Size = New System.Drawing.Size(302, 26)
        Me.UpdateToolStripMenuItem.Text = "Upgrade information"
        '
        'CompanyToolStripMenuItem
        '
        Me.CompanyToolStripMenuItem.Name = "CompanyToolStripMenuItem"
        Me.CompanyToolStripMenuItem.Size = New System.Drawing.Size(302, 26)
        Me.CompanyToolStripMenuItem.Text = "Daldanor Inc website"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(299, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(302, 26)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(299, 6)
        '
        'RegisterToolStripMenuItem1
        '
        Me.RegisterToolStripMenuItem1.Name = "RegisterToolStripMenuItem1"
        Me.RegisterToolStripMenuItem1.Size = New System.Drawing.Size(302, 26)
        Me.RegisterToolStripMenuItem1.Text = "Register"
        '
        'LabelDatabase
        '
        Me.LabelDatabase.AutoSize = True
        Me.LabelDatabase.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LabelDatabase.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(71, Byte), Integer), CType(CType(121, Byte), Integer))
        Me.LabelDatabase.Location = New System.Drawing.Point(6, 47)
        Me.LabelDatabase.Name = "LabelDatabase"
        Me.LabelDatabase.Size = New System.Drawing.Size(106, 19)
        Me.LabelDatabase.TabIndex = 125
        Me.LabelDatabase.Text = "Select database"
        '
        'ContextMenuStripFile
        '
        Me.ContextMenuStripFile.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuStripFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenLastusedDatabaseToolStripMenuItem, Me.OpenNewDatabaseToolStripMenuItem, Me.ToolStripSeparator1, Me.TutorialToolStripMenuItem, Me.ToolStripSeparator5, Me.ExitToolStripMenuItem})
        Me.ContextMenuStripFile.Name = "ContextMenuStripFile"
        Me.ContextMenuStripFile.Size = New System.Drawing.Size(257, 120)
        '
        'OpenLastusedDatabaseToolStripMenuItem
        '
        Me.OpenLastusedDatabaseToolStripMenuItem.Name = "OpenLastusedDatabaseToolStripMenuItem"
        Me.OpenLastusedDatabaseToolStripMenuItem.Size = New System.Drawing.Size(256, 26)
        Me.OpenLastusedDatabaseToolStripMenuItem.Text = "Open last-used database"
        '
        'OpenNewDatabaseToolStripMenuItem
        '
        Me.OpenNewDatabaseToolStripMenuItem.Name = "OpenNewDatabaseToolStripMenuItem"
        Me.OpenNewDatabaseToolStripMenuItem.Size = New System.Drawing.Size(256, 26)
        Me.OpenNewDatabaseToolStripMenuItem.Text = "Select and open database"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(253, 6)
        '
        'TutorialToolStripMenuItem
        '
        Me.TutorialToolStripMenuItem.Name = "TutorialToolStripMenuItem"
        Me.TutorialToolStripMenuItem.Size = New System.Drawing.Size(256, 26)
        Me.TutorialToolStripMenuItem.Text = "Tutorial database"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(253, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(256, 26)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ContextMenuStripOpt
        '
        Me.ContextMenuStripOpt.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuStripOpt.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportDatabaseToolStripMenuItem, Me.ExportDatabaseToolStripMenuItem, Me.GlobalEditingToolStripMenuItem, Me.ToolStripSeparator3, Me.CustomOperationToolStripMenuItem})
        Me.ContextMenuStripOpt.Name = "ContextMenuStripOpt"
        Me.ContextMenuStripOpt.Size = New System.Drawing.Size(213, 114)
        '
        'ImportDatabaseToolStripMenuItem
        '
        Me.ImportDatabaseToolStripMenuItem.Name = "ImportDatabaseToolStripMenuItem"
        Me.ImportDatabaseToolStripMenuItem.Size = New System.Drawing.Size(212, 26)
        Me.ImportDatabaseToolStripMenuItem.Text = "Import database"
        '
        'ExportDatabaseToolStripMenuItem
        '
        Me.ExportDatabaseToolStripMenuItem.Name = "ExportDatabaseToolStripMenuItem"
        Me.ExportDatabaseToolStripMenuItem.Size = New System.Drawing.Size(212, 26)
        Me.ExportDatabaseToolStripMenuItem.Text = "Export database"
        '
        'GlobalEditingToolStripMenuItem
        '
        Me.GlobalEditingToolStripMenuItem.Name = "GlobalEditingToolStripMenuItem"
        Me.GlobalEditingToolStripMenuItem.Size = New System.Drawing.Size(212, 26)
        Me.GlobalEditingToolStripMenuItem.Text = "Global editing"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(209, 6)
        '
        'CustomOperationToolStripMenuItem
        '
        Me.CustomOperationToolStripMenuItem.Name = "CustomOperationToolStripMenuItem"
        Me.CustomOperationToolStripMenuItem.Size = New System.Drawing.Size(212, 26)
        Me.CustomOperationToolStripMenuItem.Text = "Custom operations"
        '
        'ContextMenuStripSetup
        '
        Me.ContextMenuStripSetup.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.ContextMenuStripSetup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetupToolStripMenuItem, Me.ToolStripSeparator2, Me.AdvancedToolStripMenuItem})
        Me.ContextMenuStripSetup.Name = "ContextMenuStripSetup"
        Me.ContextMenuStripSetup.Size = New System.Drawing.Size(251, 62)
        '
        'SetupToolStripMenuItem
        '
        Me.SetupToolStripMenuItem.Enabled = False
        Me.SetupToolStripMenuItem.Name = "SetupToolStripMenuItem"
        Me.SetupToolStripMenuItem.Size = New System.Drawing.Size(250, 26)
        Me.SetupToolStripMenuItem.Text = "Setup (current database)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(247, 6)
        '
        'AdvancedToolStripMenuItem
        '
        Me.AdvancedToolStripMenuItem.Name = "AdvancedToolStripMenuItem"
        Me.AdvancedToolStripMenuItem.Size = New System.Drawing.Size(250, 26)
        Me.AdvancedToolStripMenuItem.Text = "Advanced options"
        '
        'AdvancedContextMenuStrip
        '
        Me.AdvancedContextMenuStrip.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.AdvancedContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewDatabaseToolStripMenuItem, Me.ToolStripSeparator10, Me.AddLinkedApplicationsToolStripMenuItem, Me.ToolStripSeparator4, Me.ChangeConnectionStringToolStripMenuItem, Me.ToolStripSeparator11, Me.CreateBlankXMLFileToolStripMenuItem})
        Me.AdvancedContextMenuStrip.Name = "AdvancedContextMenuStrip"
        Me.AdvancedContextMenuStrip.Size = New System.Drawing.Size(242, 126)
        '
        'NewDatabaseToolStripMenuItem
        '
        Me.NewDatabaseToolStripMenuItem.Name = "NewDatabaseToolStripMenuItem"
        Me.NewDatabaseToolStripMenuItem.Size = New System.Drawing.Size(241, 26)
        Me.NewDatabaseToolStripMenuItem.Text = "Create new database"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(238, 6)
        '
        'AddLinkedApplicationsToolStripMenuItem
        '
        Me.AddLinkedApplicationsToolStripMenuItem.Name = "AddLinkedApplicationsToolStripMenuItem"
        Me.AddLinkedApplicationsToolStripMenuItem.Size = New System.Drawing.Size(241, 26)
        Me.AddLinkedApplicationsToolStripMenuItem.Text = "Add linked applications"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(238, 6)
        '
        'ChangeConnectionStringToolStripMenuItem
        '
        Me.ChangeConnectionStringToolStripMenuItem.Name = "ChangeConnectionStringToolStripMenuItem"
        Me.ChangeConnectionStringToolStripMenuItem.Size = New System.Drawing.Size(241, 26)
        Me.ChangeConnectionStringToolStripMenuItem.Text = "Fix connection string"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(238, 6)
        '
        'CreateBlankXMLFileToolStripMenuItem
        '
        Me.CreateBlankXMLFileToolStripMenuItem.Name = "CreateBlankXMLFileToolStripMenuItem"
        Me.CreateBlankXMLFileToolStripMenuItem.Size = New System.Drawing.Size(241, 26)
        Me.CreateBlankXMLFileToolStripMenuItem.Text = "Create blank XML file"
        '
        'FormMDI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(536, 462)
        Me.Controls.Add(Me.LabelDatabase)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.PanelMenu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MaximizeBox = False
        Me.Name = "FormMDI"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FormMDI"
        Me.PanelMenu.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ContextMenuStripHelp.ResumeLayout(False)
        Me.ContextMenuStripFile.ResumeLayout(False)
        Me.ContextMenuStripOpt.ResumeLayout(False)
        Me.ContextMenuStripSetup.ResumeLayout(False)
        Me.AdvancedContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelMenu As System.Windows.Forms.Panel
    Friend WithEvents ButtonMenuHelp As System.Windows.Forms.Button
    Friend WithEvents ButtonMenuSearch As System.Windows.Forms.Button
    Friend WithEvents ButtonMenuOpen As System.Windows.Forms.Button
    Friend WithEvents ButtonMenuSet As System.Windows.Forms.Button
    Friend WithEvents ButtonMenuArchive As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ContextMenuStripHelp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HelpToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FAQToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompanyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RegisterToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelDatabase As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStripFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenLastusedDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenNewDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonMenuOpt As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStripOpt As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ImportDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GlobalEditingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripSetup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TutorialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TutorialDBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdvancedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdvancedContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NewDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CustomOperationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddLinkedApplicationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ChangeConnectionStringToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CreateBlankXMLFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

End Class
