<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIdentityManager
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIdentityManager))
        Me.lblIdentities = New System.Windows.Forms.Label()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAddIdentity = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lstUserIDs = New System.Windows.Forms.ListBox()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnEditView = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCopyPW = New System.Windows.Forms.Button()
        Me.btnCopyUID = New System.Windows.Forms.Button()
        Me.btnSupport = New System.Windows.Forms.Button()
        Me.btnRecheckSubscription = New System.Windows.Forms.Button()
        Me.lblUIMessage = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblURL = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboAccountType = New System.Windows.Forms.ComboBox()
        Me.btnPINSetup = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.txtUID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblActivationStatus = New System.Windows.Forms.Label()
        Me.btnPurchase = New System.Windows.Forms.Button()
        Me.btnWeb = New System.Windows.Forms.Button()
        Me.btnShowPassword = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblIdentities
        '
        Me.lblIdentities.AutoSize = True
        Me.lblIdentities.BackColor = System.Drawing.Color.Transparent
        Me.lblIdentities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIdentities.ForeColor = System.Drawing.SystemColors.Info
        Me.lblIdentities.Location = New System.Drawing.Point(31, 85)
        Me.lblIdentities.Name = "lblIdentities"
        Me.lblIdentities.Size = New System.Drawing.Size(56, 13)
        Me.lblIdentities.TabIndex = 0
        Me.lblIdentities.Text = "User IDs"
        '
        'txtURL
        '
        Me.txtURL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtURL.Location = New System.Drawing.Point(34, 420)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(359, 20)
        Me.txtURL.TabIndex = 3
        '
        'btnRemove
        '
        Me.btnRemove.BackColor = System.Drawing.Color.SteelBlue
        Me.btnRemove.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemove.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.btnRemove.Location = New System.Drawing.Point(34, 373)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(143, 23)
        Me.btnRemove.TabIndex = 9
        Me.btnRemove.Text = "Delete Selected Identity"
        Me.btnRemove.UseVisualStyleBackColor = False
        '
        'btnAddIdentity
        '
        Me.btnAddIdentity.BackColor = System.Drawing.Color.SteelBlue
        Me.btnAddIdentity.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnAddIdentity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddIdentity.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnAddIdentity.Location = New System.Drawing.Point(226, 71)
        Me.btnAddIdentity.Name = "btnAddIdentity"
        Me.btnAddIdentity.Size = New System.Drawing.Size(112, 24)
        Me.btnAddIdentity.TabIndex = 8
        Me.btnAddIdentity.Tag = ""
        Me.btnAddIdentity.Text = "Add New"
        Me.ToolTip1.SetToolTip(Me.btnAddIdentity, "Click Here to add identities to your vault.")
        Me.btnAddIdentity.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.SteelBlue
        Me.btnExit.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnExit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.btnExit.Location = New System.Drawing.Point(615, 373)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(58, 23)
        Me.btnExit.TabIndex = 10
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'txtNotes
        '
        Me.txtNotes.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNotes.Location = New System.Drawing.Point(351, 226)
        Me.txtNotes.MaxLength = 100000000
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(322, 137)
        Me.txtNotes.TabIndex = 5
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.BackColor = System.Drawing.Color.Transparent
        Me.lblNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotes.ForeColor = System.Drawing.SystemColors.Info
        Me.lblNotes.Location = New System.Drawing.Point(348, 210)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(40, 13)
        Me.lblNotes.TabIndex = 0
        Me.lblNotes.Text = "Notes"
        '
        'txtPassword
        '
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPassword.Location = New System.Drawing.Point(351, 187)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(191, 20)
        Me.txtPassword.TabIndex = 4
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.ForeColor = System.Drawing.SystemColors.Info
        Me.lblPassword.Location = New System.Drawing.Point(351, 171)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(61, 13)
        Me.lblPassword.TabIndex = 9
        Me.lblPassword.Text = "Password"
        '
        'lstUserIDs
        '
        Me.lstUserIDs.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lstUserIDs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstUserIDs.FormattingEnabled = True
        Me.lstUserIDs.Location = New System.Drawing.Point(34, 101)
        Me.lstUserIDs.Name = "lstUserIDs"
        Me.lstUserIDs.Size = New System.Drawing.Size(304, 262)
        Me.lstUserIDs.TabIndex = 2
        '
        'btnUpdate
        '
        Me.btnUpdate.BackColor = System.Drawing.Color.SteelBlue
        Me.btnUpdate.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUpdate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.btnUpdate.Location = New System.Drawing.Point(476, 373)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(133, 23)
        Me.btnUpdate.TabIndex = 6
        Me.btnUpdate.Text = "Save Changes"
        Me.btnUpdate.UseVisualStyleBackColor = False
        '
        'btnEditView
        '
        Me.btnEditView.BackColor = System.Drawing.Color.SteelBlue
        Me.btnEditView.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnEditView.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEditView.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.btnEditView.Location = New System.Drawing.Point(119, 72)
        Me.btnEditView.Name = "btnEditView"
        Me.btnEditView.Size = New System.Drawing.Size(101, 23)
        Me.btnEditView.TabIndex = 7
        Me.btnEditView.Text = "Edit Selected"
        Me.btnEditView.UseVisualStyleBackColor = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.BackColor = System.Drawing.Color.Khaki
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.OwnerDraw = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'btnCopyPW
        '
        Me.btnCopyPW.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCopyPW.Location = New System.Drawing.Point(598, 186)
        Me.btnCopyPW.Name = "btnCopyPW"
        Me.btnCopyPW.Size = New System.Drawing.Size(75, 23)
        Me.btnCopyPW.TabIndex = 20
        Me.btnCopyPW.Text = "Copy"
        Me.ToolTip1.SetToolTip(Me.btnCopyPW, "Copy the Password to the clipboard.")
        Me.btnCopyPW.UseVisualStyleBackColor = True
        '
        'btnCopyUID
        '
        Me.btnCopyUID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCopyUID.Location = New System.Drawing.Point(598, 147)
        Me.btnCopyUID.Name = "btnCopyUID"
        Me.btnCopyUID.Size = New System.Drawing.Size(75, 23)
        Me.btnCopyUID.TabIndex = 21
        Me.btnCopyUID.Text = "Copy"
        Me.ToolTip1.SetToolTip(Me.btnCopyUID, "Copy the UserID to the clipboard.")
        Me.btnCopyUID.UseVisualStyleBackColor = True
        '
        'btnSupport
        '
        Me.btnSupport.Location = New System.Drawing.Point(183, 373)
        Me.btnSupport.Name = "btnSupport"
        Me.btnSupport.Size = New System.Drawing.Size(155, 23)
        Me.btnSupport.TabIndex = 24
        Me.btnSupport.Text = "Open A Support Request "
        Me.ToolTip1.SetToolTip(Me.btnSupport, "Ask a question, or get help with an issue.")
        Me.btnSupport.UseVisualStyleBackColor = True
        '
        'btnRecheckSubscription
        '
        Me.btnRecheckSubscription.Location = New System.Drawing.Point(34, 445)
        Me.btnRecheckSubscription.Name = "btnRecheckSubscription"
        Me.btnRecheckSubscription.Size = New System.Drawing.Size(143, 23)
        Me.btnRecheckSubscription.TabIndex = 27
        Me.btnRecheckSubscription.Text = "Verify Days Remaining"
        Me.ToolTip1.SetToolTip(Me.btnRecheckSubscription, "Check the number of days remaning before expiration.")
        Me.btnRecheckSubscription.UseVisualStyleBackColor = True
        '
        'lblUIMessage
        '
        Me.lblUIMessage.AutoSize = True
        Me.lblUIMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblUIMessage.ForeColor = System.Drawing.SystemColors.Info
        Me.lblUIMessage.Location = New System.Drawing.Point(473, 450)
        Me.lblUIMessage.Name = "lblUIMessage"
        Me.lblUIMessage.Size = New System.Drawing.Size(0, 13)
        Me.lblUIMessage.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.Info
        Me.Label1.Location = New System.Drawing.Point(471, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Identity Type:"
        '
        'lblURL
        '
        Me.lblURL.AutoSize = True
        Me.lblURL.BackColor = System.Drawing.Color.Transparent
        Me.lblURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblURL.ForeColor = System.Drawing.SystemColors.Info
        Me.lblURL.Location = New System.Drawing.Point(34, 404)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(92, 13)
        Me.lblURL.TabIndex = 14
        Me.lblURL.Text = "Web Site URL:"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.logo5
        Me.PictureBox1.Location = New System.Drawing.Point(354, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(225, 104)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.Info
        Me.Label2.Location = New System.Drawing.Point(31, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Accounts:"
        '
        'cboAccountType
        '
        Me.cboAccountType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountType.FormattingEnabled = True
        Me.cboAccountType.Location = New System.Drawing.Point(34, 34)
        Me.cboAccountType.Name = "cboAccountType"
        Me.cboAccountType.Size = New System.Drawing.Size(304, 21)
        Me.cboAccountType.TabIndex = 1
        '
        'btnPINSetup
        '
        Me.btnPINSetup.BackColor = System.Drawing.Color.Orange
        Me.btnPINSetup.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnPINSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPINSetup.Location = New System.Drawing.Point(351, 373)
        Me.btnPINSetup.Name = "btnPINSetup"
        Me.btnPINSetup.Size = New System.Drawing.Size(119, 23)
        Me.btnPINSetup.TabIndex = 17
        Me.btnPINSetup.Text = "Change Login PIN"
        Me.btnPINSetup.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = My.Resources.Resources.IDV_Icon_new_100
        Me.PictureBox2.Location = New System.Drawing.Point(574, 26)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(100, 106)
        Me.PictureBox2.TabIndex = 18
        Me.PictureBox2.TabStop = False
        '
        'txtUID
        '
        Me.txtUID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUID.Location = New System.Drawing.Point(351, 148)
        Me.txtUID.Name = "txtUID"
        Me.txtUID.Size = New System.Drawing.Size(240, 20)
        Me.txtUID.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.Info
        Me.Label3.Location = New System.Drawing.Point(351, 132)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "UserID"
        '
        'lblActivationStatus
        '
        Me.lblActivationStatus.AutoSize = True
        Me.lblActivationStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblActivationStatus.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblActivationStatus.Location = New System.Drawing.Point(194, 451)
        Me.lblActivationStatus.Name = "lblActivationStatus"
        Me.lblActivationStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblActivationStatus.TabIndex = 22
        '
        'btnPurchase
        '
        Me.btnPurchase.Location = New System.Drawing.Point(476, 417)
        Me.btnPurchase.Name = "btnPurchase"
        Me.btnPurchase.Size = New System.Drawing.Size(197, 23)
        Me.btnPurchase.TabIndex = 23
        Me.btnPurchase.Text = "Click Here To Purchase"
        Me.btnPurchase.UseVisualStyleBackColor = True
        '
        'btnWeb
        '
        Me.btnWeb.Location = New System.Drawing.Point(399, 417)
        Me.btnWeb.Name = "btnWeb"
        Me.btnWeb.Size = New System.Drawing.Size(71, 23)
        Me.btnWeb.TabIndex = 25
        Me.btnWeb.Text = "Go There"
        Me.btnWeb.UseVisualStyleBackColor = True
        '
        'btnShowPassword
        '
        Me.btnShowPassword.Location = New System.Drawing.Point(548, 187)
        Me.btnShowPassword.Name = "btnShowPassword"
        Me.btnShowPassword.Size = New System.Drawing.Size(44, 23)
        Me.btnShowPassword.TabIndex = 26
        Me.btnShowPassword.Text = "Show"
        Me.btnShowPassword.UseVisualStyleBackColor = True
        '
        'frmIdentityManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(689, 477)
        Me.Controls.Add(Me.btnRecheckSubscription)
        Me.Controls.Add(Me.btnShowPassword)
        Me.Controls.Add(Me.btnWeb)
        Me.Controls.Add(Me.btnSupport)
        Me.Controls.Add(Me.btnPurchase)
        Me.Controls.Add(Me.lblActivationStatus)
        Me.Controls.Add(Me.btnCopyUID)
        Me.Controls.Add(Me.btnCopyPW)
        Me.Controls.Add(Me.txtUID)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.btnPINSetup)
        Me.Controls.Add(Me.cboAccountType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblURL)
        Me.Controls.Add(Me.lblUIMessage)
        Me.Controls.Add(Me.btnEditView)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.lstUserIDs)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.btnAddIdentity)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblNotes)
        Me.Controls.Add(Me.lblIdentities)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmIdentityManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Identity Vault"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblIdentities As System.Windows.Forms.Label
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAddIdentity As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lstUserIDs As System.Windows.Forms.ListBox
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnEditView As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblUIMessage As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblURL As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboAccountType As System.Windows.Forms.ComboBox
    Friend WithEvents btnPINSetup As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents txtUID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnCopyPW As System.Windows.Forms.Button
    Friend WithEvents btnCopyUID As System.Windows.Forms.Button
    Friend WithEvents lblActivationStatus As System.Windows.Forms.Label
    Friend WithEvents btnPurchase As System.Windows.Forms.Button
    Friend WithEvents btnSupport As System.Windows.Forms.Button
    Friend WithEvents btnWeb As System.Windows.Forms.Button
    Friend WithEvents btnShowPassword As System.Windows.Forms.Button
    Friend WithEvents btnRecheckSubscription As System.Windows.Forms.Button
End Class
