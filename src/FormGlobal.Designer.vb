<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGlobal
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
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.TextBoxPrefix = New System.Windows.Forms.TextBox()
        Me.TextBoxReplaceWith = New System.Windows.Forms.TextBox()
        Me.ComboBoxFields = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelPrefix = New System.Windows.Forms.Label()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelSQL = New System.Windows.Forms.Label()
        Me.TextBoxSQLExtension = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(266, 368)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(80, 24)
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.TabStop = False
        Me.ButtonOK.Text = "OK Run"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'TextBoxPrefix
        '
        Me.TextBoxPrefix.Location = New System.Drawing.Point(23, 249)
        Me.TextBoxPrefix.Name = "TextBoxPrefix"
        Me.TextBoxPrefix.Size = New System.Drawing.Size(139, 20)
        Me.TextBoxPrefix.TabIndex = 2
        Me.TextBoxPrefix.TabStop = False
        Me.ToolTip1.SetToolTip(Me.TextBoxPrefix, "Search criteria. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For prefix replacement use the 'Prefix=' keyword, for example 'Prefix=XYZ'")
        '
        'TextBoxReplaceWith
        '
        Me.TextBoxReplaceWith.Location = New System.Drawing.Point(182, 249)
        Me.TextBoxReplaceWith.Name = "TextBoxReplaceWith"
        Me.TextBoxReplaceWith.Size = New System.Drawing.Size(139, 20)
        Me.TextBoxReplaceWith.TabIndex = 3
        Me.TextBoxReplaceWith.TabStop = False
        Me.ToolTip1.SetToolTip(Me.TextBoxReplaceWith, "Replacement value")
        '
        'ComboBoxFields
        '
        Me.ComboBoxFields.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFields.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxFields.FormattingEnabled = True
        Me.ComboBoxFields.Location = New System.Drawing.Point(23, 185)
        Me.ComboBoxFields.Name = "ComboBoxFields"
        Me.ComboBoxFields.Size = New System.Drawing.Size(172, 28)
        Me.ComboBoxFields.TabIndex = 5
        Me.ComboBoxFields.TabStop = False
        Me.ToolTip1.SetToolTip(Me.ComboBoxFields, "Select the field that you wish to edit")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 169)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Select the field"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(179, 233)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "to be replaced with..."
        '
        'LabelPrefix
        '
        Me.LabelPrefix.AutoSize = True
        Me.LabelPrefix.Location = New System.Drawing.Point(23, 233)
        Me.LabelPrefix.Name = "LabelPrefix"
        Me.LabelPrefix.Size = New System.Drawing.Size(114, 13)
        Me.LabelPrefix.TabIndex = 10
        Me.LabelPrefix.Text = "String to be replaced..."
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(355, 368)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(80, 24)
        Me.ButtonClose.TabIndex = 11
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(20, 9)
        Me.Label3.MaximumSize = New System.Drawing.Size(400, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 15)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Label3"
        '
        'LabelSQL
        '
        Me.LabelSQL.AutoSize = True
        Me.LabelSQL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.LabelSQL.Location = New System.Drawing.Point(20, 329)
        Me.LabelSQL.MaximumSize = New System.Drawing.Size(400, 60)
        Me.LabelSQL.Name = "LabelSQL"
        Me.LabelSQL.Size = New System.Drawing.Size(56, 13)
        Me.LabelSQL.TabIndex = 30
        Me.LabelSQL.Tag = ""
        Me.LabelSQL.Text = "SQL string"
        '
        'TextBoxSQLExtension
        '
        Me.TextBoxSQLExtension.Location = New System.Drawing.Point(23, 296)
        Me.TextBoxSQLExtension.Name = "TextBoxSQLExtension"
        Me.TextBoxSQLExtension.Size = New System.Drawing.Size(412, 20)
        Me.TextBoxSQLExtension.TabIndex = 31
        Me.TextBoxSQLExtension.TabStop = False
        Me.ToolTip1.SetToolTip(Me.TextBoxSQLExtension, "Extended search option")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(23, 280)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(237, 13)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Optional SQL string extension (normally not used)"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.LinkColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(161, Byte), Integer))
        Me.LinkLabel1.Location = New System.Drawing.Point(388, 280)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(47, 13)
        Me.LinkLabel1.TabIndex = 33
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Samples"
        '
        'FormGlobal
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(447, 404)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBoxSQLExtension)
        Me.Controls.Add(Me.LabelSQL)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.LabelPrefix)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBoxFields)
        Me.Controls.Add(Me.TextBoxReplaceWith)
        Me.Controls.Add(Me.TextBoxPrefix)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormGlobal"
        Me.ShowInTaskbar = False
        Me.Text = "Global Edit"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents TextBoxPrefix As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxReplaceWith As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxFields As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelPrefix As System.Windows.Forms.Label
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelSQL As System.Windows.Forms.Label
    Friend WithEvents TextBoxSQLExtension As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
