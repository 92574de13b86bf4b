Partial Class Form1
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents Cmn As System.Windows.Forms.ContextMenu
  Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
  Friend WithEvents nfi As System.Windows.Forms.NotifyIcon
  Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
  Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
  Friend WithEvents lstAccounts As System.Windows.Forms.ListBox
  Friend WithEvents btnEditAccount As System.Windows.Forms.Button
  Friend WithEvents btnAddAccount As System.Windows.Forms.Button
  Friend WithEvents btnDeleteAccount As System.Windows.Forms.Button
  Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
  Friend WithEvents btnAccessAccount As System.Windows.Forms.Button
  Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents radQuickAccess As System.Windows.Forms.RadioButton
  Friend WithEvents radQuickEdit As System.Windows.Forms.RadioButton
  Friend WithEvents radQuickSelect As System.Windows.Forms.RadioButton
  Friend WithEvents lblAccounts As System.Windows.Forms.Label
  Friend WithEvents ContextMenu2 As System.Windows.Forms.ContextMenu
  Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
  Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
  Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
  Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
  Friend WithEvents cboUserNameKey As System.Windows.Forms.ComboBox
  Friend WithEvents cboPasswordKey As System.Windows.Forms.ComboBox
  Friend WithEvents cboExtraKey As System.Windows.Forms.ComboBox
  Friend WithEvents MenuItem33 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
  Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
  Friend WithEvents lblCategory As System.Windows.Forms.Label
  Friend WithEvents chkShowAllCategories As System.Windows.Forms.CheckBox
  Friend WithEvents lstAccounts_ALL As System.Windows.Forms.ListBox
  Friend WithEvents mnuBackup As System.Windows.Forms.MenuItem
  Friend WithEvents mnuRestore As System.Windows.Forms.MenuItem
  Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
    Me.Cmn = New System.Windows.Forms.ContextMenu
    Me.MenuItem1 = New System.Windows.Forms.MenuItem
    Me.MenuItem2 = New System.Windows.Forms.MenuItem
    Me.MenuItem3 = New System.Windows.Forms.MenuItem
    Me.nfi = New System.Windows.Forms.NotifyIcon(Me.components)
    Me.ContextMenu2 = New System.Windows.Forms.ContextMenu
    Me.MenuItem26 = New System.Windows.Forms.MenuItem
    Me.MenuItem27 = New System.Windows.Forms.MenuItem
    Me.MenuItem17 = New System.Windows.Forms.MenuItem
    Me.MenuItem19 = New System.Windows.Forms.MenuItem
    Me.MenuItem18 = New System.Windows.Forms.MenuItem
    Me.MenuItem22 = New System.Windows.Forms.MenuItem
    Me.MenuItem23 = New System.Windows.Forms.MenuItem
    Me.MenuItem24 = New System.Windows.Forms.MenuItem
    Me.MenuItem35 = New System.Windows.Forms.MenuItem
    Me.MenuItem20 = New System.Windows.Forms.MenuItem
    Me.MenuItem25 = New System.Windows.Forms.MenuItem
    Me.MenuItem16 = New System.Windows.Forms.MenuItem
    Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
    Me.MenuItem4 = New System.Windows.Forms.MenuItem
    Me.MenuItem12 = New System.Windows.Forms.MenuItem
    Me.MenuItem10 = New System.Windows.Forms.MenuItem
    Me.MenuItem21 = New System.Windows.Forms.MenuItem
    Me.MenuItem5 = New System.Windows.Forms.MenuItem
    Me.MenuItem28 = New System.Windows.Forms.MenuItem
    Me.mnuBackup = New System.Windows.Forms.MenuItem
    Me.mnuRestore = New System.Windows.Forms.MenuItem
    Me.MenuItem31 = New System.Windows.Forms.MenuItem
    Me.MenuItem33 = New System.Windows.Forms.MenuItem
    Me.MenuItem34 = New System.Windows.Forms.MenuItem
    Me.MenuItem32 = New System.Windows.Forms.MenuItem
    Me.MenuItem6 = New System.Windows.Forms.MenuItem
    Me.MenuItem7 = New System.Windows.Forms.MenuItem
    Me.MenuItem9 = New System.Windows.Forms.MenuItem
    Me.MenuItem14 = New System.Windows.Forms.MenuItem
    Me.MenuItem13 = New System.Windows.Forms.MenuItem
    Me.MenuItem15 = New System.Windows.Forms.MenuItem
    Me.MenuItem8 = New System.Windows.Forms.MenuItem
    Me.cboUserNameKey = New System.Windows.Forms.ComboBox
    Me.Label1 = New System.Windows.Forms.Label
    Me.cboPasswordKey = New System.Windows.Forms.ComboBox
    Me.Label2 = New System.Windows.Forms.Label
    Me.Label3 = New System.Windows.Forms.Label
    Me.cboExtraKey = New System.Windows.Forms.ComboBox
    Me.lstAccounts = New System.Windows.Forms.ListBox
    Me.lblAccounts = New System.Windows.Forms.Label
    Me.btnAddAccount = New System.Windows.Forms.Button
    Me.btnDeleteAccount = New System.Windows.Forms.Button
    Me.btnEditAccount = New System.Windows.Forms.Button
    Me.btnAccessAccount = New System.Windows.Forms.Button
    Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
    Me.Panel1 = New System.Windows.Forms.Panel
    Me.radQuickSelect = New System.Windows.Forms.RadioButton
    Me.radQuickAccess = New System.Windows.Forms.RadioButton
    Me.radQuickEdit = New System.Windows.Forms.RadioButton
    Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
    Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
    Me.cboCategory = New System.Windows.Forms.ComboBox
    Me.lblCategory = New System.Windows.Forms.Label
    Me.chkShowAllCategories = New System.Windows.Forms.CheckBox
    Me.lstAccounts_ALL = New System.Windows.Forms.ListBox
    Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
    Me.Panel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'Cmn
    '
    Me.Cmn.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3})
    '
    'MenuItem1
    '
    Me.MenuItem1.Index = 0
    Me.MenuItem1.Text = "&Exit"
    '
    'MenuItem2
    '
    Me.MenuItem2.Index = 1
    Me.MenuItem2.Text = "Panel&1"
    '
    'MenuItem3
    '
    Me.MenuItem3.Index = 2
    Me.MenuItem3.Text = "Panel&2"
    '
    'nfi
    '
    Me.nfi.ContextMenu = Me.ContextMenu2
    Me.nfi.Icon = CType(resources.GetObject("nfi.Icon"), System.Drawing.Icon)
    Me.nfi.Text = "Passwords + Address Book Manager"
    Me.nfi.Visible = True
    '
    'ContextMenu2
    '
    Me.ContextMenu2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem26, Me.MenuItem27, Me.MenuItem17, Me.MenuItem19, Me.MenuItem18, Me.MenuItem22, Me.MenuItem23, Me.MenuItem24, Me.MenuItem35, Me.MenuItem20, Me.MenuItem25, Me.MenuItem16})
    '
    'MenuItem26
    '
    Me.MenuItem26.Index = 0
    Me.MenuItem26.Text = "Main &Menu"
    '
    'MenuItem27
    '
    Me.MenuItem27.Index = 1
    Me.MenuItem27.Text = "-"
    '
    'MenuItem17
    '
    Me.MenuItem17.Index = 2
    Me.MenuItem17.Text = "&Set Master Password"
    '
    'MenuItem19
    '
    Me.MenuItem19.Index = 3
    Me.MenuItem19.Text = "&Options"
    '
    'MenuItem18
    '
    Me.MenuItem18.Index = 4
    Me.MenuItem18.Text = "-"
    '
    'MenuItem22
    '
    Me.MenuItem22.Index = 5
    Me.MenuItem22.Text = "&Contents"
    '
    'MenuItem23
    '
    Me.MenuItem23.Index = 6
    Me.MenuItem23.Text = "&Purchase"
    '
    'MenuItem24
    '
    Me.MenuItem24.Index = 7
    Me.MenuItem24.Text = "&Register"
    '
    'MenuItem35
    '
    Me.MenuItem35.Index = 8
    Me.MenuItem35.Text = "-"
    '
    'MenuItem20
    '
    Me.MenuItem20.Index = 9
    Me.MenuItem20.Text = "&About"
    '
    'MenuItem25
    '
    Me.MenuItem25.Index = 10
    Me.MenuItem25.Text = "-"
    '
    'MenuItem16
    '
    Me.MenuItem16.Index = 11
    Me.MenuItem16.Text = "&Exit"
    '
    'MainMenu1
    '
    Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem4, Me.MenuItem28, Me.MenuItem6})
    '
    'MenuItem4
    '
    Me.MenuItem4.Index = 0
    Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem12, Me.MenuItem10, Me.MenuItem21, Me.MenuItem5})
    Me.MenuItem4.Text = "&File"
    '
    'MenuItem12
    '
    Me.MenuItem12.Index = 0
    Me.MenuItem12.Text = "&Set Master Password"
    '
    'MenuItem10
    '
    Me.MenuItem10.Index = 1
    Me.MenuItem10.Text = "&Options"
    '
    'MenuItem21
    '
    Me.MenuItem21.Index = 2
    Me.MenuItem21.Text = "-"
    '
    'MenuItem5
    '
    Me.MenuItem5.Index = 3
    Me.MenuItem5.Text = "E&xit"
    '
    'MenuItem28
    '
    Me.MenuItem28.Index = 1
    Me.MenuItem28.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuBackup, Me.mnuRestore, Me.MenuItem31, Me.MenuItem33, Me.MenuItem34, Me.MenuItem32})
    Me.MenuItem28.Text = "&Tools"
    '
    'mnuBackup
    '
    Me.mnuBackup.Index = 0
    Me.mnuBackup.Text = "&Backup"
    '
    'mnuRestore
    '
    Me.mnuRestore.Index = 1
    Me.mnuRestore.Text = "&Restore"
    '
    'MenuItem31
    '
    Me.MenuItem31.Index = 2
    Me.MenuItem31.Text = "-"
    '
    'MenuItem33
    '
    Me.MenuItem33.Index = 3
    Me.MenuItem33.Text = "&Remove All Accounts"
    '
    'MenuItem34
    '
    Me.MenuItem34.Index = 4
    Me.MenuItem34.Text = "-"
    '
    'MenuItem32
    '
    Me.MenuItem32.Index = 5
    Me.MenuItem32.Text = "Restore Default Settings"
    '
    'MenuItem6
    '
    Me.MenuItem6.Index = 2
    Me.MenuItem6.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem7, Me.MenuItem9, Me.MenuItem14, Me.MenuItem13, Me.MenuItem15, Me.MenuItem8})
    Me.MenuItem6.Text = "&Help"
    '
    'MenuItem7
    '
    Me.MenuItem7.Index = 0
    Me.MenuItem7.Text = "&Contents"
    '
    'MenuItem9
    '
    Me.MenuItem9.Index = 1
    Me.MenuItem9.Text = "-"
    '
    'MenuItem14
    '
    Me.MenuItem14.Index = 2
    Me.MenuItem14.Text = "&Purchase"
    '
    'MenuItem13
    '
    Me.MenuItem13.Index = 3
    Me.MenuItem13.Text = "&Register"
    '
    'MenuItem15
    '
    Me.MenuItem15.Index = 4
    Me.MenuItem15.Text = "-"
    '
    'MenuItem8
    '
    Me.MenuItem8.Index = 5
    Me.MenuItem8.Text = "&About Passwords +  AddresssBook Manager"
    '
    'cboUserNameKey
    '
    Me.cboUserNameKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboUserNameKey.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.cboUserNameKey.Items.AddRange(New Object() {"F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12"})
    Me.cboUserNameKey.Location = New System.Drawing.Point(536, 168)
    Me.cboUserNameKey.MaxDropDownItems = 12
    Me.cboUserNameKey.Name = "cboUserNameKey"
    Me.cboUserNameKey.Size = New System.Drawing.Size(64, 32)
    Me.cboUserNameKey.TabIndex = 0
    '
    'Label1
    '
    Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label1.Location = New System.Drawing.Point(408, 172)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(120, 23)
    Me.Label1.TabIndex = 2
    Me.Label1.Text = "User Name Key ="
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'cboPasswordKey
    '
    Me.cboPasswordKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboPasswordKey.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.cboPasswordKey.Items.AddRange(New Object() {"F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12"})
    Me.cboPasswordKey.Location = New System.Drawing.Point(536, 204)
    Me.cboPasswordKey.MaxDropDownItems = 12
    Me.cboPasswordKey.Name = "cboPasswordKey"
    Me.cboPasswordKey.Size = New System.Drawing.Size(64, 32)
    Me.cboPasswordKey.TabIndex = 4
    '
    'Label2
    '
    Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label2.Location = New System.Drawing.Point(408, 208)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(120, 23)
    Me.Label2.TabIndex = 3
    Me.Label2.Text = "Password Key ="
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label3
    '
    Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label3.Location = New System.Drawing.Point(408, 244)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(120, 23)
    Me.Label3.TabIndex = 5
    Me.Label3.Text = "Extra Key ="
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'cboExtraKey
    '
    Me.cboExtraKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboExtraKey.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.cboExtraKey.Items.AddRange(New Object() {"F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12"})
    Me.cboExtraKey.Location = New System.Drawing.Point(536, 240)
    Me.cboExtraKey.MaxDropDownItems = 12
    Me.cboExtraKey.Name = "cboExtraKey"
    Me.cboExtraKey.Size = New System.Drawing.Size(64, 32)
    Me.cboExtraKey.TabIndex = 6
    '
    'lstAccounts
    '
    Me.lstAccounts.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.lstAccounts.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lstAccounts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
    Me.lstAccounts.ItemHeight = 18
    Me.lstAccounts.Location = New System.Drawing.Point(16, 48)
    Me.lstAccounts.Name = "lstAccounts"
    Me.lstAccounts.Size = New System.Drawing.Size(376, 310)
    Me.lstAccounts.Sorted = True
    Me.lstAccounts.TabIndex = 7
    '
    'lblAccounts
    '
    Me.lblAccounts.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblAccounts.ForeColor = System.Drawing.SystemColors.Desktop
    Me.lblAccounts.Location = New System.Drawing.Point(16, 14)
    Me.lblAccounts.Name = "lblAccounts"
    Me.lblAccounts.Size = New System.Drawing.Size(128, 23)
    Me.lblAccounts.TabIndex = 8
    Me.lblAccounts.Text = "Accounts"
    Me.lblAccounts.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btnAddAccount
    '
    Me.btnAddAccount.Location = New System.Drawing.Point(400, 333)
    Me.btnAddAccount.Name = "btnAddAccount"
    Me.btnAddAccount.Size = New System.Drawing.Size(96, 23)
    Me.btnAddAccount.TabIndex = 9
    Me.btnAddAccount.Text = "Add Account"
    '
    'btnDeleteAccount
    '
    Me.btnDeleteAccount.Location = New System.Drawing.Point(504, 333)
    Me.btnDeleteAccount.Name = "btnDeleteAccount"
    Me.btnDeleteAccount.Size = New System.Drawing.Size(96, 23)
    Me.btnDeleteAccount.TabIndex = 10
    Me.btnDeleteAccount.Text = "Delete Account"
    '
    'btnEditAccount
    '
    Me.btnEditAccount.Location = New System.Drawing.Point(504, 301)
    Me.btnEditAccount.Name = "btnEditAccount"
    Me.btnEditAccount.Size = New System.Drawing.Size(96, 23)
    Me.btnEditAccount.TabIndex = 11
    Me.btnEditAccount.Text = "Edit Account"
    '
    'btnAccessAccount
    '
    Me.btnAccessAccount.Location = New System.Drawing.Point(400, 301)
    Me.btnAccessAccount.Name = "btnAccessAccount"
    Me.btnAccessAccount.Size = New System.Drawing.Size(96, 23)
    Me.btnAccessAccount.TabIndex = 14
    Me.btnAccessAccount.Text = "Access Account"
    '
    'Panel1
    '
    Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Panel1.Controls.Add(Me.radQuickSelect)
    Me.Panel1.Controls.Add(Me.radQuickAccess)
    Me.Panel1.Controls.Add(Me.radQuickEdit)
    Me.Panel1.Location = New System.Drawing.Point(408, 57)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(184, 88)
    Me.Panel1.TabIndex = 15
    '
    'radQuickSelect
    '
    Me.radQuickSelect.Location = New System.Drawing.Point(32, 58)
    Me.radQuickSelect.Name = "radQuickSelect"
    Me.radQuickSelect.Size = New System.Drawing.Size(120, 24)
    Me.radQuickSelect.TabIndex = 16
    Me.radQuickSelect.Text = "Quick Select"
    '
    'radQuickAccess
    '
    Me.radQuickAccess.Location = New System.Drawing.Point(32, 8)
    Me.radQuickAccess.Name = "radQuickAccess"
    Me.radQuickAccess.Size = New System.Drawing.Size(120, 24)
    Me.radQuickAccess.TabIndex = 14
    Me.radQuickAccess.Text = "Quick Access"
    '
    'radQuickEdit
    '
    Me.radQuickEdit.Location = New System.Drawing.Point(32, 33)
    Me.radQuickEdit.Name = "radQuickEdit"
    Me.radQuickEdit.Size = New System.Drawing.Size(120, 24)
    Me.radQuickEdit.TabIndex = 15
    Me.radQuickEdit.Text = "Quick Edit"
    '
    'cboCategory
    '
    Me.cboCategory.Location = New System.Drawing.Point(224, 16)
    Me.cboCategory.Name = "cboCategory"
    Me.cboCategory.Size = New System.Drawing.Size(168, 21)
    Me.cboCategory.TabIndex = 33
    '
    'lblCategory
    '
    Me.lblCategory.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblCategory.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblCategory.Location = New System.Drawing.Point(129, 14)
    Me.lblCategory.Name = "lblCategory"
    Me.lblCategory.Size = New System.Drawing.Size(88, 23)
    Me.lblCategory.TabIndex = 34
    Me.lblCategory.Text = "Category"
    Me.lblCategory.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'chkShowAllCategories
    '
    Me.chkShowAllCategories.Location = New System.Drawing.Point(407, 15)
    Me.chkShowAllCategories.Name = "chkShowAllCategories"
    Me.chkShowAllCategories.Size = New System.Drawing.Size(176, 24)
    Me.chkShowAllCategories.TabIndex = 35
    Me.chkShowAllCategories.Text = "Show All Categories"
    '
    'lstAccounts_ALL
    '
    Me.lstAccounts_ALL.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.lstAccounts_ALL.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lstAccounts_ALL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
    Me.lstAccounts_ALL.ItemHeight = 18
    Me.lstAccounts_ALL.Location = New System.Drawing.Point(328, 376)
    Me.lstAccounts_ALL.Name = "lstAccounts_ALL"
    Me.lstAccounts_ALL.Size = New System.Drawing.Size(41, 166)
    Me.lstAccounts_ALL.Sorted = True
    Me.lstAccounts_ALL.TabIndex = 36
    Me.lstAccounts_ALL.Visible = False
    '
    'Form1
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(622, 375)
    Me.Controls.Add(Me.lstAccounts_ALL)
    Me.Controls.Add(Me.chkShowAllCategories)
    Me.Controls.Add(Me.lblCategory)
    Me.Controls.Add(Me.cboCategory)
    Me.Controls.Add(Me.Panel1)
    Me.Controls.Add(Me.btnAccessAccount)
    Me.Controls.Add(Me.btnEditAccount)
    Me.Controls.Add(Me.btnDeleteAccount)
    Me.Controls.Add(Me.btnAddAccount)
    Me.Controls.Add(Me.lblAccounts)
    Me.Controls.Add(Me.lstAccounts)
    Me.Controls.Add(Me.cboExtraKey)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.cboPasswordKey)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.cboUserNameKey)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.Menu = Me.MainMenu1
    Me.Name = "Form1"
    Me.Text = "Passwords + Address Book Manager"
    Me.Panel1.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
End Class
