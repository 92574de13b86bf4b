' Edits one account record in a form. On load it fills text boxes from shared per-account
' hashtables keyed by account name, reads encrypted notes, the category list and an auto-keys file
' from the data folder beside the executable, and applies saved font and colour settings. OK
' writes the boxes back into those tables under the current name and rewrites the three files,
' while Cancel only sets bCancelflag. State is shared outside the class: bAddAccount picks new or
' existing record, sAccountName carries the name in and the saved name out, and hshAppSettings
' holds appearance and window position persisted by SaveConfig.
Imports System
Imports System.IO

Public Class frmPasswords

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Name the record had when the form opened; btnOK_Click uses it to drop table entries under
    ''' that key before storing under the possibly edited name.
    ''' </summary>
    Dim sOldAccount As String
    ''' <summary>
    ''' Working copy of the text font (name, size, bold, italic), loaded in Load, changed by
    ''' btnFonts_Click and applied by SetFonts2.
    ''' </summary>
    Dim sFontName2 As String
    Dim fFontSize2 As Single
    Dim bFontBold2, bFontItalic2 As Boolean

    Private Sub frmPasswords_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A missing key reads back as Nothing, so this branch runs only until Passwords_FirstTime
        ' has been written.
        If hshAppSettings.Item("Passwords_FirstTime") = Nothing Then
            sFontName2 = "Arial"
            fFontSize2 = 10
            bFontBold2 = False
            bFontItalic2 = False

            lblBackColor.BackColor = Color.FromArgb(CInt(hshAppSettings.Item("Passwords_BackColor")))
            lblForeColor.BackColor = Color.FromArgb(CInt(hshAppSettings.Item("Passwords_ForeColor")))
            ' The stored font settings come from FontDialog1's current font, not from the Arial 10
            ' values just placed in the fields.
            hshAppSettings.Item("Passwords_FontName") = FontDialog1.Font.Name
            hshAppSettings.Item("Passwords_FontSize") = FontDialog1.Font.Size
            hshAppSettings.Item("Passwords_FontBold") = FontDialog1.Font.Bold
            hshAppSettings.Item("Passwords_FontItalic") = FontDialog1.Font.Italic
            ' Marks setup as done so later loads take the Else branch and read the saved font.
            hshAppSettings.Item("Passwords_FirstTime") = "False"

            SaveConfig()
        Else
            sFontName2 = CType(hshAppSettings.Item("Passwords_FontName"), String)
            fFontSize2 = Convert.ToSingle(hshAppSettings.Item("Passwords_FontSize"))
            bFontBold2 = Convert.ToBoolean(hshAppSettings.Item("Passwords_FontBold"))
            bFontItalic2 = Convert.ToBoolean(hshAppSettings.Item("Passwords_FontItalic"))
            lblBackColor.BackColor = Color.FromArgb(CInt(hshAppSettings.Item("Passwords_BackColor")))
            lblForeColor.BackColor = Color.FromArgb(CInt(hshAppSettings.Item("Passwords_ForeColor")))
            lblBackColor.ForeColor = lblForeColor.BackColor
            lblForeColor.ForeColor = lblBackColor.BackColor
        End If

        ' Must follow both branches because SetFonts2 reads colours from hshAppSettings and the
        ' font from the fields set above.
        SetFonts2()

        ' Only an existing record has values to show; a new one starts with empty boxes.
        If Not bAddAccount Then
            sOldAccount = sAccountName
            txtAccountName.Text = sAccountName
            txtURL.Text = CType(hshAccountURL(sAccountName), String)
            txtUserName.Text = CType(hshAccountUserName(sAccountName), String)
            txtPassword.Text = CType(hshAccountPasword(sAccountName), String)
            txtSpecial.Text = CType(hshAccountSpecial(sAccountName), String)

            '16 May 2001
            txtAddress1.Text = CType(hshAccountAddr1(txtAccountName.Text), String)
            txtAddress2.Text = CType(hshAccountAddr2(txtAccountName.Text), String)
            txtCity.Text = CType(hshAccountCity(txtAccountName.Text), String)
            txtState.Text = CType(hshAccountState(txtAccountName.Text), String)
            txtZipCode.Text = CType(hshAccountZipCode(txtAccountName.Text), String)
            txtWorkPhone.Text = CType(hshAccountWorkPhone(txtAccountName.Text), String)
            txtHomePhone.Text = CType(hshAccountHomePhone(txtAccountName.Text), String)
            txtCellPhone.Text = CType(hshAccountCellPhone(txtAccountName.Text), String)

            Dim sNotesFile As String
            ' The same path rule is used in btnOK_Click, so notes follow the saved account name;
            ' renaming an account saves notes under the new name.
            sNotesFile = Application.StartupPath & "\data" & "\" & sValidateFileName(sAccountName) & ".txt"

            If System.IO.File.Exists(sNotesFile) Then
                Try
                    Dim objStreamReader As StreamReader
                    objStreamReader = File.OpenText(sNotesFile)

                    Dim contents As String
                    contents = objStreamReader.ReadToEnd()
                    objStreamReader.Close()
                    objStreamReader = Nothing

                    txtNotes.Text = Decrypt(contents)
                Catch eError As Exception
                    ' Err.Description is the Visual Basic error object's text for the exception
                    ' just caught.
                    MessageBox.Show(Err.Description, "ERROR LOADING NOTES", MessageBoxButtons.OK)
                End Try
            End If
        End If


        ' The category file holds one name per line; the list order defines the index stored per
        ' account in hshAccountTypeIndex.
        If System.IO.File.Exists(sCatFile) Then
            Dim objStreamReader1 As StreamReader
            objStreamReader1 = File.OpenText(sCatFile)

            While objStreamReader1.Peek() >= 0
                cboCategory.Items.Add(objStreamReader1.ReadLine())
            End While

            ' Selecting the first item is a default that the stored index below replaces for a
            ' named account.
            If cboCategory.Items.Count > 0 Then cboCategory.SelectedIndex = 0
            objStreamReader1.Close()
            objStreamReader1 = Nothing

            If Not txtAccountName.Text = "" Then
                ' A missing key gives Nothing, which CStr turns into "", so an account without a
                ' category shows none. A stored index past the end, such as 5 with three items,
                ' also clears the selection; a stored -1 falls through to the Else and clears it
                ' too.
                If CStr(hshAccountTypeIndex(txtAccountName.Text)) = "" Then
                    cboCategory.SelectedIndex = -1
                ElseIf hshAccountTypeIndex(txtAccountName.Text) >= cboCategory.Items.Count Then
                    cboCategory.SelectedIndex = -1
                Else
                    cboCategory.SelectedIndex = CInt(hshAccountTypeIndex(txtAccountName.Text))
                End If
            End If
        End If


        If Not bAddAccount Then
            Dim sAutoFile As String
            sAutoFile = Application.StartupPath & "\data" & "\" & sValidateFileName(sAccountName) & ".bat"

            ' ReadToEnd consumes the whole stream, so the loop body runs once; an empty file
            ' leaves Peek at -1 and the box unchanged.
            If System.IO.File.Exists(sAutoFile) Then
                Dim objStreamReader2 As StreamReader
                objStreamReader2 = File.OpenText(sAutoFile)

                While objStreamReader2.Peek() >= 0
                    txtAutoKeys.Text = objStreamReader2.ReadToEnd()
                End While
                objStreamReader2.Close()
                objStreamReader2 = Nothing
            End If
        End If

        ToolTip1.SetToolTip(btnFonts, "Select text font")
        ToolTip1.SetToolTip(lblBackColor, "Select text background color")
        ToolTip1.SetToolTip(lblForeColor, "Select text foreground color")

        Dim sTempTop, sTempLeft As String

        sTempTop = CType(hshAppSettings.Item("Passwords_WindowsTop"), String)
        sTempLeft = CType(hshAppSettings.Item("Passwords_WindowsLeft"), String)

        ' A missing position places the window at 0; stored values outside the Int16 range make
        ' Convert.ToInt16 throw.
        If sTempTop = "" Then
            Me.Top = 0
        Else
            Me.Top = Convert.ToInt16(sTempTop)
        End If

        If sTempLeft = "" Then
            Me.Left = 0
        Else
            Me.Left = Convert.ToInt16(sTempLeft)
        End If

    End Sub

    ''' <summary>
    ''' Both OK and Cancel end in Close, so the window position is saved either way.
    ''' </summary>
    Private Sub frmPasswords_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        hshAppSettings.Item("Passwords_WindowsTop") = Me.Top
        hshAppSettings.Item("Passwords_WindowsLeft") = Me.Left

        SaveConfig()

    End Sub

    ''' <summary>
    ''' Applies the saved colours and the font fields to every text box. URL, account name, notes
    ''' and the address and phone boxes use the foreground colour on the background colour, while
    ''' user name, password, special and auto-keys swap the two.
    ''' </summary>
    Private Sub SetFonts2()

        txtURL.ForeColor = Color.FromArgb(CInt(hshAppSettings.Item("Passwords_ForeColor")))
        txtURL.BackColor = Color.FromArgb(CInt(hshAppSettings.Item("Passwords_BackColor")))

        ' FontStyle is a flag set, so Or combines bold and italic into one style.
        If bFontBold2 And bFontItalic2 Then
            txtURL.Font = New Font(sFontName2, fFontSize2, FontStyle.Bold Or FontStyle.Italic)
        ElseIf bFontBold2 Then
            txtURL.Font = New Font(sFontName2, fFontSize2, FontStyle.Bold)
        ElseIf bFontItalic2 Then
            txtURL.Font = New Font(sFontName2, fFontSize2, FontStyle.Italic)
        Else : txtURL.Font = New Font(sFontName2, fFontSize2)
        End If

        txtAccountName.ForeColor = txtURL.ForeColor
        txtAccountName.BackColor = txtURL.BackColor
        txtAccountName.Font = txtURL.Font

        ' Swapped colours: with a blue foreground on white, this box shows white text on blue.
        txtUserName.ForeColor = txtURL.BackColor
        txtUserName.BackColor = txtURL.ForeColor
        txtUserName.Font = txtURL.Font

        txtPassword.ForeColor = txtURL.BackColor
        txtPassword.BackColor = txtURL.ForeColor
        txtPassword.Font = txtURL.Font

        txtSpecial.ForeColor = txtURL.BackColor
        txtSpecial.BackColor = txtURL.ForeColor
        txtSpecial.Font = txtURL.Font

        txtAutoKeys.ForeColor = txtURL.BackColor
        txtAutoKeys.BackColor = txtURL.ForeColor
        txtAutoKeys.Font = txtURL.Font

        txtNotes.ForeColor = txtURL.ForeColor
        txtNotes.BackColor = txtURL.BackColor
        txtNotes.Font = txtURL.Font

        '16 May 2001
        txtAddress1.ForeColor = txtURL.ForeColor
        txtAddress1.BackColor = txtURL.BackColor
        txtAddress1.Font = txtURL.Font

        txtAddress2.ForeColor = txtURL.ForeColor
        txtAddress2.BackColor = txtURL.BackColor
        txtAddress2.Font = txtURL.Font

        txtCity.ForeColor = txtURL.ForeColor
        txtCity.BackColor = txtURL.BackColor
        txtCity.Font = txtURL.Font

        txtState.ForeColor = txtURL.ForeColor
        txtState.BackColor = txtURL.BackColor
        txtState.Font = txtURL.Font

        txtZipCode.ForeColor = txtURL.ForeColor
        txtZipCode.BackColor = txtURL.BackColor
        txtZipCode.Font = txtURL.Font

        txtWorkPhone.ForeColor = txtURL.ForeColor
        txtWorkPhone.BackColor = txtURL.BackColor
        txtWorkPhone.Font = txtURL.Font

        txtHomePhone.ForeColor = txtURL.ForeColor
        txtHomePhone.BackColor = txtURL.BackColor
        txtHomePhone.Font = txtURL.Font

        txtCellPhone.ForeColor = txtURL.ForeColor
        txtCellPhone.BackColor = txtURL.BackColor
        txtCellPhone.Font = txtURL.Font

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The caller reads bCancelflag to tell a cancelled edit from a saved one.
        bCancelflag = True
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Clears these five tables under the name the record was loaded with, so a renamed account
        ' does not also keep those entries under its old key.
        If Not bAddAccount Then
            hshAccountURL.Remove(sOldAccount)
            hshAccountUserName.Remove(sOldAccount)
            hshAccountPasword.Remove(sOldAccount)
            hshAccountSpecial.Remove(sOldAccount)
            hshAccountAutoKeys.Remove(sOldAccount)
        End If

        ' Indexed assignment adds the key or overwrites it, so the same code serves new and
        ' existing accounts.
        hshAccountURL(txtAccountName.Text) = txtURL.Text
        hshAccountUserName(txtAccountName.Text) = txtUserName.Text
        hshAccountPasword(txtAccountName.Text) = txtPassword.Text
        hshAccountSpecial(txtAccountName.Text) = txtSpecial.Text
        hshAccountAutoKeys(txtAccountName.Text) = txtAutoKeys.Text

        hshAccountAddr1(txtAccountName.Text) = txtAddress1.Text
        hshAccountAddr2(txtAccountName.Text) = txtAddress2.Text
        hshAccountCity(txtAccountName.Text) = txtCity.Text
        hshAccountState(txtAccountName.Text) = txtState.Text
        hshAccountZipCode(txtAccountName.Text) = txtZipCode.Text
        hshAccountWorkPhone(txtAccountName.Text) = txtWorkPhone.Text
        hshAccountHomePhone(txtAccountName.Text) = txtHomePhone.Text
        hshAccountCellPhone(txtAccountName.Text) = txtCellPhone.Text

        ' SelectedIndex is -1 when no category is chosen; Load turns that back into no selection.
        hshAccountTypeIndex(txtAccountName.Text) = cboCategory.SelectedIndex

        ' Updated before the file paths are built so the notes and auto-keys files use the saved
        ' name and the caller sees it.
        sAccountName = txtAccountName.Text

        Dim objStreamWriter As StreamWriter

        Dim sNotesFile As String
        sNotesFile = Application.StartupPath & "\data" & "\" & sValidateFileName(sAccountName) & ".txt"

        Dim i As Integer
        Dim sAutoFile As String

        Try

            ' CreateText replaces any existing file, so each save writes the full encrypted notes.
            objStreamWriter = File.CreateText(sNotesFile)
            objStreamWriter.WriteLine(Encrypt(txtNotes.Text))
            objStreamWriter.Close()

            ' The whole category list, including additions and deletions made here, is rewritten
            ' and shared by all accounts.
            objStreamWriter = File.CreateText(sCatFile)

            For i = 0 To cboCategory.Items.Count - 1
                objStreamWriter.WriteLine(cboCategory.Items(i))
            Next

            objStreamWriter.Close()

            sAutoFile = Application.StartupPath & "\data" & "\" & sValidateFileName(sAccountName) & ".bat"
            objStreamWriter = File.CreateText(sAutoFile)
            objStreamWriter.WriteLine(txtAutoKeys.Text)
            objStreamWriter.Close()
            objStreamWriter = Nothing


        Catch eError As Exception
            MessageBox.Show(Err.Description, "ERROR", MessageBoxButtons.OK)
        End Try

        ' Runs even after a failed write, because the Catch only shows the message; the table
        ' updates above are kept.
        bCancelflag = False
        bAddAccount = False

        Me.Close()
    End Sub

    ''' <summary>
    ''' Seeds the dialog with the current font so the user edits from it rather than from the
    ''' dialog's default.
    ''' </summary>
    Private Sub btnFonts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFonts.Click
        FontDialog1.ShowColor = True

        If bFontBold2 And bFontItalic2 Then
            FontDialog1.Font = New Font(sFontName2, fFontSize2, FontStyle.Bold Or FontStyle.Italic)
        ElseIf bFontBold2 Then
            FontDialog1.Font = New Font(sFontName2, fFontSize2, FontStyle.Bold)
        ElseIf bFontItalic2 Then
            FontDialog1.Font = New Font(sFontName2, fFontSize2, FontStyle.Italic)
        Else
            FontDialog1.Font = New Font(sFontName2, fFontSize2)
        End If

        If FontDialog1.ShowDialog() = DialogResult.OK Then
            sFontName2 = FontDialog1.Font.Name
            fFontSize2 = FontDialog1.Font.Size
            bFontBold2 = FontDialog1.Font.Bold
            bFontItalic2 = FontDialog1.Font.Italic

            ' The settings change is persisted only when SaveConfig runs, which the Closing
            ' handler does.
            hshAppSettings.Item("Passwords_FontName") = FontDialog1.Font.Name
            hshAppSettings.Item("Passwords_FontSize") = FontDialog1.Font.Size
            hshAppSettings.Item("Passwords_FontBold") = FontDialog1.Font.Bold
            hshAppSettings.Item("Passwords_FontItalic") = FontDialog1.Font.Italic

            SetFonts2()

        End If
    End Sub

    ''' <summary>
    ''' The swatch label's BackColor holds the chosen background colour; the Else branch applies it
    ''' only to the six boxes listed, and SetFonts2 spreads it to the rest on its next run.
    ''' </summary>
    Private Sub lblBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBackColor.Click
        ColorDialog1.Color = lblBackColor.BackColor

        If ColorDialog1.ShowDialog() = DialogResult.OK Then

            ' ARGB values are compared so a background identical to the current foreground is
            ' refused and text stays readable.
            If ColorDialog1.Color.ToArgb() = lblForeColor.BackColor.ToArgb() Then
                MessageBox.Show("Backcolor cannot be the same with forecolor!", "ERROR", MessageBoxButtons.OK)
            Else
                lblBackColor.BackColor = ColorDialog1.Color
                ' Stored as the ARGB integer in text form, which Load and SetFonts2 read back with
                ' CInt and Color.FromArgb.
                hshAppSettings.Item("Passwords_BackColor") = Convert.ToString(lblBackColor.BackColor.ToArgb())

                txtURL.BackColor = lblBackColor.BackColor
                txtAccountName.BackColor = lblBackColor.BackColor
                txtUserName.ForeColor = lblBackColor.BackColor
                txtPassword.ForeColor = lblBackColor.BackColor
                txtSpecial.ForeColor = lblBackColor.BackColor
                txtNotes.BackColor = lblBackColor.BackColor
            End If
        End If 'DialogResult
    End Sub

    ''' <summary>
    ''' Mirror of lblBackColor_Click for the foreground colour, with the same equality check and the
    ''' swapped boxes receiving it as their background.
    ''' </summary>
    Private Sub lblForeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblForeColor.Click
        ColorDialog1.Color = lblForeColor.BackColor

        If ColorDialog1.ShowDialog() = DialogResult.OK Then

            If lblBackColor.BackColor.ToArgb() = ColorDialog1.Color.ToArgb() Then
                MessageBox.Show("Backcolor cannot be the same with forecolor!", "ERROR", MessageBoxButtons.OK)
            Else
                lblForeColor.BackColor = ColorDialog1.Color
                hshAppSettings.Item("Passwords_ForeColor") = Convert.ToString(lblForeColor.BackColor.ToArgb())

                txtURL.ForeColor = lblForeColor.BackColor
                txtAccountName.ForeColor = lblForeColor.BackColor
                txtUserName.BackColor = lblForeColor.BackColor
                txtPassword.BackColor = lblForeColor.BackColor
                txtSpecial.BackColor = lblForeColor.BackColor
                txtNotes.ForeColor = lblForeColor.BackColor
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus along account name, user name, password, special and notes, so a record
    ''' can be typed without the mouse.
    ''' </summary>
    Private Sub txtAccountName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccountName.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtUserName.Focus()
        End If
    End Sub

    Private Sub txtUserName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserName.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPassword.Focus()
        End If
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtSpecial.Focus()
        End If
    End Sub

    Private Sub txtSpecial_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSpecial.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNotes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Adds the typed combo text as a new category and selects it; exact duplicates are refused
    ''' with a warning, and an empty text is added like any other when not already present.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim output As String

        If cboCategory.Items.Contains(cboCategory.Text) Then
            output = String.Format("{0} already exists!", """" & cboCategory.Text & """")

            MessageBox.Show(output, "WARNING", MessageBoxButtons.OK)
            Exit Sub
        End If

        cboCategory.Items.Add(cboCategory.Text)
        cboCategory.SelectedIndex = cboCategory.Items.IndexOf(cboCategory.Text)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Removes the selected category from the list only; the category file changes when OK
        ' rewrites it, and accounts keep stored indexes that may now point at a different item or
        ' past the end.
        If cboCategory.SelectedIndex >= 0 Then cboCategory.Items.RemoveAt(cboCategory.SelectedIndex)
        If cboCategory.Items.Count > 0 Then cboCategory.SelectedIndex = 0
    End Sub

    Private Sub btnOK_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles btnOK.ControlAdded

    End Sub
End Class
