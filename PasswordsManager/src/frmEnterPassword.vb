''' <summary>
''' Asks for the master password. sEnteredPWD keeps what was typed; bCancelflag ends False only
''' when that equals sMPWD. Cancel or the close box leave bCancelflag True and sEnteredPWD empty.
''' </summary>
Public Class frmEnterPassword
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmEnterPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bCancelflag = True
        sEnteredPWD = ""
    End Sub

    ''' <summary>
    ''' A wrong password is refused and the dialog stays open for another try or Cancel.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        sEnteredPWD = txtPassword.Text
        If sEnteredPWD <> sMPWD Then
            MessageBox.Show("Wrong master password!", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPassword.Text = ""
            txtPassword.Focus()
            Exit Sub
        End If
        bCancelflag = False
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        sEnteredPWD = ""
        bCancelflag = True
        Close()
    End Sub
End Class
