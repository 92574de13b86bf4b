''' <summary>
''' Sets sMPWD. Where a master password is already set, the current one must be given first, and
''' the new one is typed twice. Only OK with valid entries sets sMPWD and leaves bCancelflag False.
''' </summary>
Public Class frmMasterPassword
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmMasterPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bCancelflag = True
        txtCurrentPassword.Enabled = sMPWD <> ""
    End Sub

    ''' <summary>
    ''' A wrong current password or two different new entries are refused; the dialog stays open
    ''' and sMPWD is unchanged.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If sMPWD <> "" And txtCurrentPassword.Text <> sMPWD Then
            MessageBox.Show("The current master password is wrong!", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If txtNewPassword.Text <> txtConfirmPassword.Text Then
            MessageBox.Show("The new password and its confirmation do not match!", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        sMPWD = txtNewPassword.Text
        bCancelflag = False
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        bCancelflag = True
        Close()
    End Sub
End Class
