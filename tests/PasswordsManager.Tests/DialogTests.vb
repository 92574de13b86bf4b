''' <summary>
''' The password asked to edit, set master password, the tray click, unchecking the password
''' option and register: the dialogs frmEnterPassword, frmMasterPassword and Register, reached
''' through the program's menus and buttons.
''' </summary>
Public Class DialogTests
    ''' <summary>
    ''' The caption of the account dialog as it appears in Dialogs; the edit tests look for it to
    ''' tell whether the edit dialog opened.
    ''' </summary>
    Private Const AccountDialog As String = "Account & AddressBook Info"

    ''' <summary>
    ''' Started, with master password "right", one account and "Required Master Password To Edit".
    ''' </summary>
    Private Shared Sub StartProtected()
        Install()
        Start()
        SetMasterPassword("right")
        AddAccount("Bank", "www.bank.example")
        RequirePasswordToEdit()
        ' The first entry is selected so that Edit has an account to act on; tests that call this
        ' helper expect "Bank" at index 0.
        [Do](Sub() Form.lstAccounts.SelectedIndex = 0)
        ' Messages and Dialogs are cleared last, so each test's assertions see only what its own
        ' clicks produce, not the setup's.
        Messages.Clear()
        Dialogs.Clear()
    End Sub

    <Fact> Public Sub SetMasterPasswordSavesItFirstInTheDataFile()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        SetMasterPassword("s3cret")
        ' The first line of the data file holds the master password, ahead of the account lines.
        Assert.Equal("s3cret", DataLines()(0))
    End Sub

    <Fact> Public Sub MasterPasswordRefusesWrongCurrentOrMismatch()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        SetMasterPassword("first")
        Messages.Clear()
        ' There are three answers, one for each appearance of the master-password dialog: a wrong
        ' current password, then the right current password with a confirmation of "other", then
        ' Cancel. The dialog is expected to come back after each refusal.
        Answer([On](Of frmMasterPassword)(Sub(f)
                                              f.txtCurrentPassword.Text = "wrong"
                                              f.txtNewPassword.Text = "second"
                                              f.txtConfirmPassword.Text = "second"
                                              f.btnOK.PerformClick()
                                          End Sub),
               [On](Of frmMasterPassword)(Sub(f)
                                              f.txtCurrentPassword.Text = "first"
                                              f.txtConfirmPassword.Text = "other"
                                              f.btnOK.PerformClick()
                                          End Sub),
               Press("btnCancel"))
        Click(Form.MenuItem17)
        ' Each refusal adds exactly one message, in order. Neither attempt changes the stored
        ' value, so sMPWD and the file's first line still hold "first".
        Assert.Equal({"ERROR: The current master password is wrong!", "ERROR: The new password and its confirmation do not match!"}, Messages)
        Assert.Equal("first", sMPWD)
        Assert.Equal("first", DataLines()(0))
    End Sub

    <Fact> Public Sub EditOpensOnlyAfterTheRightPassword()
        If InChild() IsNot Nothing Then Exit Sub
        StartProtected()
        ' The first try gives the password prompt a wrong answer and presses Cancel on the next
        ' dialog. The second try gives the right answer and cancels the account dialog that then
        ' opens.
        Answer(Password("wrong"), Press("btnCancel"))
        Click(Form.btnEditAccount)
        Assert.Equal({"ERROR: Wrong master password!"}, Messages)
        Assert.DoesNotContain(AccountDialog, Dialogs)
        Answer(Password("right"), Press("btnCancel"))
        Click(Form.btnEditAccount)
        Assert.Contains(AccountDialog, Dialogs)
    End Sub

    <Fact> Public Sub TrayClickShowsTheWindowOnlyAfterTheRightPassword()
        If InChild() IsNot Nothing Then Exit Sub
        StartProtected()
        ' Closing the main window only hides it, so the tray icon's click is the way back.
        [Do](Sub() Form.Close())
        Assert.False(Form.Visible)
        ' OnMouseDown is protected on NotifyIcon, so reflection calls it on Form.nfi with a
        ' left-button press to act as the tray click.
        Dim trayClick As Action = Sub() GetType(NotifyIcon).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form.nfi, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Answer(Password("wrong"), Press("btnCancel"))
        [Do](trayClick)
        Assert.False(Form.Visible)
        ' Only one answer is queued here, because the right password lets the window show without
        ' a further dialog.
        Answer(Password("right"))
        [Do](trayClick)
        Assert.True(Form.Visible)
    End Sub

    ''' <summary>
    ''' Both "Required Master Password To Edit" and "... To Send".
    ''' </summary>
    <Fact> Public Sub UncheckingThePasswordOptionNeedsTheRightPassword()
        If InChild() IsNot Nothing Then Exit Sub
        StartProtected()
        Dim bStillChecked, bSendStillChecked As Boolean
        ' The answers run in this order: uncheck the edit option, fail the prompt and cancel. In
        ' the reopened Options, record the edit box, check then uncheck the send option, fail
        ' again and cancel. Finally record the send box and press OK.
        Answer([On](Of frmOptions)(Sub(f) f.chkRequiredPWDToEdit.Checked = False),
               Password("wrong"), Press("btnCancel"),
               [On](Of frmOptions)(Sub(f)
                                       bStillChecked = f.chkRequiredPWDToEdit.Checked
                                       f.chkRequiredPWDToSend.Checked = True
                                       f.chkRequiredPWDToSend.Checked = False
                                   End Sub),
               Password("wrong"), Press("btnCancel"),
               [On](Of frmOptions)(Sub(f)
                                       bSendStillChecked = f.chkRequiredPWDToSend.Checked
                                       f.btnOK.PerformClick()
                                   End Sub))
        Click(Form.MenuItem10)
        ' After each refused uncheck the box is checked again, and the saved flags
        ' bRequiredPWDToEdit and bRequiredPWDToSend stay True after OK.
        Assert.True(bStillChecked)
        Assert.True(bRequiredPWDToEdit)
        Assert.True(bSendStillChecked)
        Assert.True(bRequiredPWDToSend)
        ' Exactly two refusal messages appear, one for each uncheck attempt.
        Assert.Equal(2, Messages.Where(Function(m) m = "UNAUTHORIZED OPERATION: You're not authorized to uncheck this option!").Count)
    End Sub

    <Fact> Public Sub RegisterRefusesEveryIdAndTheCopyStaysUnregistered()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        Messages.Clear()
        ' Two IDs are tried, a non-empty one and a single space. Each is refused with its own
        ' message, and then Cancel ends the dialog.
        Answer([On](Of Register)(Sub(f)
                                     f.txtRegistrationID.Text = "PM-12345"
                                     f.btnOK.PerformClick()
                                 End Sub),
               [On](Of Register)(Sub(f)
                                     f.txtRegistrationID.Text = " "
                                     f.btnOK.PerformClick()
                                 End Sub),
               Press("btnCancel"))
        Click(Form.MenuItem13)
        Assert.Equal({"REGISTER: ""PM-12345"" is not a valid registration ID.", "REGISTER: Please enter your registration ID."}, Messages)
        ' The refused IDs leave sRegistrationID empty, and the About box opened through MenuItem8
        ' then shows "Unregistered".
        Assert.Equal("", sRegistrationID)
        Dim sShown As String = Nothing
        Answer([On](Of AboutBox.frmAbout)(Sub(f)
                                     sShown = f.RegistrationID
                                     f.Close()
                                 End Sub))
        Click(Form.MenuItem8)
        Assert.Equal("Unregistered", sShown)
    End Sub
End Class
