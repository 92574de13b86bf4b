Partial Class frmOptions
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOptions))
        Me.chkRequiredPWDToEdit = New System.Windows.Forms.CheckBox
        Me.chkRequiredPWDToSend = New System.Windows.Forms.CheckBox
        Me.chkSendEnter = New System.Windows.Forms.CheckBox
        Me.lblBackColor = New System.Windows.Forms.Label
        Me.lblForeColor = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.btnFonts = New System.Windows.Forms.Button
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSendTab = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'chkRequiredPWDToEdit
        '
        Me.chkRequiredPWDToEdit.Location = New System.Drawing.Point(16, 24)
        Me.chkRequiredPWDToEdit.Name = "chkRequiredPWDToEdit"
        Me.chkRequiredPWDToEdit.Size = New System.Drawing.Size(200, 24)
        Me.chkRequiredPWDToEdit.TabIndex = 0
        Me.chkRequiredPWDToEdit.Text = "Required Master Password To Edit"
        '
        'chkRequiredPWDToSend
        '
        Me.chkRequiredPWDToSend.Location = New System.Drawing.Point(16, 56)
        Me.chkRequiredPWDToSend.Name = "chkRequiredPWDToSend"
        Me.chkRequiredPWDToSend.Size = New System.Drawing.Size(216, 24)
        Me.chkRequiredPWDToSend.TabIndex = 1
        Me.chkRequiredPWDToSend.Text = "Required Master Password To Send"
        '
        'chkSendEnter
        '
        Me.chkSendEnter.Location = New System.Drawing.Point(16, 88)
        Me.chkSendEnter.Name = "chkSendEnter"
        Me.chkSendEnter.Size = New System.Drawing.Size(216, 24)
        Me.chkSendEnter.TabIndex = 2
        Me.chkSendEnter.Text = "Send ENTER automatically"
        '
        'lblBackColor
        '
        Me.lblBackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackColor.Location = New System.Drawing.Point(96, 168)
        Me.lblBackColor.Name = "lblBackColor"
        Me.lblBackColor.Size = New System.Drawing.Size(60, 23)
        Me.lblBackColor.TabIndex = 3
        Me.lblBackColor.Text = "BackColor"
        Me.lblBackColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblForeColor
        '
        Me.lblForeColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForeColor.Location = New System.Drawing.Point(176, 168)
        Me.lblForeColor.Name = "lblForeColor"
        Me.lblForeColor.Size = New System.Drawing.Size(60, 23)
        Me.lblForeColor.TabIndex = 4
        Me.lblForeColor.Text = "ForeColor"
        Me.lblForeColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnFonts
        '
        Me.btnFonts.Location = New System.Drawing.Point(16, 168)
        Me.btnFonts.Name = "btnFonts"
        Me.btnFonts.Size = New System.Drawing.Size(60, 23)
        Me.btnFonts.TabIndex = 5
        Me.btnFonts.Text = "Fonts"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(160, 216)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(64, 216)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'chkSendTab
        '
        Me.chkSendTab.Location = New System.Drawing.Point(16, 120)
        Me.chkSendTab.Name = "chkSendTab"
        Me.chkSendTab.Size = New System.Drawing.Size(216, 24)
        Me.chkSendTab.TabIndex = 8
        Me.chkSendTab.Text = "Send TAB automatically"
        '
        'frmOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(258, 255)
        Me.Controls.Add(Me.chkSendTab)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnFonts)
        Me.Controls.Add(Me.lblForeColor)
        Me.Controls.Add(Me.lblBackColor)
        Me.Controls.Add(Me.chkSendEnter)
        Me.Controls.Add(Me.chkRequiredPWDToSend)
        Me.Controls.Add(Me.chkRequiredPWDToEdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmOptions"
        Me.Text = "Options"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkRequiredPWDToEdit As System.Windows.Forms.CheckBox
    Friend WithEvents chkRequiredPWDToSend As System.Windows.Forms.CheckBox
    Friend WithEvents chkSendEnter As System.Windows.Forms.CheckBox
    Friend WithEvents lblBackColor As System.Windows.Forms.Label
    Friend WithEvents lblForeColor As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents btnFonts As System.Windows.Forms.Button
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkSendTab As System.Windows.Forms.CheckBox
End Class
