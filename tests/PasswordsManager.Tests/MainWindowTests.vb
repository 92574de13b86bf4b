''' <summary>
''' What the main window does, through Form1's menus and buttons and the dialogs they open, then
''' the rules it rests on.
''' </summary>
Public Class MainWindowTests
    ''' <summary>
    ''' The program name is used to build the expected captions and the console lines checked in the
    ''' child output.
    ''' </summary>
    Private Const Program As String = "Passwords + Address Book Manager"

    Private Shared Function SavedNames() As String()
        Return DataLines.Skip(1).Select(Function(l) l.Split("~"c)(0)).ToArray
    End Function

    Private Shared Function Listed() As String()
        Dim names() As String = Nothing
        ' The lambda fills names because [Do] takes a Sub and hands nothing back.
        [Do](Sub() names = Form.lstAccounts.Items.Cast(Of String).ToArray)
        Return names
    End Function

    Private Shared Function InData(ByVal name As String) As String
        ' Each account's side files sit in a data folder under the startup path and are named
        ' after the account, such as Bank.txt for its notes and Bank.bat for its key script.
        Return Path.Combine(Application.StartupPath, "data", name)
    End Function

    <Fact> Public Sub AddAccountSavesEveryFieldNotesKeyScriptAndCategory()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        ' The fourteen values follow the order of the boxes array, which is also the field order
        ' of a saved account line.
        Dim values() As String = {"Bank", "www.bank.example", "jane", "pw", "pin 42", "tab", "1 Main St", "Apt 2", "Springfield", "IL", "62701", "555-1", "555-2", "555-3"}
        Answer([On](Of frmPasswords)(Sub(f)
                                         Dim boxes() As TextBox = {f.txtAccountName, f.txtURL, f.txtUserName, f.txtPassword, f.txtSpecial, f.txtAutoKeys, f.txtAddress1, f.txtAddress2, f.txtCity, f.txtState, f.txtZipCode, f.txtWorkPhone, f.txtHomePhone, f.txtCellPhone}
                                         For i As Integer = 0 To boxes.Length - 1
                                             boxes(i).Text = values(i)
                                         Next
                                         f.txtNotes.Text = "my notes"
                                         f.cboCategory.Text = "Finance"
                                         f.btnAdd.PerformClick()
                                         f.btnOK.PerformClick()
                                     End Sub))
        Click(Form.btnAddAccount)
        Assert.Equal({"Bank"}, Listed)
        ' The account line is the fourteen values joined by "~" with a trailing "0". The notes are
        ' stored encrypted in Bank.txt, the key script is stored as plain text ending in a
        ' newline, and the new category goes to categories.txt.
        Assert.Equal(values.Concat({"0"}), DataLines()(1).Split("~"c))
        Assert.Equal("my notes", Decrypt(File.ReadAllText(InData("Bank.txt"))))
        Assert.Equal("tab" & Environment.NewLine, File.ReadAllText(InData("Bank.bat")))
        Assert.Equal({"Finance"}, File.ReadAllLines(Path.Combine(Application.StartupPath, "categories.txt")))
    End Sub

    <Fact> Public Sub EditAccountChangesAndRenamesIt()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        AddAccount("Bank", "www.bank.example", "jane")
        ' Edit acts on the selected account, so the first entry is selected beforehand.
        [Do](Sub() Form.lstAccounts.SelectedIndex = 0)
        Dim sLoaded As String = Nothing
        Answer([On](Of frmPasswords)(Sub(f)
                                         sLoaded = f.txtUserName.Text
                                         f.txtAccountName.Text = "My Bank"
                                         f.txtUserName.Text = "joe"
                                         f.btnOK.PerformClick()
                                     End Sub))
        Click(Form.btnEditAccount)
        ' The dialog loads the saved user name. Saving under a new name replaces the old entry in
        ' both the list and the file instead of adding a second one.
        Assert.Equal("jane", sLoaded)
        Assert.Equal({"My Bank"}, Listed)
        Assert.Equal({"My Bank"}, SavedNames)
        Assert.StartsWith("My Bank~www.bank.example~joe~", DataLines()(1))
    End Sub

    <Fact> Public Sub DeleteAccountByButtonOrMenuButNotWithoutSelectionOrTheLastOne()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        AddAccount("A")
        Messages.Clear()
        ' An index of -1 clears the selection, so the first delete is refused for lack of a
        ' selection. The second is refused because A is the only account.
        [Do](Sub() Form.lstAccounts.SelectedIndex = -1)
        Click(Form.btnDeleteAccount)
        [Do](Sub() Form.lstAccounts.SelectedIndex = 0)
        Click(Form.btnDeleteAccount)
        Assert.Equal({"DELETE ACCOUNT?: Please select an account to delete.", "WARNING: Cannot delete the only account."}, Messages)
        AddAccount("B")
        AddAccount("C")
        [Do](Sub() Form.lstAccounts.SelectedItem = "A")
        Click(Form.btnDeleteAccount)
        [Do](Sub() Form.lstAccounts.SelectedItem = "B")
        ' Deleting A with the button and B from the context menu leaves only C, in both the list
        ' and the file.
        Click(Form.ContextMenu1.MenuItems(4)) ' Delete Account
        Assert.Equal({"C"}, Listed)
        Assert.Equal({"C"}, SavedNames)
    End Sub

    ''' <summary>
    ''' Also the saved category index, clamped to the list when it is past its end, and kept by a
    ''' save, also a delete while the first category has no accounts.
    ''' </summary>
    <Fact> Public Sub CategoryFiltersTheListUntilShowAllCategories()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        AddAccount("A", category:="Work")
        AddAccount("B", category:="Home")
        ' The stored index 5 is past the end of the two categories. Turning Show All off clamps it
        ' to the last index, 1, so only B is listed.
        hshAppSettings("Settings_CategoryIndex") = 5
        [Do](Sub() Form.chkShowAllCategories.Checked = False)
        Assert.True(Form.cboCategory.Enabled)
        Assert.Equal(1, Form.cboCategory.SelectedIndex)
        Assert.Equal({"B"}, Listed)
        [Do](Sub() Form.cboCategory.SelectedIndex = 0)
        Assert.Equal({"A"}, Listed)
        ' Choosing a category writes its index to hshAppSettings straight away.
        Assert.Equal(0, hshAppSettings("Settings_CategoryIndex"))
        [Do](Sub() Form.chkShowAllCategories.Checked = True)
        ' Show All disables the combo and lists every account whatever its category.
        Assert.False(Form.cboCategory.Enabled)
        Assert.Equal({"A", "B"}, Listed)
        AddAccount("C", category:="Home")
        [Do](Sub() Form.lstAccounts.SelectedItem = "A")
        Click(Form.btnDeleteAccount) ' Work has no accounts now
        ' With index 1 chosen, deleting B must leave the combo at index 1 even though the category
        ' at index 0 now has no accounts; only C remains.
        [Do](Sub()
                 Form.chkShowAllCategories.Checked = False
                 Form.cboCategory.SelectedIndex = 1
                 Form.lstAccounts.SelectedItem = "B"
             End Sub)
        Click(Form.btnDeleteAccount)
        Assert.Equal(1, Form.cboCategory.SelectedIndex)
        Assert.Equal({"C"}, Listed)
    End Sub

    <Fact> Public Sub OptionsApplyFontAndColoursToTheListAndSaveThem()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        Dim opts As frmOptions = Nothing
        ' The protected OnClick is invoked on lblBackColor to open the colour dialog. opts keeps
        ' the Options form so the handlers that answer the colour and font dialogs can set
        ' ColorDialog1 and FontDialog1 on it.
        Dim clickBackColor As Action(Of Form) = [On](Of frmOptions)(Sub(f)
                                                                        opts = f
                                                                        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.lblBackColor, {EventArgs.Empty})
                                                                    End Sub)
        ' The colour is passed as a function so it is read when the dialog opens. The first pick
        ' therefore takes the current fore colour, making the back colour equal to it.
        Dim pickColor As Func(Of Func(Of Color), Action(Of Form)) = Function(c) Sub(f)
                                                                                    opts.ColorDialog1.Color = c()
                                                                                    f.DialogResult = DialogResult.OK
                                                                                End Sub
        ' The order is: a back colour equal to the fore colour (refused), green, then Fonts with a
        ' 14-point italic serif, then OK.
        Answer(clickBackColor, pickColor(Function() opts.lblForeColor.BackColor),
               clickBackColor, pickColor(Function() Color.Green),
               [On](Of frmOptions)(Sub(f) f.btnFonts.PerformClick()),
               Sub(f)
                   opts.FontDialog1.Font = New Font(FontFamily.GenericSerif, 14, FontStyle.Italic)
                   f.DialogResult = DialogResult.OK
               End Sub,
               [On](Of frmOptions)(Sub(f) f.btnOK.PerformClick()))
        Messages.Clear()
        Click(Form.MenuItem10)
        ' Only the equal-colour choice is refused; green and the new font reach the account list.
        Assert.Equal({"ERROR: Backcolor cannot be the same with forecolor!"}, Messages)
        Assert.Equal(Color.Green.ToArgb, Form.lstAccounts.BackColor.ToArgb)
        Assert.Equal(New Font(FontFamily.GenericSerif, 14, FontStyle.Italic), Form.lstAccounts.Font)
        ' Reloading the configuration shows the colour stored as its ARGB number in text, and the
        ' font stored as name, size, bold and italic.
        LoadConfig()
        Assert.Equal(Color.Green.ToArgb.ToString, hshAppSettings("Options_BackColor"))
        Assert.Equal({FontFamily.GenericSerif.Name, "14", "False", "True"}, {hshAppSettings("Options_FontName"), CStr(hshAppSettings("Options_FontSize")), CStr(hshAppSettings("Options_FontBold")), CStr(hshAppSettings("Options_FontItalic"))})
        Answer([On](Of frmOptions)(Sub(f)
                                       f.chkSendEnter.Checked = True
                                       f.btnCancel.PerformClick()
                                   End Sub))
        Click(Form.MenuItem10)
        Assert.False(bSendEnter) ' Cancel leaves the saved option in force
    End Sub

    <Fact> Public Sub ClosingHidesToTheTrayAndMainMenuShowsTheWindow()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        ' Close hides the window and shows the tray icon; MenuItem26 reverses both.
        [Do](Sub() Form.Close())
        Assert.False(Form.Visible)
        Assert.True(Form.nfi.Visible)
        Click(Form.MenuItem26)
        Assert.True(Form.Visible)
        Assert.False(Form.nfi.Visible)
    End Sub

    <Fact> Public Sub BackupThenRestoreCopiesTheFilesBackAndRestarts()
        ' When InChild returns output, it must show a fresh start of the program, which follows
        ' the restore; otherwise the steps below run.
        Dim output As String = InChild()
        If output IsNot Nothing Then
            Assert.Contains("STARTED " & Program, output)
            Exit Sub
        End If
        Install()
        Start()
        AddAccount("Bank", keys:="tab", category:="Finance")
        Dim backup As String = Path.Combine(Config, "backup")
        Directory.CreateDirectory(backup)
        Dim chooseBackup As Action(Of Form) = Sub(f)
                                                  ' The chooser answers the folder dialog by setting
                                                  ' the main form's FolderBrowserDialog1 path and
                                                  ' returning OK.
                                                  Form.FolderBrowserDialog1.SelectedPath = backup
                                                  f.DialogResult = DialogResult.OK
                                              End Sub
        ' The data file is read before the backup so that it can be compared byte for byte after
        ' the restore.
        Dim saved() As Byte = File.ReadAllBytes(DataFile)
        Messages.Clear()
        Answer(chooseBackup)
        Click(Form.mnuBackup)
        ' The message reports 2 files. The copy includes the data file, categories.txt and the key
        ' script under data.
        Assert.Equal({"DATA BACKUP: Successfully backed up 2 files to """ & backup & "\Data"}, Messages)
        Assert.Equal(saved, File.ReadAllBytes(Path.Combine(backup, "PasswordsManager.dat")))
        Assert.Equal({"Finance"}, File.ReadAllLines(Path.Combine(backup, "categories.txt")))
        Assert.Equal("tab" & Environment.NewLine, File.ReadAllText(Path.Combine(backup, "data", "Bank.bat")))

        ' Removing every account and deleting the script means the restore must bring back both
        ' the data-file bytes and Bank.bat.
        Click(Form.MenuItem33) ' Remove All Accounts
        File.Delete(InData("Bank.bat"))
        Answer(chooseBackup)
        Click(Form.mnuRestore)
        Assert.Equal(saved, File.ReadAllBytes(DataFile))
        Assert.True(File.Exists(InData("Bank.bat")))
    End Sub

    <Fact> Public Sub RemoveAllAccountsLeavesOnlyTheMasterPassword()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        SetMasterPassword("pw")
        AddAccount("A")
        AddAccount("B")
        ' Removing all accounts keeps the first line, so the file holds just "pw" and the label
        ' counts 0. A second removal, with no accounts left, is refused.
        Click(Form.MenuItem33)
        Assert.Empty(Listed)
        Assert.Equal("Accounts (0)", Form.lblAccounts.Text)
        Assert.Equal({"pw"}, DataLines)
        Messages.Clear()
        Click(Form.MenuItem33)
        Assert.Equal({"WARNING: No accounts to remove!"}, Messages)
    End Sub

    ''' <summary>
    ''' It writes the default settings in place of the saved ones, keeps the accounts and ends the
    ''' program; the next start goes on with the same evaluation.
    ''' </summary>
    <Fact> Public Sub RestoreDefaultSettingsKeepsTheAccountsAndEnds()
        ' InChild is given the restore message. The child's output must show Quick Edit back at
        ' False with account A still saved, and then a new start on the same 30-day evaluation.
        Dim output As String = InChild("DEFAULT CONFIGURATION: Default Configuration Is Restored.")
        If output IsNot Nothing Then
            Assert.Contains("RESTORED False A" & vbLf, output)
            Assert.Contains("MSG " & Program & ": 30 days remained.", output)
            Assert.Contains("STARTED " & Program, output)
            Exit Sub
        End If
        Install()
        Start()
        AddAccount("A")
        ' Quick Edit is saved through Options OK beforehand, so reading False after the restore
        ' shows that the defaults replaced it.
        Click(Form.radQuickEdit)
        Answer(Press("btnOK"))
        Click(Form.MenuItem10) ' Options, OK: the settings are saved with Quick Edit
        ' This handler runs when the restore message appears, reads the configuration and data
        ' there, and prints them along with a new start's output for the child to check.
        OnMessage = Sub(m)
                        If Not m.StartsWith("DEFAULT CONFIGURATION") Then Exit Sub
                        LoadConfig()
                        Console.WriteLine("RESTORED " & CStr(hshAppSettings("Settings_QuickEdit")) & " " & SavedNames()(0))
                        Console.WriteLine(StartAgain())
                    End Sub
        Click(Form.MenuItem32)
    End Sub

    <Fact> Public Sub QuickModeAndHotkeyChoicesAreSaved()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        Click(Form.radQuickEdit)
        ' Quick Edit and F9 are saved on Exit, and Quick Access reads False once Quick Edit is
        ' chosen.
        [Do](Sub() Form.cboUserNameKey.SelectedItem = "F9")
        Click(Form.MenuItem5)
        LoadConfig()
        Assert.Equal({"True", "False", "F9"}, {CStr(hshAppSettings("Settings_QuickEdit")), CStr(hshAppSettings("Settings_QuickAccess")), CStr(hshAppSettings("Settings_UserNameKey"))})
    End Sub

    <Fact> Public Sub ExitSavesTheWindowPosition()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        Dim position As Point
        [Do](Sub()
                 Form.Location = New Point(123, 77)
                 ' Location is read back after being set, so the comparison uses the position the
                 ' form actually took.
                 position = Form.Location
             End Sub)
        Click(Form.MenuItem5)
        LoadConfig()
        Assert.Equal({position.X, position.Y}, {CInt(hshAppSettings("Settings_WindowsLeft")), CInt(hshAppSettings("Settings_WindowsTop"))})
    End Sub

    <Fact> Public Sub AboutShowsTheProgramsNameVersionAndRegistration()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        Messages.Clear()
        Dim shown() As String = Nothing
        Dim bAllShown As Boolean
        Answer([On](Of AboutBox.frmAbout)(Sub(f)
                                              shown = {f.TitleBarText, f.ApplicationInfo, f.VersionInfo, f.RegistrationID}
                                              ' Every control's bottom edge must fit inside the
                                              ' client area, so nothing is cut off.
                                              bAllShown = f.Controls.Cast(Of Control).All(Function(c) c.Bottom <= f.ClientSize.Height)
                                              DirectCast(f.Controls("Button2"), Button).PerformClick() ' OK
                                          End Sub))
        Click(Form.MenuItem20)
        Assert.Equal({"About " & Program, Program, "Version 3.0", "Unregistered"}, shown)
        Assert.True(bAllShown)
        Assert.Empty(Messages)
    End Sub

    <Fact> Public Sub PurchaseOpensTheProductPage()
        Dim output As String = InChild()
        If output IsNot Nothing Then
            ' The child output must show the browser started with the product page address.
            Assert.Contains("IEXPLORE.EXE www.vendor.example/passwordsmanager.html" & vbLf, output)
            Exit Sub
        End If
        Install()
        Start()
        Click(Form.MenuItem14)
    End Sub

    ''' <summary>
    ''' Also a value that holds the separator "~".
    ''' </summary>
    <Fact> Public Sub AccountsLoadAndSaveWithTheirFieldsInOrder()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        ' The line is f0 to f13 joined by "~" plus "~0", and it is written encrypted after an
        ' encrypted password line before Start, so loading is tested from a file the program did
        ' not write.
        Dim line As String = String.Join("~", Enumerable.Range(0, 14).Select(Function(i) "f" & i)) & "~0"
        File.WriteAllLines(DataFile, {Encrypt("pw"), Encrypt(line)})
        Start()
        Assert.Equal({"f0"}, Listed)
        ' Fields map by position: f1 is the address, f2 the user name, f3 the password, f4 the
        ' special field, f5 the key script and f13 the cell phone.
        Assert.Equal({"f1", "f2", "f3", "f4", "f5", "f13"}, {hshAccountURL("f0"), hshAccountUserName("f0"), hshAccountPasword("f0"), hshAccountSpecial("f0"), hshAccountAutoKeys("f0"), hshAccountCellPhone("f0")})
        SetMasterPassword("pw2")
        ' Changing the password rewrites the data file with the account line unchanged.
        Assert.Equal({"pw2", line}, DataLines)
        AddAccount("Tilde", user:="a~b")
        [Do](Sub() Form.chkShowAllCategories.Checked = False) ' reloads the accounts from the file
        ' A user name holding "~" must survive the reload without shifting later fields, so the
        ' password stays empty instead of taking "b".
        Assert.Equal({"a~b", ""}, {hshAccountUserName("Tilde"), hshAccountPasword("Tilde")})
    End Sub

    ''' <summary>
    ''' Accounts the category filter hides are still saved when one is added or deleted.
    ''' </summary>
    <Fact> Public Sub AddingOrDeletingKeepsAccountsTheFilterHides()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        AddAccount("A", category:="Work")
        AddAccount("B", category:="Home")
        [Do](Sub() Form.chkShowAllCategories.Checked = False)
        AddAccount("C", category:="Work")
        ' With the filter on, C is listed beside A, and the hidden B is still saved. Deleting A
        ' then keeps B in the file.
        Assert.Equal({"A", "C"}, Listed)
        Assert.Equal({"A", "B", "C"}, SavedNames)
        [Do](Sub() Form.lstAccounts.SelectedItem = "A")
        Click(Form.btnDeleteAccount)
        Assert.Equal({"B", "C"}, SavedNames)
    End Sub

    <Fact> Public Sub CopyFolderCountsItsOwnEntriesCopiesNestedOnesAndNeedsTheSource()
        If InChild() IsNot Nothing Then Exit Sub ' a Form1 shows its tray icon, which Mono fails to take down at exit
        Dim dir As String = Config
        Directory.CreateDirectory(Path.Combine(dir, "src", "sub", "deeper"))
        For Each f As String In {"a.txt", "b.txt", Path.Combine("sub", "c.txt"), Path.Combine("sub", "deeper", "d.txt")}
            File.WriteAllText(Path.Combine(dir, "src", f), f)
        Next
        Dim copier As New Form1
        ' The count covers only the source's own entries (a.txt, b.txt and the folder sub), which
        ' makes 3, yet nested files such as d.txt are copied too.
        Assert.Equal(3L, copier.lCopyFolder(Path.Combine(dir, "src"), Path.Combine(dir, "dest")))
        Assert.Equal(Path.Combine("sub", "deeper", "d.txt"), File.ReadAllText(Path.Combine(dir, "dest", "sub", "deeper", "d.txt")))
        ' A trailing separator on the destination, copying over an earlier copy, gives the same
        ' count. A missing source throws DirectoryNotFoundException.
        Assert.Equal(3L, copier.lCopyFolder(Path.Combine(dir, "src"), Path.Combine(dir, "dest") & Path.DirectorySeparatorChar)) ' over the first copy
        Assert.Throws(Of DirectoryNotFoundException)(Function() copier.lCopyFolder(Path.Combine(dir, "missing"), Path.Combine(dir, "dest")))
    End Sub
End Class
