Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' Access an account, Quick Access, the hotkeys, help contents and System Info: the program
''' handing work to the X display and to the stand-ins in stubs/.
''' </summary>
Public Class HandOffTests
    Private Shared pad As Form
    Private Shared padBox As TextBox

    ''' <summary>
    ''' A click on the account list, as the list raises it once the item is selected.
    ''' </summary>
    Private Shared Sub ClickAccount(ByVal index As Integer)
        [Do](Sub()
                 Form.lstAccounts.SelectedIndex = index
                 GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form.lstAccounts, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
             End Sub)
    End Sub

    ''' <summary>
    ''' Another window of the program's with a focused text box, for the keys it sends.
    ''' </summary>
    Private Shared Sub ShowPad()
        [Do](Sub()
                 pad = New Form With {.Text = "pad"}
                 padBox = New TextBox
                 pad.Controls.Add(padBox)
                 pad.Show()
                 pad.Activate()
                 padBox.Focus()
             End Sub)
        Threading.Thread.Sleep(1000)
    End Sub

    ''' <summary>
    ''' Adds the account, chooses it with a click in Quick Select mode (which hides the window),
    ''' brings the window back from the tray menu and clicks Access Account.
    ''' </summary>
    Private Shared Sub AccessTheOnlyAccount(ByVal name As String, ByVal url As String)
        Install()
        Start()
        AddAccount(name, url)
        Click(Form.radQuickSelect)
        ClickAccount(0)
        Click(Form.MenuItem26)
        Messages.Clear()
        Click(Form.btnAccessAccount)
    End Sub

    <Fact> Public Sub HotkeyTypesTheChosenAccountsUserName()
        If InChild() IsNot Nothing Then Exit Sub
        Install()
        Start()
        AddAccount("Mail", "www.mail.example", "jane.doe")
        Click(Form.radQuickSelect)
        ClickAccount(0)
        ShowPad()
        Process.Start("xdotool", "key F5").WaitForExit()
        Threading.Thread.Sleep(1500)
        Dim typed As String = Nothing
        [Do](Sub() typed = padBox.Text)
        Assert.Equal("jane.doe", typed)
    End Sub

    <Fact> Public Sub AccessAccountHandsItsAddressToTheBrowser()
        Dim output As String = InChild()
        If output IsNot Nothing Then
            Assert.Contains("IEXPLORE.EXE www.bank.example" & vbLf, output)
            Exit Sub
        End If
        AccessTheOnlyAccount("Bank", "www.bank.example")
    End Sub

    <Fact> Public Sub AccountWithoutAddressIsRefused()
        If InChild() IsNot Nothing Then Exit Sub
        AccessTheOnlyAccount("Notes only", "")
        Assert.Equal({"ERROR LAUNCHING WEB BROWSER: Account without URL or no account selected!"}, Messages)
    End Sub

    <Fact> Public Sub QuickAccessOpensTheAddressAndPlaysTheKeyScript()
        Dim output As String = InChild()
        If output IsNot Nothing Then
            Assert.Contains("IEXPLORE.EXE www.shop.example" & vbLf, output)
            Exit Sub
        End If
        Install()
        Start()
        AddAccount("Shop", "www.shop.example", keys:="abc" & vbLf & "tab")
        ShowPad()
        ClickAccount(0)
        Dim typed As String = Nothing
        [Do](Sub() typed = padBox.Text)
        Assert.False(Form.Visible)
        Assert.Equal("abc", typed) ' the second line is the Tab key, not the text "tab"
    End Sub

    <Fact> Public Sub ContentsHandsTheHelpFileToTheViewer()
        Dim output As String = InChild()
        If output IsNot Nothing Then
            Assert.Contains("Passwords + Address Book Manager 3.0 - Help", output)
            Exit Sub
        End If
        Install()
        Start()
        Click(Form.MenuItem7)
    End Sub

    <Fact> Public Sub SystemInfoRunsTheRegisteredProgram()
        Dim output As String = InChild()
        If output IsNot Nothing Then
            Assert.Contains("System Information" & vbLf & "Host:", output)
            Exit Sub
        End If
        Install()
        Start()
        Dim systemInfo As Action(Of Form) = Sub(f)
                                                 DirectCast(f.Controls("Button1"), Button).PerformClick()
                                                 f.Close()
                                             End Sub
        Messages.Clear()
        Answer(systemInfo)
        Click(Form.MenuItem8)
        Assert.Equal({"AboutBox: System Information is unavailable at this time (MSInfo Registry Entries not found)."}, Messages)
        Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Shared Tools\MSINFO").SetValue("PATH", Path.Combine(Stubs, "msinfo32.exe"))
        Answer(systemInfo)
        Click(Form.MenuItem8)
        Assert.Single(Messages)
        Threading.Thread.Sleep(1000)
    End Sub
End Class
