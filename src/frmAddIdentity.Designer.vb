<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddIdentity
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddIdentity))
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.lblURL = New System.Windows.Forms.Label()
        Me.txtUID = New System.Windows.Forms.TextBox()
        Me.lblUID = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.cboAccountType = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.lblURLExample = New System.Windows.Forms.Label()
        Me.lblExampleAccountType = New System.Windows.Forms.Label()
        Me.lblExampleUID = New System.Windows.Forms.Label()
        Me.btnShowPassword = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnGeneratePW = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtURL
        '
        Me.txtURL.Location = New System.Drawing.Point(12, 178)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(286, 20)
        Me.txtURL.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtURL, "Enter the URL to the web site if applicable. This is optional.")
        '
        'lblURL
        '
        Me.lblURL.AutoSize = True
        Me.lblURL.BackColor = System.Drawing.Color.Transparent
        Me.lblURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblURL.ForeColor = System.Drawing.SystemColors.Info
        Me.lblURL.Location = New System.Drawing.Point(9, 211)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(107, 13)
        Me.lblURL.TabIndex = 3
        Me.lblURL.Text = "Address/Location"
        '
        'txtUID
        '
        Me.txtUID.Location = New System.Drawing.Point(12, 87)
        Me.txtUID.Name = "txtUID"
        Me.txtUID.Size = New System.Drawing.Size(285, 20)
        Me.txtUID.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtUID, "Enter the UserID, Screen Name or LoginID that was required when you setup the ac" & _
                "count. ")
        '
        'lblUID
        '
        Me.lblUID.AutoSize = True
        Me.lblUID.BackColor = System.Drawing.Color.Transparent
        Me.lblUID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUID.ForeColor = System.Drawing.SystemColors.Info
        Me.lblUID.Location = New System.Drawing.Point(9, 71)
        Me.lblUID.Name = "lblUID"
        Me.lblUID.Size = New System.Drawing.Size(54, 13)
        Me.lblUID.TabIndex = 3
        Me.lblUID.Text = "User ID:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(12, 133)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(151, 20)
        Me.txtPassword.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtPassword, "Enter the password required to login to the account. If there is no password, jus" & _
                "t type N/A.")
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.ForeColor = System.Drawing.SystemColors.Info
        Me.lblPassword.Location = New System.Drawing.Point(9, 117)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(65, 13)
        Me.lblPassword.TabIndex = 3
        Me.lblPassword.Text = "Password:"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.SteelBlue
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnSave.Location = New System.Drawing.Point(555, 315)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.SteelBlue
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnCancel.Location = New System.Drawing.Point(474, 315)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(304, 32)
        Me.txtNotes.MaxLength = 100000000
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(326, 269)
        Me.txtNotes.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtNotes, "Additional information about the account that you might want to remember. This is" & _
                " optional.")
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.BackColor = System.Drawing.Color.Transparent
        Me.lblNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotes.ForeColor = System.Drawing.SystemColors.Info
        Me.lblNotes.Location = New System.Drawing.Point(301, 16)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(40, 13)
        Me.lblNotes.TabIndex = 3
        Me.lblNotes.Text = "Notes"
        '
        'cboAccountType
        '
        Me.cboAccountType.FormattingEnabled = True
        Me.cboAccountType.Location = New System.Drawing.Point(12, 36)
        Me.cboAccountType.Name = "cboAccountType"
        Me.cboAccountType.Size = New System.Drawing.Size(285, 21)
        Me.cboAccountType.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cboAccountType, "Select an Account Type from the list, or type in a new Account Type. This is a r" & _
                "equired field.")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.Info
        Me.Label2.Location = New System.Drawing.Point(9, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Account Type:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.Info
        Me.Label3.Location = New System.Drawing.Point(9, 162)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Web Site:"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(12, 227)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(285, 20)
        Me.txtAddress.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtAddress, "Physical address, shipping address, etc. This is optional.")
        '
        'lblURLExample
        '
        Me.lblURLExample.AutoSize = True
        Me.lblURLExample.BackColor = System.Drawing.Color.Transparent
        Me.lblURLExample.ForeColor = System.Drawing.Color.Khaki
        Me.lblURLExample.Location = New System.Drawing.Point(139, 162)
        Me.lblURLExample.Name = "lblURLExample"
        Me.lblURLExample.Size = New System.Drawing.Size(151, 13)
        Me.lblURLExample.TabIndex = 11
        Me.lblURLExample.Text = "(Example: www.sitename.com)"
        '
        'lblExampleAccountType
        '
        Me.lblExampleAccountType.AutoSize = True
        Me.lblExampleAccountType.BackColor = System.Drawing.Color.Transparent
        Me.lblExampleAccountType.ForeColor = System.Drawing.Color.Khaki
        Me.lblExampleAccountType.Location = New System.Drawing.Point(144, 20)
        Me.lblExampleAccountType.Name = "lblExampleAccountType"
        Me.lblExampleAccountType.Size = New System.Drawing.Size(131, 13)
        Me.lblExampleAccountType.TabIndex = 12
        Me.lblExampleAccountType.Text = "(Select or type a new one)"
        '
        'lblExampleUID
        '
        Me.lblExampleUID.AutoSize = True
        Me.lblExampleUID.BackColor = System.Drawing.Color.Transparent
        Me.lblExampleUID.ForeColor = System.Drawing.Color.Khaki
        Me.lblExampleUID.Location = New System.Drawing.Point(139, 71)
        Me.lblExampleUID.Name = "lblExampleUID"
        Me.lblExampleUID.Size = New System.Drawing.Size(136, 13)
        Me.lblExampleUID.TabIndex = 14
        Me.lblExampleUID.Text = "(E-mail address or Login ID)"
        '
        'btnShowPassword
        '
        Me.btnShowPassword.Location = New System.Drawing.Point(247, 132)
        Me.btnShowPassword.Name = "btnShowPassword"
        Me.btnShowPassword.Size = New System.Drawing.Size(50, 23)
        Me.btnShowPassword.TabIndex = 16
        Me.btnShowPassword.Text = "Show"
        Me.btnShowPassword.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.Khaki
        Me.Label4.Location = New System.Drawing.Point(139, 211)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "(If Applicable)"
        '
        'btnGeneratePW
        '
        Me.btnGeneratePW.Location = New System.Drawing.Point(169, 132)
        Me.btnGeneratePW.Name = "btnGeneratePW"
        Me.btnGeneratePW.Size = New System.Drawing.Size(75, 23)
        Me.btnGeneratePW.TabIndex = 18
        Me.btnGeneratePW.Text = "Generate"
        Me.btnGeneratePW.UseVisualStyleBackColor = True
        '
        'frmAddIdentity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.bg_blue
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(642, 356)
        Me.Controls.Add(Me.btnGeneratePW)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnShowPassword)
        Me.Controls.Add(Me.lblExampleUID)
        Me.Controls.Add(Me.lblExampleAccountType)
        Me.Controls.Add(Me.lblURLExample)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboAccountType)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUID)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.lblUID)
        Me.Controls.Add(Me.lblNotes)
        Me.Controls.Add(Me.lblURL)
        Me.Controls.Add(Me.txtURL)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAddIdentity"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Identity"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents lblURL As System.Windows.Forms.Label
    Friend WithEvents txtUID As System.Windows.Forms.TextBox
    Friend WithEvents lblUID As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents cboAccountType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblURLExample As System.Windows.Forms.Label
    Friend WithEvents lblExampleAccountType As System.Windows.Forms.Label
    Friend WithEvents lblExampleUID As System.Windows.Forms.Label
    Friend WithEvents btnShowPassword As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnGeneratePW As System.Windows.Forms.Button
End Class
