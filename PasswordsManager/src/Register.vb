''' <summary>
''' Asks for a registration ID. The licence check stays in force: this project has no key scheme
''' and no licence server to ask, so every ID is refused as not valid. sRegistrationID stays empty,
''' so EnterRegistrationID thanks no one and the copy stays unregistered. Cancel or the close box
''' leave bCancelflag True.
''' </summary>
Public Class Register
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub Register_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bCancelflag = True
        sRegistrationID = ""
        Me.Text = "Register " & sProgramName
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtRegistrationID.Text.Trim = "" Then
            MessageBox.Show("Please enter your registration ID.", "REGISTER", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            MessageBox.Show("""" & txtRegistrationID.Text.Trim & """ is not a valid registration ID.", "REGISTER", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        bCancelflag = True
        Close()
    End Sub
End Class
