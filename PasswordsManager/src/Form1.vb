' Runs the main window of a password and address book manager that can also sit in the system
' tray. Form1_Load checks that the config and .sys files exist, loads settings into
' hshAppSettings, then reads the encrypted data file into shared hashtables keyed by account name
' and registers three function-key hotkeys. Each hotkey types one field of the account in
' sAccountName into whatever window has focus. lstAccounts shows the accounts, filtered by
' category or not, while lstAccounts_ALL holds every name; SaveAccountsInfo rewrites the whole
' data file from lstAccounts_ALL after UpdateAllAccounts brings it in step. Closing hides the form
' unless TRUECLOSED is set, and bClick holds back category reloads until the first Paint.
Imports System.IO

Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three hotkey components are created and given their keys in StartWatchingFunctionKeys.
    ''' Each one's HotkeyPressed event types one field of the account named in sAccountName at the
    ''' moment the key is pressed.
    ''' </summary>
    Private WatchUserName As SystemWideHotkeyComponent
    Private WatchPassword As SystemWideHotkeyComponent
    Private WatchExtra As SystemWideHotkeyComponent
    ''' <summary>
    ''' Function-key names such as "F5", as kept in hshAppSettings. StartWatchingFunctionKeys maps
    ''' each name to a Keys value and to an index in the matching combo box.
    ''' </summary>
    Private sUsernameKey As String
    Private sPassWordKey As String
    Private sExtraKey As String
    ''' <summary>
    ''' Gets a trailing directory separator in Form1_Load, so Contents can append the help file name
    ''' directly.
    ''' </summary>
    Private sAppPath As String = Application.StartupPath
    ''' <summary>
    ''' These mirror the three radio buttons and decide what a left click on an account does.
    ''' lstAccounts_MouseDown tests them in the order Access, Edit, Select, and acts on the first
    ''' that is True.
    ''' </summary>
    Private bQuickAccess As Boolean
    Private bQuickEdit As Boolean
    Private bQuickSelect As Boolean
    ''' <summary>
    ''' Set by the exit menu items and by mnuRestore_Click just before Me.Close. While it is False,
    ''' Form1_Closing cancels the close and leaves the program running in the tray.
    ''' </summary>
    Private TRUECLOSED As Boolean
    ''' <summary>
    ''' True from construction until the first Paint, while Form1_Load sets the category combo and
    ''' the Show All check box. The two handlers for those controls return at once while it is True,
    ''' so changes made during load do not start account reloads.
    ''' </summary>
    Private bClick As Boolean = True
    ''' <summary>
    ''' sDeleteItem names the account DeleteAccount has just removed; bDeleteFlag makes
    ''' UpdateAllAccounts take that name out of lstAccounts_ALL instead of adding the shown names.
    ''' </summary>
    Private sDeleteItem As String
    Private bDeleteFlag As Boolean
    ''' <summary>
    ''' Set together with TRUECLOSED by mnuRestore_Click, so Form1_Closing starts a new copy of the
    ''' program as this one exits.
    ''' </summary>
    Private bRestart As Boolean

#Region " Windows Form Designer generated code "

    'Required for Windows Form Designer support
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Runs the default instance of Form1 as the main window, so the message loop lasts until that
    ''' form really closes.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        System.Windows.Forms.Application.Run(My.Forms.Form1)
    End Sub

    ''' <summary>
    ''' Types the user name of the account in sAccountName, escaped by sLiteralKeys. With bSendEnter
    ''' a line feed follows, and with bSendTab a Tab comes after that, so with both set the order is
    ''' value, LF, Tab.
    ''' </summary>
    Private Sub WatchUserNamePressed(ByVal sender As Object, ByVal e As System.EventArgs)
        If bSendEnter Then
            SendKeys.SendWait(sLiteralKeys(hshAccountUserName.Item(sAccountName)))
            SendKeys.SendWait(vbLf)
        Else
            SendKeys.SendWait(sLiteralKeys(hshAccountUserName.Item(sAccountName)))
        End If
        If bSendTab Then SendKeys.SendWait(vbTab)
    End Sub

    ''' <summary>
    ''' Same order as WatchUserNamePressed, for the password field held in hshAccountPasword.
    ''' </summary>
    Private Sub WatchPasswordPressed(ByVal sender As Object, ByVal e As System.EventArgs)
        If bSendEnter Then
            SendKeys.SendWait(sLiteralKeys(hshAccountPasword.Item(sAccountName)))
            SendKeys.SendWait(vbLf)
        Else
            SendKeys.SendWait(sLiteralKeys(hshAccountPasword.Item(sAccountName)))
        End If
        If bSendTab Then SendKeys.SendWait(vbTab)
    End Sub

    ''' <summary>
    ''' Same order again, for the extra field held in hshAccountSpecial.
    ''' </summary>
    Private Sub WatchExtraPressed(ByVal sender As Object, ByVal e As System.EventArgs)
        If bSendEnter Then
            SendKeys.SendWait(sLiteralKeys(hshAccountSpecial.Item(sAccountName)))
            SendKeys.SendWait(vbLf)
        Else
            SendKeys.SendWait(sLiteralKeys(hshAccountSpecial.Item(sAccountName)))
        End If
        If bSendTab Then SendKeys.SendWait(vbTab)
    End Sub

    ''' <summary>
    ''' The text with each character that SendKeys reads as a code (+ ^ % ~ ( ) { }) put in braces,
    ''' so a stored value is typed as it stands.
    ''' </summary>
    Private Function sLiteralKeys(ByVal sText As String) As String
        ' Each match, $0, is wrapped in braces: "50%+a" becomes "50{%}{+}a", and a lone "{"
        ' becomes "{{}", the form SendKeys reads as a literal brace.
        Return System.Text.RegularExpressions.Regex.Replace(sText, "[+^%~(){}]", "{$0}")
    End Function

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Setting TRUECLOSED before Close lets Form1_Closing save the settings and let the form
        ' close instead of hiding it.
        TRUECLOSED = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing from the title bar only hides the form to the tray. The form really closes only when
    ''' TRUECLOSED is set, and only then are the window position and config saved, and the tray
    ''' icon taken away: Mono does not dispose the closed main form, and the icon's finalizer
    ''' failed once the program's display connection was gone.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' These two lines run on every close; for a true close the tray icon is hidden again just
        ' below.
        Me.Visible = False
        nfi.Visible = True
        If TRUECLOSED Then
            nfi.Visible = False
            ' Only the window position is copied into the settings here. The other settings were
            ' already written into hshAppSettings by their handlers, and SaveConfig writes them
            ' all together.
            hshAppSettings.Item("Settings_WindowsLeft") = Me.Left
            hshAppSettings.Item("Settings_WindowsTop") = Me.Top
            SaveConfig()
            e.Cancel = False

            ' Starts a second copy of this executable before this one exits, so it loads the files
            ' mnuRestore_Click just copied in. SaveConfig above has already run by then. Path.Combine
            ' keeps the path whole on Mono, where a backslash left the copy without its folder.
            If bRestart Then
                ' The module name is joined to the startup folder to get the full path of the
                ' running executable.
                Dim sFileName As String = Process.GetCurrentProcess.MainModule.ModuleName
                Dim sModuleFileName As String = Path.Combine(Application.StartupPath, sFileName)
                Process.Start(sModuleFileName)
            End If
        Else
            ' Cancelling keeps the form and its hotkeys alive but hidden, with the tray icon as
            ' the way back.
            e.Cancel = True
        End If
    End Sub

    Private Sub nfi_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles nfi.MouseDown
        ' A left click on the tray icon brings the window back; other buttons do nothing in this
        ' handler.
        If e.Button = MouseButtons.Left Then
            ' With the edit-password option on, the window comes back only if frmEnterPassword
            ' closes without setting bCancelflag. If no master password exists, a warning is shown
            ' instead and the window opens with no prompt.
            If bRequiredPWDToEdit Then
                bAddAccount = False
                If sMPWD Is Nothing Or sMPWD = "" Then
                    MessageBox.Show("Master password is not set!", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.Visible = True
                    nfi.Visible = False
                Else
                    Dim frm As New frmEnterPassword
                    frm.ShowDialog()
                    If Not bCancelflag Then
                        Me.Visible = True
                        nfi.Visible = False
                    End If
                End If
            Else
                Me.Visible = True
                nfi.Visible = False
            End If
        End If
    End Sub

    Private Sub InitializeAllSettings()
        ' Defaults are stored as strings. Later code converts them with Convert or late binding,
        ' and SetFonts reads the two colour entries as ARGB integers through Color.FromArgb.
        hshAppSettings("Options_WindowsLeft") = "200"
        hshAppSettings("Options_WindowsTop") = "120"
        hshAppSettings("Options_FontName") = "Times New Roman"
        hshAppSettings("Options_FontSize") = "12"
        hshAppSettings("Options_FontBold") = "True"
        hshAppSettings("Options_BackColor") = "-16777088"
        hshAppSettings("Options_ForeColor") = "-128"
        hshAppSettings("Options_SendTab") = "True"

        hshAppSettings("Settings_WindowsLeft") = "50"
        hshAppSettings("Settings_WindowsTop") = "50"
        ' The key names and click modes are copied into the fields as well as the hashtable.
        ' Form1_Load reads the key names again from the hashtable after this returns, so both
        ' sources agree.
        hshAppSettings("Settings_UserNameKey") = "F5"
        sUsernameKey = CStr(hshAppSettings("Settings_UserNameKey"))
        hshAppSettings("Settings_PasswordKey") = "F6"
        sPassWordKey = CStr(hshAppSettings("Settings_PasswordKey"))
        hshAppSettings("Settings_ExtraKey") = "F7"
        sExtraKey = CStr(hshAppSettings("Settings_ExtraKey"))
        hshAppSettings("Settings_QuickAccess") = "True"
        bQuickAccess = True
        hshAppSettings("Settings_QuickEdit") = "False"
        bQuickEdit = False
        hshAppSettings("Settings_QuickSelect") = "False"
        bQuickSelect = False
        ' Show All on with category index 0 means the list starts unfiltered, with the first
        ' category ready for when the filter is turned on.
        hshAppSettings("Settings_ShowAllCategories") = "True"
        hshAppSettings("Settings_CategoryIndex") = "0"

        hshAppSettings("Passwords_WindowsLeft") = "90"
        hshAppSettings("Passwords_WindowsTop") = "90"
        hshAppSettings("Passwords_BackColor") = "-1"
        hshAppSettings("Passwords_ForeColor") = "-16777056"
        hshAppSettings("Passwords_FontName") = "Arial"
        hshAppSettings("Passwords_FontSize") = "9.75"
        hshAppSettings("Passwords_FontBold") = "True"

        ' Any value here makes later starts take the GetRegInfo path in Form1_Load, which only
        ' tests FirstRun for Nothing.
        hshAppSettings("FirstRun") = "No"

        ' Placeholder registration values held in the shared fields; Form1_Load calls SaveRegInfo
        ' right after this method returns.
        sCustomerName = "Jane Sample"
        sLicenseNumber = "PM-XXXXX"

        ' SaveConfig runs while sVersion holds "0.9". The previous value is put back afterwards,
        ' so the About box keeps the version set in Form1_Load.
        Dim str As String = sVersion
        sVersion = "0.9"
        SaveConfig()
        sVersion = str
    End Sub

    ''' <summary>
    ''' Each line of categories.txt is one category, and its position is the index stored in account
    ''' field 14. Clearing and reselecting raise SelectedIndexChanged. Once bClick is False, that
    ''' handler stores the new index and reloads the account list. The chosen category is read
    ''' before the Clear and selected again, clamped to the list, so a save keeps the filter.
    ''' </summary>
    Private Sub LoadCategories()
        ' Populate combobox with categories
        If File.Exists(sCatFile) Then
            Dim reader As StreamReader
            ' Read before the combo box is cleared, because clearing can raise
            ' SelectedIndexChanged, whose handler writes the new index back into this same
            ' setting.
            Dim nCategory As Integer = CInt(hshAppSettings("Settings_CategoryIndex"))
            reader = File.OpenText(sCatFile)
            cboCategory.Items.Clear()
            ' Peek returns -1 at the end of the file, so each remaining line, blank ones included,
            ' becomes a category.
            Do While reader.Peek >= 0
                cboCategory.Items.Add(reader.ReadLine)
            Loop
            If cboCategory.Items.Count > 0 Then
                ' Example: a stored index of 7 with three categories gives Math.Min(7, 2) = 2, and
                ' a stored -1 gives Math.Max(0, -1) = 0. With an empty file the selection is left
                ' as it was.
                cboCategory.SelectedIndex = Math.Max(0, Math.Min(nCategory, cboCategory.Items.Count - 1))
            End If
            reader.Close()
            reader = Nothing
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sProgramName = "Passwords + Address Book Manager"
        sVersion = "3.0"
        sProductURL = "www.vendor.example/passwordsmanager.html"
        ' Config, data and .sys files sit in the user's application data folder, while the
        ' category file sits beside the executable, which is where backup and restore copy it from
        ' and to.
        sConfigFile = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\PasswordsManager.cfg"
        sDataFile = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\PasswordsManager.dat"
        sRegFile = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\PasswordsManager.sys"
        sCatFile = Application.StartupPath & "\categories.txt"

        Me.Text = sProgramName & " " & sVersion

        ' Both the .sys and the .cfg file must exist before the program starts. If either is
        ' missing, the message is shown and End stops the process before any file is read.
        If Not File.Exists(sRegFile) Or Not File.Exists(sConfigFile) Then
            MessageBox.Show("Please contact support@vendor.example for further assistance!", "UNAUTHORIZED USAGE! (ERROR #1)", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If

        ' LoadConfig fills hshAppSettings. A missing FirstRun entry means no settings have been
        ' saved yet, so defaults are written and SaveRegInfo runs; otherwise GetRegInfo runs.
        LoadConfig()
        If hshAppSettings("FirstRun") = Nothing Then
            InitializeAllSettings()
            SaveRegInfo()
        Else
            GetRegInfo()
        End If

        Dim sWindowsLeft As String
        Dim sSendTab As String
        Dim sWindowsTop As String
        Dim sRequirePWDToEdit As String
        Dim sRequirePWDToSend As String
        Dim sSendEnter As String

        If Not sAppPath.EndsWith(Path.DirectorySeparatorChar.ToString) Then sAppPath &= Path.DirectorySeparatorChar

        ' The stored values are "True"/"False" strings or the Booleans written by the radio
        ' handlers, and late binding converts either form.
        bQuickAccess = hshAppSettings("Settings_QuickAccess")
        bQuickEdit = hshAppSettings("Settings_QuickEdit")
        bQuickSelect = hshAppSettings("Settings_QuickSelect")

        ' Setting Checked raises the radio CheckedChanged handlers, which write the same values
        ' back into hshAppSettings.
        radQuickAccess.Checked = bQuickAccess
        radQuickEdit.Checked = bQuickEdit
        radQuickSelect.Checked = bQuickSelect

        sUsernameKey = CStr(hshAppSettings("Settings_UserNameKey"))
        sPassWordKey = CStr(hshAppSettings("Settings_PasswordKey"))
        sExtraKey = CStr(hshAppSettings("Settings_ExtraKey"))

        ' SelectedItem picks the entry whose text equals the key name; StartWatchingFunctionKeys
        ' then sets the same selection again by index.
        cboUserNameKey.SelectedItem = sUsernameKey
        cboPasswordKey.SelectedItem = sPassWordKey
        cboExtraKey.SelectedItem = sExtraKey

        chkShowAllCategories.Checked = hshAppSettings("Settings_ShowAllCategories")

        ' The hotkeys are registered from the three key fields read just above. This is the one
        ' call here, so a key changed later in the combo boxes takes effect only after a restart.
        StartWatchingFunctionKeys()

        LoadCategories()
        ' bClick stays True until the first Paint, so the selection changes below and the reload
        ' in GetAccountsInfo do not set off the category handler's own reload.
        bClick = True
        ' Example: a stored index of 4 with three categories selects index 2. With no categories
        ' this selects -1, which clears the selection.
        If hshAppSettings("Settings_CategoryIndex") >= cboCategory.Items.Count Then
            cboCategory.SelectedIndex = cboCategory.Items.Count - 1
        Else
            cboCategory.SelectedIndex = CInt(hshAppSettings("Settings_CategoryIndex"))
        End If
        ' Fills lstAccounts, lstAccounts_ALL and the account hashtables, and reads the master
        ' password into sMPWD.
        GetAccountsInfo()

        ' Comparing a String with Nothing treats Nothing as an empty string, so this test and the
        ' <> "" tests below behave alike: a missing option leaves its flag at its current value.
        sRequirePWDToEdit = hshAppSettings("Options_RequirePasswordToEdit")
        If sRequirePWDToEdit <> Nothing Then
            bRequiredPWDToEdit = Convert.ToBoolean(sRequirePWDToEdit)
        End If

        sRequirePWDToSend = hshAppSettings("Options_RequirePasswordToSend")
        If sRequirePWDToSend <> "" Then
            bRequiredPWDToSend = Convert.ToBoolean(sRequirePWDToSend)
        End If

        sSendEnter = hshAppSettings("Options_SendEnter")
        If sSendEnter <> "" Then
            bSendEnter = Convert.ToBoolean(sSendEnter)
        End If

        sSendTab = hshAppSettings("Options_SendTab")
        If sSendTab <> "" Then
            bSendTab = Convert.ToBoolean(sSendTab)
        End If

        sFontName = hshAppSettings("Options_FontName")
        fFontSize = Convert.ToSingle(hshAppSettings("Options_FontSize"))
        bFontBold = Convert.ToBoolean(hshAppSettings("Options_FontBold"))
        bFontItalic = Convert.ToBoolean(hshAppSettings("Options_FontItalic"))

        ' SetFonts applies font and colours to lstAccounts and stores them back into the settings.
        ' CreateContextMenu adds its items on each call, so it is called once, here.
        SetFonts()
        CreateContextMenu()
        ShowNumAccounts()

        ' The category combo can be used only while the list is filtered, matching what
        ' chkShowAllCategories_CheckedChanged does later.
        If chkShowAllCategories.Checked Then
            cboCategory.Enabled = False
        Else
            cboCategory.Enabled = True
        End If

        ' Convert.ToInt16 accepts -32768 to 32767. An empty value puts that edge of the window at
        ' 0.
        sWindowsTop = hshAppSettings("Settings_WindowsTop")
        sWindowsLeft = hshAppSettings("Settings_WindowsLeft")
        If sWindowsTop = "" Then
            Me.Top = 0
        Else
            Me.Top = Convert.ToInt16(sWindowsTop)
        End If
        If sWindowsLeft = "" Then
            Me.Left = 0
        Else
            Me.Left = Convert.ToInt16(sWindowsLeft)
        End If
    End Sub

    Private Sub ShowNumAccounts()
        ' Counts the shown, possibly filtered list, not lstAccounts_ALL.
        lblAccounts.Text = "Accounts (" & lstAccounts.Items.Count.ToString & ")"
    End Sub

    'accountname~accounturl~username~password~special
    Private Sub GetAccountsInfo()
        Dim reader As StreamReader
        Dim sLine As String
        Dim fields() As String

        ' Only the shown list is cleared. lstAccounts_ALL and the hashtables keep their entries,
        ' and the Contains check below keeps lstAccounts_ALL free of repeated names.
        lstAccounts.Items.Clear()

        reader = File.OpenText(sDataFile)
        ' The first line of the data file is the encrypted master password; one encrypted account
        ' line follows for each account.
        sMPWD = Decrypt(reader.ReadLine)

        Do While reader.Peek() <> -1
            sLine = Decrypt(reader.ReadLine())
            ' A line must split into at least 15 fields, indexes 0 to 14, in the order
            ' SaveAccountsInfo writes them. Field 0, the account name, is the key in every
            ' hashtable.
            fields = ParseLine(sLine, "~")
            For i As Integer = 0 To fields.Length - 1
                fields(i) = fields(i).Replace(Chr(1), "~") ' as sField saved a "~" in a value
            Next
            ' A name repeated in the file overwrites the earlier values in each hashtable.
            hshAccountURL(fields(0)) = fields(1)
            hshAccountUserName(fields(0)) = fields(2)
            hshAccountPasword(fields(0)) = fields(3)
            hshAccountSpecial(fields(0)) = fields(4)

            hshAccountAutoKeys(fields(0)) = fields(5)

            hshAccountAddr1(fields(0)) = fields(6)
            hshAccountAddr2(fields(0)) = fields(7)
            hshAccountCity(fields(0)) = fields(8)
            hshAccountState(fields(0)) = fields(9)
            hshAccountZipCode(fields(0)) = fields(10)
            hshAccountWorkPhone(fields(0)) = fields(11)
            hshAccountHomePhone(fields(0)) = fields(12)
            hshAccountCellPhone(fields(0)) = fields(13)
            hshAccountTypeIndex(fields(0)) = fields(14)

            ' With Show All on, each account is listed. Otherwise only accounts whose field 14
            ' equals the selected category index as text are listed, for example "2" when the
            ' third category is selected, or "-1" when nothing is selected.
            If hshAppSettings("Settings_ShowAllCategories") Then
                lstAccounts.Items.Add(fields(0))
            ElseIf cboCategory.SelectedIndex.ToString = hshAccountTypeIndex.Item(fields(0)) Then
                lstAccounts.Items.Add(fields(0))
            End If
            If Not lstAccounts_ALL.Items.Contains(fields(0)) Then
                lstAccounts_ALL.Items.Add(fields(0))
            End If
        Loop
        reader.Close()
        reader = Nothing

        ' While filtering, the stored category is selected again after the load. If that changes
        ' the selection and bClick is False, the category handler runs GetAccountsInfo once more.
        If Not hshAppSettings("Settings_ShowAllCategories") = True And cboCategory.Items.Count > 0 Then
            If hshAppSettings("Settings_CategoryIndex") >= cboCategory.Items.Count Then
                cboCategory.SelectedIndex = cboCategory.Items.Count - 1
            Else
                cboCategory.SelectedIndex = CInt(hshAppSettings("Settings_CategoryIndex"))
            End If
        End If
    End Sub

    Private Sub UpdateAllAccounts()
        ' lstAccounts_ALL is the list SaveAccountsInfo writes, so it must hold every account
        ' whatever the filter. In delete mode only sDeleteItem is removed; otherwise each shown
        ' name it lacks is added, which is how a new account reaches the file. Add mode removes
        ' nothing, so a rename depends on EditSelectedAccount removing the old name itself.
        If bDeleteFlag Then
            lstAccounts_ALL.Items.Remove(sDeleteItem)
        Else
            Dim i As Integer
            For i = 0 To lstAccounts.Items.Count - 1
                If Not lstAccounts_ALL.Items.Contains(lstAccounts.Items.Item(i)) Then
                    lstAccounts_ALL.Items.Add(lstAccounts.Items.Item(i))
                End If
            Next
        End If

    End Sub
    Private Sub StartWatchingFunctionKeys()
        ' New components are created on each call, and this runs from Form1_Load.
        WatchUserName = New SystemWideHotkeyComponent
        WatchPassword = New SystemWideHotkeyComponent
        WatchExtra = New SystemWideHotkeyComponent

        ' Each name F1 to F12 maps to the matching Keys value and to combo index n - 1, for
        ' example "F5" to Keys.F5 and index 4, so the three combo lists must hold F1 to F12 in
        ' that order. A name matching no case leaves both HotKey and the combo as they were.
        Select Case sUsernameKey
            Case "F1"
                WatchUserName.HotKey = Keys.F1
                ' Setting SelectedIndex raises cboUserNameKey_SelectedIndexChanged, which stores
                ' the same key name back into the settings; the same happens for the other two
                ' combos below.
                cboUserNameKey.SelectedIndex = 0
            Case "F2"
                WatchUserName.HotKey = Keys.F2
                cboUserNameKey.SelectedIndex = 1
            Case "F3"
                WatchUserName.HotKey = Keys.F3
                cboUserNameKey.SelectedIndex = 2
            Case "F4"
                WatchUserName.HotKey = Keys.F4
                cboUserNameKey.SelectedIndex = 3
            Case "F5"
                WatchUserName.HotKey = Keys.F5
                cboUserNameKey.SelectedIndex = 4
            Case "F6"
                WatchUserName.HotKey = Keys.F6
                cboUserNameKey.SelectedIndex = 5
            Case "F7"
                WatchUserName.HotKey = Keys.F7
                cboUserNameKey.SelectedIndex = 6
            Case "F8"
                WatchUserName.HotKey = Keys.F8
                cboUserNameKey.SelectedIndex = 7
            Case "F9"
                WatchUserName.HotKey = Keys.F9
                cboUserNameKey.SelectedIndex = 8
            Case "F10"
                WatchUserName.HotKey = Keys.F10
                cboUserNameKey.SelectedIndex = 9
            Case "F11"
                WatchUserName.HotKey = Keys.F11
                cboUserNameKey.SelectedIndex = 10
            Case "F12"
                WatchUserName.HotKey = Keys.F12
                cboUserNameKey.SelectedIndex = 11
        End Select

        Select Case sPassWordKey
            Case "F1"
                WatchPassword.HotKey = Keys.F1
                cboPasswordKey.SelectedIndex = 0
            Case "F2"
                WatchPassword.HotKey = Keys.F2
                cboPasswordKey.SelectedIndex = 1
            Case "F3"
                WatchPassword.HotKey = Keys.F3
                cboPasswordKey.SelectedIndex = 2
            Case "F4"
                WatchPassword.HotKey = Keys.F4
                cboPasswordKey.SelectedIndex = 3
            Case "F5"
                WatchPassword.HotKey = Keys.F5
                cboPasswordKey.SelectedIndex = 4
            Case "F6"
                WatchPassword.HotKey = Keys.F6
                cboPasswordKey.SelectedIndex = 5
            Case "F7"
                WatchPassword.HotKey = Keys.F7
                cboPasswordKey.SelectedIndex = 6
            Case "F8"
                WatchPassword.HotKey = Keys.F8
                cboPasswordKey.SelectedIndex = 7
            Case "F9"
                WatchPassword.HotKey = Keys.F9
                cboPasswordKey.SelectedIndex = 8
            Case "F10"
                WatchPassword.HotKey = Keys.F10
                cboPasswordKey.SelectedIndex = 9
            Case "F11"
                WatchPassword.HotKey = Keys.F11
                cboPasswordKey.SelectedIndex = 10
            Case "F12"
                WatchPassword.HotKey = Keys.F12
                cboPasswordKey.SelectedIndex = 11
        End Select

        Select Case sExtraKey
            Case "F1"
                WatchExtra.HotKey = Keys.F1
                cboExtraKey.SelectedIndex = 0
            Case "F2"
                WatchExtra.HotKey = Keys.F2
                cboExtraKey.SelectedIndex = 1
            Case "F3"
                WatchExtra.HotKey = Keys.F3
                cboExtraKey.SelectedIndex = 2
            Case "F4"
                WatchExtra.HotKey = Keys.F4
                cboExtraKey.SelectedIndex = 3
            Case "F5"
                WatchExtra.HotKey = Keys.F5
                cboExtraKey.SelectedIndex = 4
            Case "F6"
                WatchExtra.HotKey = Keys.F6
                cboExtraKey.SelectedIndex = 5
            Case "F7"
                WatchExtra.HotKey = Keys.F7
                cboExtraKey.SelectedIndex = 6
            Case "F8"
                WatchExtra.HotKey = Keys.F8
                cboExtraKey.SelectedIndex = 7
            Case "F9"
                WatchExtra.HotKey = Keys.F9
                cboExtraKey.SelectedIndex = 8
            Case "F10"
                WatchExtra.HotKey = Keys.F10
                cboExtraKey.SelectedIndex = 9
            Case "F11"
                WatchExtra.HotKey = Keys.F11
                cboExtraKey.SelectedIndex = 10
            Case "F12"
                WatchExtra.HotKey = Keys.F12
                cboExtraKey.SelectedIndex = 11
        End Select

        ' Handlers are attached after the keys are set. Each one reads sAccountName when its key
        ' is pressed, so the hotkeys type the account that was last clicked.
        AddHandler WatchUserName.HotkeyPressed, AddressOf Me.WatchUserNamePressed
        AddHandler WatchPassword.HotkeyPressed, AddressOf Me.WatchPasswordPressed
        AddHandler WatchExtra.HotkeyPressed, AddressOf Me.WatchExtraPressed

        ' Flush processes the Windows messages waiting in the queue before SendKeys is used.
        SendKeys.Flush()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        TRUECLOSED = True
        Me.Close()
    End Sub

    Private Sub About()
        Dim imageFileName As String
        Dim iconFileName As String

        Dim frm As New frmAbout

        frm.TitleBarText = "About " & sProgramName
        frm.ApplicationInfo = sProgramName
        frm.VersionInfo = "Version " & sVersion
        frm.ProductDescription = "Make Life Simple: One Password Is All You Ever Need"
        frm.CopyrightInfo = "Copyright © 2004-2006 Sample Vendor"

        ' A registered copy shows the licence number and the customer name from the shared fields;
        ' otherwise the box reads Unregistered.
        If bRegistered Then
            frm.RegistrationID = sLicenseNumber & " (" & sCustomerName & ")"
        Else
            frm.RegistrationID = "Unregistered"
        End If

        ' Logo and icon are loaded from the application base directory. A missing file only gives
        ' a warning, and the dialog still opens without that picture.
        imageFileName = AppDomain.CurrentDomain.BaseDirectory & "passwordsmanager.bmp"
        If System.IO.File.Exists(imageFileName) Then
            frm.ProductLogo = New Bitmap(imageFileName)
        Else
            MessageBox.Show("Missing """ & imageFileName & """", "WARNING")
        End If

        iconFileName = AppDomain.CurrentDomain.BaseDirectory & "passwordsmanager.ico"
        If System.IO.File.Exists(iconFileName) Then
            frm.ProductIcon = New Icon(iconFileName)
        Else
            MessageBox.Show("Missing """ & iconFileName & """", "WARNING")
        End If

        ' Passing Me makes the About box owned by this form and modal to it.
        frm.ShowDialog(Me)

    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        About()
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Options()
    End Sub

    Private Sub Options()
        Dim frm As New frmOptions

        frm.ShowDialog()

        ' bCancelflag is read after the dialog closes. On OK, SetFonts applies the shared font
        ' fields and the colours now in hshAppSettings.
        If Not bCancelflag Then
            SetFonts()
        End If
    End Sub

    Private Sub SetFonts()
        ' Colours are kept as ARGB integers. Color.FromArgb reads them here and ToArgb writes them
        ' back below, so the stored value survives the round trip unchanged.
        lstAccounts.ForeColor = Color.FromArgb(hshAppSettings("Options_ForeColor"))
        lstAccounts.BackColor = Color.FromArgb(hshAppSettings("Options_BackColor"))
        ' The style is built from the two flags: bold alone gives FontStyle.Bold, both give Bold
        ' Or Italic, and neither gives the regular style.
        If bFontBold And bFontItalic Then
            lstAccounts.Font = New Font(sFontName, fFontSize, FontStyle.Bold Or FontStyle.Italic)
        ElseIf bFontBold Then
            lstAccounts.Font = New Font(sFontName, fFontSize, FontStyle.Bold)
        ElseIf bFontItalic Then
            lstAccounts.Font = New Font(sFontName, fFontSize, FontStyle.Italic)
        Else
            lstAccounts.Font = New Font(sFontName, fFontSize)
        End If
        ' Writing the applied values back keeps hshAppSettings in step with what is shown, ready
        ' for the next SaveConfig.
        hshAppSettings("Options_FontName") = sFontName
        hshAppSettings("Options_FontSize") = fFontSize
        hshAppSettings("Options_FontBold") = bFontBold
        hshAppSettings("Options_FontItalic") = bFontItalic
        hshAppSettings("Options_ForeColor") = lstAccounts.ForeColor.ToArgb
        hshAppSettings("Options_BackColor") = lstAccounts.BackColor.ToArgb
    End Sub

    Private Sub btnEditAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditAccount.Click
        EditAccount()
    End Sub

    Private Sub EditAccount()
        ' Three paths: with no master password a warning is shown and editing starts anyway; with
        ' the edit-password option on, frmEnterPassword must close without bCancelflag; otherwise
        ' editing starts at once.
        bAddAccount = False
        If sMPWD Is Nothing Or sMPWD = "" Then
            MessageBox.Show("Master password is not set!", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            EditSelectedAccount()
        ElseIf bRequiredPWDToEdit Then
            Dim frm As New frmEnterPassword
            frm.ShowDialog()
            If Not bCancelflag Then EditSelectedAccount()
        Else
            EditSelectedAccount()
        End If
    End Sub

    ''' <summary>
    ''' The dialog reads sAccountName, which is set before it opens. On OK the old entry is removed
    ''' from both lists, so a renamed account is not saved under its old name too, and
    ''' sAccountName, as the dialog leaves it, is added back. The sorted list then places it, and
    ''' the file is saved.
    ''' </summary>
    Private Sub EditSelectedAccount()
        ' Without a selection there is no name to give the dialog, so a warning is shown and
        ' nothing changes.
        If lstAccounts.SelectedIndex = -1 Then
            MessageBox.Show("Please select an account to edit.", "EDIT ACCOUNT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim frm2 As New frmPasswords
        sAccountName = CStr(lstAccounts.Items(lstAccounts.SelectedIndex))
        frm2.ShowDialog()
        If Not bCancelflag Then
            ' The old name is taken from the shown list while SelectedIndex still points at it.
            ' Removing from lstAccounts_ALL first leaves that index valid for the second Remove.
            lstAccounts_ALL.Items.Remove(lstAccounts.Items(lstAccounts.SelectedIndex))
            lstAccounts.Items.Remove(lstAccounts.Items(lstAccounts.SelectedIndex))
            lstAccounts.Items.Add(sAccountName)
            lstAccounts.SelectedItem = sAccountName
            SaveAccountsInfo()
        End If
    End Sub

    Private Sub SaveAccountsInfo()
        Dim writer As StreamWriter
        Dim sLine As String

        ' Brings lstAccounts_ALL in step with the shown list first, since lstAccounts_ALL is what
        ' gets written below.
        UpdateAllAccounts()

        ' Password
        writer = File.CreateText(sDataFile)
        ' File.CreateText replaces the data file. Its first line is the encrypted master password,
        ' which GetAccountsInfo reads before any account line.
        writer.WriteLine(Encrypt(sMPWD))
        Try
            Dim i As Integer
            For i = 0 To lstAccounts_ALL.Items.Count - 1
                ' The field order here must match the indexes read in GetAccountsInfo. sField
                ' keeps a "~" inside a value from splitting the line on the next load.
                sLine = sField(lstAccounts_ALL.Items(i)) & "~" & sField(hshAccountURL(lstAccounts_ALL.Items(i))) & "~" & sField(hshAccountUserName(lstAccounts_ALL.Items(i))) & "~" & sField(hshAccountPasword(lstAccounts_ALL.Items(i))) & "~" & sField(hshAccountSpecial(lstAccounts_ALL.Items(i))) & "~" & sField(hshAccountAutoKeys(lstAccounts_ALL.Items(i))) & "~" & sField(hshAccountAddr1(lstAccounts_ALL.Items(i))) & "~" & sField(hshAccountAddr2(lstAccounts_ALL.Items(i))) & "~" & sField(hshAccountCity(lstAccounts_ALL.Items(i))) & "~" & sField(hshAccountState(lstAccounts_ALL.Items(i))) & "~" & sField(hshAccountZipCode(lstAccounts_ALL.Items(i))) & "~" & sField(hshAccountWorkPhone(lstAccounts_ALL.Items(i))) & "~" & sField(hshAccountHomePhone(lstAccounts_ALL.Items(i))) & "~" & sField(hshAccountCellPhone(lstAccounts_ALL.Items(i))) & "~" & sField(hshAccountTypeIndex(lstAccounts_ALL.Items(i)))
                ' Each account line is encrypted on its own, so GetAccountsInfo can decrypt line
                ' by line. Example: a user name "a~b" is written as "a", Chr(1), "b" and turned
                ' back into "a~b" on load.
                writer.WriteLine(Encrypt(sLine))
            Next
        Catch ex As Exception
            ' An error ends the loop. The lines written before it stay in the file, since Finally
            ' still closes the writer.
            MessageBox.Show(Err.Description, "ERROR #1", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            writer.Close()
            writer = Nothing
        End Try
        ' Reloads the category combo. Once bClick is False, this raises the category handler,
        ' which rebuilds the shown list from the file just written.
        LoadCategories()
    End Sub

    ''' <summary>
    ''' A value as SaveAccountsInfo writes it between the "~" separators: a "~" in it is written
    ''' as Chr(1), which GetAccountsInfo turns back.
    ''' </summary>
    Private Function sField(ByVal value As Object) As String
        ' Convert.ToString turns Nothing into an empty string, so an account with no value for a
        ' field is written with that field empty.
        Return Convert.ToString(value).Replace("~", Chr(1))
    End Function

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        SetMasterPassword()
    End Sub

    Private Sub SetMasterPassword()
        Dim frm As New frmMasterPassword
        frm.ShowDialog()
        ' On OK the whole file is rewritten, so its first line holds the new sMPWD.
        If Not bCancelflag Then
            SaveAccountsInfo()
        End If
    End Sub

    Private Sub AddAccount()
        ' bAddAccount is set before the dialog opens. On OK, sAccountName holds the name the
        ' dialog set; it is added to the shown list here and reaches lstAccounts_ALL through
        ' UpdateAllAccounts inside SaveAccountsInfo.
        bAddAccount = True
        Dim frm2 As New frmPasswords
        frm2.ShowDialog()
        If Not bCancelflag Then
            lstAccounts.Items.Add(sAccountName)
            SaveAccountsInfo()
        End If
        ' The count and categories are refreshed whether or not the dialog was cancelled.
        ShowNumAccounts()
        LoadCategories()
    End Sub

    Private Sub btnAddAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAccount.Click
        AddAccount()
    End Sub

    Private Sub DeleteAccount()
        Dim sMessage As String

        ' The count checked is that of the shown list, so under a category filter the last account
        ' shown cannot be deleted even when other categories still hold accounts.
        If lstAccounts.SelectedIndex = -1 Then
            MessageBox.Show("Please select an account to delete.", "DELETE ACCOUNT?", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf lstAccounts.Items.Count = 1 Then
            MessageBox.Show("Cannot delete the only account.", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        sMessage = "Are you sure you want to delete " & ControlChars.Quote & lstAccounts.Items(lstAccounts.SelectedIndex) & ControlChars.Quote & "?"
        If MessageBox.Show(sMessage, "DELETE ACCOUNT", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            ' The name is kept in sDeleteItem for UpdateAllAccounts, which removes it from
            ' lstAccounts_ALL inside SaveAccountsInfo while bDeleteFlag is set.
            sDeleteItem = CStr(lstAccounts.Items(lstAccounts.SelectedIndex))
            lstAccounts.Items.Remove(sDeleteItem)
            SaveAccountsInfo()
            lstAccounts.SelectedIndex = 0
        End If
        ShowNumAccounts()
    End Sub

    ''' <summary>
    ''' bDeleteFlag is set only for the length of this call. It is what makes UpdateAllAccounts
    ''' remove sDeleteItem rather than add names, so the context menu's Delete Account comes here
    ''' too.
    ''' </summary>
    Private Sub btnDeleteAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAccount.Click
        bDeleteFlag = True
        DeleteAccount()
        bDeleteFlag = False
    End Sub

    Private Sub Contents()
        ' Opens the help file with winhlp32.exe through the shell. WaitForExit blocks this form's
        ' thread, hotkeys included, until the viewer closes.
        Dim proc As New Process()
        With proc.StartInfo
            .UseShellExecute = True
            .FileName = "winhlp32.exe"
            .Arguments = sAppPath & "PasswordsManager.hlp"
        End With
        If proc.Start Then
            proc.WaitForExit()
        End If
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Contents()
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        ' Opens the product page through LaunchWebBrowser, as MenuItem23_Click does.
        LaunchWebBrowser("www.vendor.example/passwordsmanager.html")
    End Sub

    Private Sub LaunchWebBrowser(ByVal sURL As String)
        ' An empty URL, as for an account without one, stops here with a message.
        If sURL = "" Then
            MessageBox.Show("Account without URL or no account selected!", "ERROR LAUNCHING WEB BROWSER", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim flag As Boolean = False
        Try
            ' Process.Start passes the URL to the shell's default handler. Any failure falls back
            ' to starting IEXPLORE.EXE with the URL as its argument, and a second failure shows a
            ' single message.
            Process.Start(sURL)
        Catch ex As Exception
            flag = True
        End Try
        If flag Then
            Try
                Process.Start("IEXPLORE.EXE", sURL)
            Catch ex As Exception
                MessageBox.Show("Default web browser is not set or Internet Explorer is not installed on this computer.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        EnterRegistrationID()
    End Sub

    Private Sub lstAccounts_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAccounts.MouseDown
        ' With nothing selected the click is ignored. A left click acts on the selected account by
        ' click mode; a right click does nothing here and is left to the context menu set in
        ' CreateContextMenu.
        If lstAccounts.SelectedIndex = -1 Then Exit Sub
        If e.Button = MouseButtons.Left Then
            Cursor = Cursors.WaitCursor

            ' sAccountName and sAddress are the shared state that the hotkey handlers and
            ' AccessAccount read later, so they are set before any mode runs.
            sAccountName = CStr(lstAccounts.Items(lstAccounts.SelectedIndex))
            sAddress = hshAccountURL.Item(sAccountName)
            If bQuickAccess Then
                ' Quick Access hides the window to the tray, opens the account URL, then plays the
                ' account's key script into the window that has focus.
                Me.Visible = False
                nfi.Visible = True

                AccessAccount()
                sAutoKeys = ""

                Dim reader As StreamReader
                Dim batchfilename As String
                Dim ms As Integer
                Dim end_of_line As Integer
                Dim one_line As String

                ' The script name is the account name passed through sValidateFileName, with a
                ' .bat ending, in the data folder beside the executable.
                batchfilename = Application.StartupPath & "\data\" & sValidateFileName(sAccountName) & ".bat"

                If File.Exists(batchfilename) Then
                    reader = File.OpenText(batchfilename)
                    ' ReadToEnd empties the reader on its first pass, so this loop reads the whole
                    ' file once.
                    Do While reader.Peek() >= 0
                        sAutoKeys = reader.ReadToEnd
                    Loop
                    reader.Close()
                    reader = Nothing
                End If

                ' Plays the account's key script from data\<name>.bat, one command per line, split
                ' on Environment.NewLine as the account dialog and StreamWriter write it here.
                ' "wait N" pauses, "tab" sends Tab, and "enter" sends LF then CR. Any other line
                ' goes to SendKeys as is, so characters such as + ^ % ~ and braces are read as
                ' SendKeys codes. A script of one character or less is skipped.
                If sAutoKeys.Length > 1 Then
                    ' Example: a script with the lines "john", "tab", "wait 2", "enter" sends
                    ' john, a Tab, sleeps 2000 ms, then sends LF and CR. The last line has no
                    ' separator after it, so IndexOf returns -1 and that line is taken whole.
                    end_of_line = sAutoKeys.IndexOf(Environment.NewLine)
                    Do While end_of_line > 0 Or sAutoKeys <> ""
                        If end_of_line = -1 Then
                            one_line = sAutoKeys
                        Else
                            one_line = sAutoKeys.Substring(0, end_of_line)
                        End If
                        If one_line.ToLower.StartsWith("wait") Then
                            ' The number after the first space is in seconds: "wait 3" sleeps 3000
                            ' ms on this form's thread. A wait line with no number after a space
                            ' makes Convert.ToInt16 throw.
                            ms = 1000 * Convert.ToInt16(one_line.Substring(one_line.IndexOf(" ") + 1))
                            Threading.Thread.Sleep(ms)
                        ElseIf one_line.ToLower.StartsWith("tab") Then
                            SendKeys.SendWait(vbTab)
                        ElseIf one_line.ToLower.StartsWith("enter") Then
                            SendKeys.SendWait(vbLf)
                            SendKeys.SendWait(vbCr)
                        Else
                            SendKeys.SendWait(one_line)
                        End If
                        If end_of_line = -1 Then
                            sAutoKeys = ""
                        Else
                            ' Skips the line separator. A final line with no separator is
                            ' handled by the end_of_line = -1 branch, which empties sAutoKeys and
                            ' ends the loop.
                            sAutoKeys = sAutoKeys.Substring(end_of_line + Environment.NewLine.Length)
                        End If
                        end_of_line = sAutoKeys.IndexOf(Environment.NewLine)
                    Loop
                End If
            ElseIf bQuickEdit Then
                ' Quick Edit opens the account editor, with the same password rules as the Edit
                ' button.
                EditAccount()
            ElseIf bQuickSelect Then
                ' Quick Select only hides the window to the tray; the account stays in
                ' sAccountName for the hotkeys to type.
                Me.Visible = False
                nfi.Visible = True
            End If
            ' The wait cursor is cleared after any mode, including after a long key script.
            Cursor = Cursors.Default
        ElseIf e.Button = MouseButtons.Right Then
        End If
    End Sub

    Private Sub btnAccessAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccessAccount.Click
        AccessAccount()
    End Sub

    Private Sub AccessAccount()
        ' sAddress is set in lstAccounts_MouseDown, so this opens the URL of the account last
        ' clicked, which need not be the current selection.
        LaunchWebBrowser(sAddress)
    End Sub

    Private Sub CreateContextMenu()
        With ContextMenu1.MenuItems
            ' All the items share ContextMenu1_Click, which tells them apart by Text, so each
            ' caption must match its Case there. The "-" item shows as a separator and matches no
            ' case.
            .Add(New MenuItem("Access Account", AddressOf Me.ContextMenu1_Click))
            .Add(New MenuItem("-", AddressOf Me.ContextMenu1_Click))
            .Add(New MenuItem("Add Account", AddressOf Me.ContextMenu1_Click))
            .Add(New MenuItem("Edit Account", AddressOf Me.ContextMenu1_Click))
            .Add(New MenuItem("Delete Account", AddressOf Me.ContextMenu1_Click))
        End With
        lstAccounts.ContextMenu = ContextMenu1
    End Sub

    Private Sub ContextMenu1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim mnuItem As MenuItem = CType(sender, MenuItem)

        Select Case mnuItem.Text
            Case "Access Account"
                AccessAccount()
            Case "Add Account"
                AddAccount()
            Case "Edit Account"
                EditAccount()
            Case "Delete Account"
                ' Delete goes through the button handler so bDeleteFlag is set for the length of
                ' the call.
                btnDeleteAccount_Click(sender, e)
        End Select
    End Sub

    Private Sub radQuickAccess_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radQuickAccess.CheckedChanged
        ' Each radio handler stores a Boolean rather than a string in the settings; Form1_Load
        ' reads either form.
        bQuickAccess = radQuickAccess.Checked
        hshAppSettings("Settings_QuickAccess") = bQuickAccess
    End Sub

    Private Sub radQuickEdit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radQuickEdit.CheckedChanged
        bQuickEdit = radQuickEdit.Checked
        hshAppSettings("Settings_QuickEdit") = bQuickEdit
    End Sub

    Private Sub radQuickSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radQuickSelect.CheckedChanged
        bQuickSelect = radQuickSelect.Checked
        hshAppSettings("Settings_QuickSelect") = bQuickSelect
    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        TRUECLOSED = True
        Me.Close()
    End Sub

    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        SetMasterPassword()
    End Sub

    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        Options()
    End Sub

    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        Contents()
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        LaunchWebBrowser("www.vendor.example/passwordsmanager.html")
    End Sub

    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        EnterRegistrationID()
    End Sub

    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem26.Click
        ' Shows the window from a menu, with the edit-password prompt when that option is on.
        ' Unlike nfi_MouseDown, there is no check here for a master password that is not set.
        If bRequiredPWDToEdit Then
            bAddAccount = False
            Dim frm As New frmEnterPassword
            frm.ShowDialog()
            If Not bCancelflag Then
                Me.Visible = True
                nfi.Visible = False
            End If
        Else
            Me.Visible = True
            nfi.Visible = False
        End If
    End Sub

    Private Sub RestoreData()
        ' Copies the live data file, the category file if it exists, and the application's Data
        ' folder into a folder the user chooses. The chosen path is stored in Main_BackupPath
        ' first, so the next folder dialog starts there.
        FolderBrowserDialog1.Description = "Select Backup Folder"
        FolderBrowserDialog1.SelectedPath() = hshAppSettings("Main_BackupPath")

        Dim result As DialogResult = FolderBrowserDialog1.ShowDialog()

        If result = DialogResult.OK Then
            hshAppSettings("Main_BackupPath") = FolderBrowserDialog1.SelectedPath

            Dim lStatus As Long
            Dim destDirectory, destpath As String
            Dim fso As Object
            Try
                destpath = CStr(hshAppSettings("Main_BackupPath")) & "\" & Path.GetFileName(sDataFile)
                File.Copy(sDataFile, destpath, True)

                destpath = CStr(hshAppSettings("Main_BackupPath")) & "\" & Path.GetFileName(sCatFile)
                If File.Exists(sCatFile) Then File.Copy(sCatFile, destpath, True)

                ' The destination data folder is created through the Scripting.FileSystemObject
                ' COM object when it does not exist yet, which needs that object to be registered
                ' on the machine.
                fso = CreateObject("Scripting.FileSystemObject")

                destDirectory = CStr(hshAppSettings("Main_BackupPath")) & "\data\"
                If Not fso.FolderExists(destDirectory) Then fso.CreateFolder(destDirectory)
                fso = Nothing

                ' lCopyFolder returns a count of zero or more or throws, and the count covers
                ' top-level entries only.
                lStatus = lCopyFolder(Application.StartupPath & "\Data", CStr(hshAppSettings("Main_BackupPath")) & "\data")

                If lStatus > -1 Then
                    MessageBox.Show("Successfully backed up " & lStatus.ToString & " files to """ & Application.StartupPath() & "\Data", "DATA BACKUP", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("1) ERROR! (RestoreData)", "DATA BACKUP", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "2) ERROR! (RestoreData)", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Function lCopyFolder(ByVal Src As String, ByVal Dest As String) As Long
        Dim i As Long
        Dim FileToCopy As String
        Dim FoldersToCopy() As String
        i = 0

        ' Copies Src into Dest recursively, overwriting existing files. A missing source throws
        ' DirectoryNotFoundException, which each caller's Catch shows as a message.
        If Not Directory.Exists(Src) Then
            Throw New DirectoryNotFoundException("The folder " & Src & " does not exists")
        End If

        ' Dest gets a trailing separator so file names can be appended to it, and it is created
        ' when missing.
        If Dest.Substring(Dest.Length - 1, 1) <> Path.DirectorySeparatorChar Then Dest = Dest & Path.DirectorySeparatorChar
        If Not Directory.Exists(Dest) Then Directory.CreateDirectory(Dest)

        FoldersToCopy = Directory.GetFileSystemEntries(Src)
        For Each FileToCopy In FoldersToCopy
            If Directory.Exists(FileToCopy) Then
                lCopyFolder(FileToCopy, Dest & Path.GetFileName(FileToCopy))
            Else
                System.IO.File.Copy(FileToCopy, Dest & Path.GetFileName(FileToCopy), True)
            End If
            ' Counts each top-level entry once, subfolders included, while the counts returned by
            ' the recursive calls are dropped. Example: two files and one folder holding five
            ' files returns 3.
            i = i + 1
        Next

        lCopyFolder = i
    End Function

    Private Sub BackupData()
        ' Same steps as RestoreData: the live files are copied into the chosen backup folder.
        FolderBrowserDialog1.Description = "Select Backup Folder"
        FolderBrowserDialog1.SelectedPath() = hshAppSettings("Main_BackupPath")

        Dim result As DialogResult = FolderBrowserDialog1.ShowDialog()

        If result = DialogResult.OK Then
            hshAppSettings("Main_BackupPath") = FolderBrowserDialog1.SelectedPath

            Dim lStatus As Long
            Dim destpath As String
            Dim destDirectory As String
            Dim fso As Object
            Try
                destpath = CStr(hshAppSettings("Main_BackupPath")) & "\" & Path.GetFileName(sDataFile)
                File.Copy(sDataFile, destpath, True)

                destpath = CStr(hshAppSettings("Main_BackupPath")) & "\" & Path.GetFileName(sCatFile)
                If File.Exists(sCatFile) Then File.Copy(sCatFile, destpath, True)

                fso = CreateObject("Scripting.FileSystemObject")
                destDirectory = CStr(hshAppSettings("Main_BackupPath")) & "\data\"
                If Not fso.FolderExists(destDirectory) Then fso.CreateFolder(destDirectory)
                fso = Nothing

                lStatus = lCopyFolder(Application.StartupPath & "\Data", CStr(hshAppSettings("Main_BackupPath")) & "\data")

                If lStatus > -1 Then
                    MessageBox.Show("Successfully backed up " & lStatus.ToString & " files to """ & Application.StartupPath() & "\Data", "DATA BACKUP", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("1) ERROR! (BackupData)", "DATA BACKUP", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "2) ERROR! (BackupData)", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub mnuBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackup.Click
        ' Backs up as BackupData does, but creates the data folder with Directory.CreateDirectory,
        ' which does nothing when it already exists, and names the source folder "data" in lower
        ' case.
        FolderBrowserDialog1.Description = "Select Backup Folder"
        FolderBrowserDialog1.SelectedPath() = hshAppSettings("Main_BackupPath")

        Dim result As DialogResult = FolderBrowserDialog1.ShowDialog()

        If result = DialogResult.OK Then
            hshAppSettings("Main_BackupPath") = FolderBrowserDialog1.SelectedPath

            Dim lStatus As Long
            Dim destDirectory As String
            Dim destfilename As String
            Try
                destfilename = CStr(hshAppSettings("Main_BackupPath")) & "\" & Path.GetFileName(sDataFile)
                ' The data file must exist, or File.Copy throws and the Catch shows the message.
                ' The category file is copied only when present.
                File.Copy(sDataFile, destfilename, True)

                destfilename = CStr(hshAppSettings("Main_BackupPath")) & "\" & Path.GetFileName(sCatFile)
                If File.Exists(sCatFile) Then File.Copy(sCatFile, destfilename, True)

                destDirectory = CStr(hshAppSettings("Main_BackupPath")) & "\data\"
                Directory.CreateDirectory(destDirectory)

                lStatus = lCopyFolder(Application.StartupPath & "\data", CStr(hshAppSettings("Main_BackupPath")) & "\data")

                If lStatus > -1 Then
                    ' The message names the chosen backup folder rather than the application
                    ' folder.
                    MessageBox.Show("Successfully backed up " & lStatus.ToString & " files to """ & FolderBrowserDialog1.SelectedPath() & "\Data", "DATA BACKUP", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("1) ERROR! (mnuBackup_Click)", "DATA BACKUP", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "2) ERROR! (mnuBackup_Click)", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the backup's data file, category file and data folder over the live ones, then closes
    ''' with bRestart set so a new process loads them. The category file is copied only if the
    ''' backup has one.
    ''' </summary>
    Private Sub mnuRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRestore.Click
        FolderBrowserDialog1.Description = "Select Backup Folder"
        FolderBrowserDialog1.SelectedPath() = hshAppSettings("Main_BackupPath")

        Dim result As DialogResult = FolderBrowserDialog1.ShowDialog()

        If result = DialogResult.OK Then
            hshAppSettings("Main_BackupPath") = FolderBrowserDialog1.SelectedPath
            Try
                Dim lStatus As Long
                Dim sourcefilename As String

                sourcefilename = CStr(hshAppSettings("Main_BackupPath")) & "\" & Path.GetFileName(sDataFile)
                ' The backup must hold the data file; a missing one throws before anything is
                ' replaced. A backup without a data folder throws in lCopyFolder after the data
                ' and category files have already been replaced.
                File.Copy(sourcefilename, sDataFile, True)

                sourcefilename = CStr(hshAppSettings("Main_BackupPath")) & "\" & Path.GetFileName(sCatFile)
                If File.Exists(sourcefilename) Then File.Copy(sourcefilename, sCatFile, True)

                lStatus = lCopyFolder(CStr(hshAppSettings("Main_BackupPath")) & "\data", Application.StartupPath & "\data")

                If lStatus > -1 Then
                    TRUECLOSED = True
                    bRestart = True
                    Me.Close()
                Else
                    MessageBox.Show("1) ERROR! (mnuRestore_Click)", "DATA BACKUP", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "2) ERROR! (mnuRestore_Click)", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The deleted path is sConfigFile, the settings; the accounts in sDataFile stay. If the file
    ''' does not exist, nothing happens and no message is shown.
    ''' </summary>
    Private Sub MenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        If MessageBox.Show("Are you sure you want to restore the default configuration?" & vbNewLine & "All your custom settings will be lost!", "WARNING", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
            If File.Exists(sConfigFile) Then
                Try
                    File.Delete(sConfigFile)
                    ' The defaults are written in its place at once, with FirstRun "No", so the next
                    ' start finds the file it needs and keeps the evaluation record. End stops the
                    ' process then, so Form1_Closing and its SaveConfig never run; the tray icon
                    ' is taken away first, as there.
                    hshAppSettings.Clear()
                    InitializeAllSettings()
                    nfi.Visible = False
                    MessageBox.Show("Default Configuration Is Restored." & vbNewLine & "Please restart " & sProgramName, "DEFAULT CONFIGURATION", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error Deleting """ & sConfigFile & """", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    Private Sub cboUserNameKey_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserNameKey.SelectedIndexChanged
        ' Stores the chosen key name; the hotkey keeps its old key until the next start, when
        ' StartWatchingFunctionKeys reads the new name.
        hshAppSettings("Settings_UserNameKey") = cboUserNameKey.Items(cboUserNameKey.SelectedIndex)
    End Sub

    Private Sub cboPasswordKey_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPasswordKey.SelectedIndexChanged
        hshAppSettings("Settings_PasswordKey") = cboPasswordKey.Items(cboPasswordKey.SelectedIndex)
    End Sub

    Private Sub cboExtraKey_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExtraKey.SelectedIndexChanged
        hshAppSettings("Settings_ExtraKey") = cboExtraKey.Items(cboExtraKey.SelectedIndex)
    End Sub

    Private Sub MenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        If lstAccounts.Items.Count > 0 Then
            If MessageBox.Show("Are you sure you want to remove all " & lstAccounts.Items.Count.ToString & " accounts?", "REMOVE ALL ACCOUUNTS", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                ' Both lists are cleared, so SaveAccountsInfo writes only the master password
                ' line. The hashtables keep their values, but nothing writes them to the file.
                lstAccounts.Items.Clear()
                lstAccounts_ALL.Items.Clear()
                SaveAccountsInfo()
                ShowNumAccounts()
            End If
        Else
            MessageBox.Show("No accounts to remove!", "WARNING", MessageBoxButtons.OK)
        End If
    End Sub

    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        About()
    End Sub

    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
        ' Ignored until the first Paint. After that the new index is stored and the shown list is
        ' rebuilt from the file; for example, choosing the second category stores 1 and lists the
        ' accounts whose field 14 is "1".
        If bClick Then Exit Sub
        hshAppSettings("Settings_CategoryIndex") = cboCategory.SelectedIndex
        GetAccountsInfo()
        ShowNumAccounts()
    End Sub

    Private Sub chkShowAllCategories_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowAllCategories.CheckedChanged
        ' Same bClick guard. The flag is stored before GetAccountsInfo runs, because
        ' GetAccountsInfo reads it to decide whether to filter.
        If bClick Then Exit Sub
        hshAppSettings("Settings_ShowAllCategories") = chkShowAllCategories.Checked
        GetAccountsInfo()
        If chkShowAllCategories.Checked Then
            cboCategory.Enabled = False
        Else
            cboCategory.Enabled = True
        End If
        ShowNumAccounts()
    End Sub

    Private Sub Form1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Every paint sets bClick to False, so from the first paint on the category handlers act
        ' on the user's changes.
        bClick = False
    End Sub

    Private Sub lblAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAccounts.Click

    End Sub

    Private Sub lstAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAccounts.SelectedIndexChanged

    End Sub

End Class
