''' <summary>
''' Edits display, layout and password options that are kept in the shared hshAppSettings table and
''' in module-level variables. Load reads the saved colours and font, puts the colours onto two
''' labels, and copies the current option flags into the checkboxes. From then on, the checkbox
''' handlers, the font dialog and the colour dialogs change those variables and labels immediately.
''' OK and Cancel set bCancelflag before closing, and the Closing handler uses it to choose between
''' writing everything back with SaveConfig and restoring the four option flags from the table.
''' </summary>
Public Class frmOptions
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Settings are written only when bCancelflag is False. The option flags were already set by
    ''' the checkbox handlers, so otherwise they are set back to the saved values.
    ''' </summary>
    Private Sub frmOptions_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not bCancelflag Then
            ' Position is stored as numbers here and parsed back with Convert.ToInt16 in Load.
            hshAppSettings("Options_WindowsTop") = Me.Top
            hshAppSettings("Options_WindowsLeft") = Me.Left
            hshAppSettings("Options_RequirePasswordToEdit") = bRequiredPWDToEdit
            hshAppSettings("Options_RequirePasswordToSend") = bRequiredPWDToSend
            hshAppSettings("Options_SendEnter") = bSendEnter
            hshAppSettings("Options_SendTab") = bSendTab
            hshAppSettings("Options_FontName") = sFontName
            hshAppSettings("Options_FontSize") = fFontSize
            hshAppSettings("Options_FontBold") = bFontBold
            hshAppSettings("Options_FontItalic") = bFontItalic
            ' Colours are taken from the labels' BackColor, which hold the working values, and
            ' stored as decimal ARGB text; opaque white, for example, is stored as "-1".
            hshAppSettings("Options_BackColor") = Convert.ToString(Me.lblBackColor.BackColor.ToArgb)
            hshAppSettings("Options_ForeColor") = Convert.ToString(Me.lblForeColor.BackColor.ToArgb)
            SaveConfig()
        Else
            ' Only the four checkbox flags are restored, each read back from its last saved table
            ' entry.
            bRequiredPWDToEdit = Convert.ToBoolean(hshAppSettings("Options_RequirePasswordToEdit"))
            bRequiredPWDToSend = Convert.ToBoolean(hshAppSettings("Options_RequirePasswordToSend"))
            bSendEnter = Convert.ToBoolean(hshAppSettings("Options_SendEnter"))
            bSendTab = Convert.ToBoolean(hshAppSettings("Options_SendTab"))
        End If
    End Sub

    Private Sub btnFonts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFonts.Click
        ' The dialog opens on the current font, with its style built from the two flags. The GoTo
        ' skips the remaining cases once one matches, so bold and italic together gives Bold Or
        ' Italic.
        If bFontBold And bFontItalic Then FontDialog1.Font = New Font(sFontName, fFontSize, FontStyle.Bold Or FontStyle.Italic) : GoTo ShowDlg
        If bFontBold Then FontDialog1.Font = New Font(sFontName, fFontSize, FontStyle.Bold) : GoTo ShowDlg
        If bFontItalic Then FontDialog1.Font = New Font(sFontName, fFontSize, FontStyle.Italic) : GoTo ShowDlg
        FontDialog1.Font = New Font(sFontName, fFontSize)
ShowDlg:
        ' Only OK copies the chosen font back; cancelling the dialog leaves the four font
        ' variables as they were.
        If FontDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            sFontName = FontDialog1.Font.Name
            fFontSize = FontDialog1.Font.Size
            bFontBold = FontDialog1.Font.Bold
            bFontItalic = FontDialog1.Font.Italic
        End If
    End Sub

    Private Sub lblForeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblForeColor.Click
        ' The current foreground colour lives in this label's BackColor, so the dialog starts from
        ' it.
        ColorDialog1.Color = lblForeColor.BackColor
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Colours are compared by ToArgb, so a named colour and an unnamed one with the same
            ' channels count as equal. Rejecting one leaves the label unchanged, so the two
            ' colours stay different.
            If lblBackColor.BackColor.ToArgb = ColorDialog1.Color.ToArgb Then
                MessageBox.Show("Backcolor cannot be the same with forecolor!", "ERROR", MessageBoxButtons.OK)
                Exit Sub
            Else
                lblForeColor.BackColor = ColorDialog1.Color()
            End If
        End If
    End Sub

    Private Sub lblBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBackColor.Click
        ColorDialog1.Color = lblBackColor.BackColor
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Same rule as the foreground handler, checked from the background side.
            If ColorDialog1.Color.ToArgb = lblForeColor.BackColor.ToArgb Then
                MessageBox.Show("Backcolor cannot be the same with forecolor!", "ERROR", MessageBoxButtons.OK)
                Exit Sub
            Else
                lblBackColor.BackColor = ColorDialog1.Color()
            End If
        End If
    End Sub

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Values are the decimal ARGB strings written by the Closing handler.
        Me.lblBackColor.BackColor = Color.FromArgb(hshAppSettings("Options_BackColor"))
        Me.lblForeColor.BackColor = Color.FromArgb(hshAppSettings("Options_ForeColor"))
        sFontName = hshAppSettings("Options_FontName")
        fFontSize = Convert.ToSingle(hshAppSettings("Options_FontSize"))
        bFontBold = Convert.ToBoolean(hshAppSettings("Options_FontBold"))
        bFontItalic = Convert.ToBoolean(hshAppSettings("Options_FontItalic"))
        ' Whenever a new value differs from the box's state, the CheckedChanged handlers below run
        ' and write the flag back.
        chkRequiredPWDToEdit.Checked = bRequiredPWDToEdit
        chkRequiredPWDToSend.Checked = bRequiredPWDToSend
        chkSendEnter.Checked = bSendEnter
        chkSendTab.Checked = bSendTab
        ' Each label's text is drawn in the other label's colour, so together they preview text on
        ' background.
        lblBackColor.ForeColor = lblForeColor.BackColor
        lblForeColor.ForeColor = lblBackColor.BackColor
        ToolTip1.SetToolTip(btnFonts, "Select main text font")
        ToolTip1.SetToolTip(lblBackColor, "Select main text background color")
        ToolTip1.SetToolTip(lblForeColor, "Select main text foreground color")

        ' The position entries may be empty, in which case 0 is used; otherwise non-numeric text,
        ' or a value outside -32768 to 32767, makes Convert.ToInt16 throw.
        Dim sWT As String = hshAppSettings("Options_WindowsTop")
        Dim sWL As String = hshAppSettings("Options_WindowsLeft")

        If sWT = "" Then
            Me.Top = 0
        Else
            Me.Top = Convert.ToInt16(sWT)
        End If

        If sWL = "" Then
            Me.Left = 0
        Else
            Me.Left = Convert.ToInt16(sWL)
        End If
    End Sub

    Private Sub chkRequiredPWDToEdit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRequiredPWDToEdit.CheckedChanged
        ' Goes through the password check, so an unauthorised uncheck leaves the flag True.
        bRequiredPWDToEdit = bCheckedAfterPassword(chkRequiredPWDToEdit)
    End Sub

    Private Sub chkRequiredPWDToSend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRequiredPWDToSend.CheckedChanged
        bRequiredPWDToSend = bCheckedAfterPassword(chkRequiredPWDToSend)
    End Sub

    ''' <summary>
    ''' The state a password option takes. Only unchecking asks for the master password. On a
    ''' mismatch the box is checked again, which runs its handler once more with Checked True, so
    ''' the option stays on.
    ''' </summary>
    Private Function bCheckedAfterPassword(ByVal chk As CheckBox) As Boolean
        If Not chk.Checked Then
            Dim fEnterPassword As New frmEnterPassword
            fEnterPassword.ShowDialog()
            fEnterPassword.Dispose()
            ' sEnteredPWD is compared with sMPWD only after the password dialog has closed and
            ' been disposed.
            If sEnteredPWD <> sMPWD Then
                chk.Checked = True
                MessageBox.Show("You're not authorized to uncheck this option!", "UNAUTHORIZED OPERATION")
            End If
        End If
        ' Returns the box's state after any re-check, so it matches what the user sees.
        Return chk.Checked
    End Function

    Private Sub chkSendEnter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSendEnter.CheckedChanged
        ' Unlike the password options, this flag follows the box directly with no prompt.
        bSendEnter = chkSendEnter.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Closing reads this flag, so it must be set before Close is called.
        bCancelflag = False
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' True makes Closing discard the flag changes instead of saving.
        bCancelflag = True
        Close()
    End Sub

    Private Sub chkSendTab_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSendTab.CheckedChanged
        ' Same direct update as chkSendEnter.
        bSendTab = chkSendTab.Checked
    End Sub
End Class
