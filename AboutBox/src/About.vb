' Provides an about dialog whose public properties write straight into its labels, picture box,
' caption and icon, trimming text on the way in. One button runs ShowSysInfo. ShowSysInfo uses
' GetHKLMValue to look up the System Information tool's location under two HKLM registry keys in
' turn. It checks that the file exists and launches it, or else shows a message giving the reason.
' The two link labels pass a web address and a mailto address to the shell.
Imports Microsoft.Win32

Public Class About

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Public Property TitleBarText() As String
        Get
            Return Me.Text
        End Get

        Set(ByVal Value As String)
            ' Whitespace is trimmed before storing, so the getter returns the trimmed text;
            ' setting "  My App " makes the caption read "My App". The label properties below
            ' follow the same rule.
            Me.Text = Value.Trim()
        End Set
    End Property

    Public Property ApplicationInfo() As String
        Get
            Return Me.lblApplicationInfo.Text
        End Get

        Set(ByVal Value As String)
            Me.lblApplicationInfo.Text = Value.Trim()
        End Set
    End Property

    Public Property VersionInfo() As String
        Get
            Return Me.lblVersionInfo.Text
        End Get

        Set(ByVal Value As String)
            Me.lblVersionInfo.Text = Value.Trim()
        End Set
    End Property

    Public Property ProductDescription() As String
        Get
            Return Me.lblProductDescription.Text
        End Get

        Set(ByVal Value As String)
            Me.lblProductDescription.Text = Value.Trim()
        End Set
    End Property

    Public Property CopyrightInfo() As String
        Get
            Return Me.lblCopyrightInfo.Text
        End Get

        Set(ByVal Value As String)
            Me.lblCopyrightInfo.Text = Value.Trim()
        End Set
    End Property

    Public Property RegistrationID() As String
        Get
            Return Me.lblSerialNumber.Text
        End Get

        Set(ByVal Value As String)
            Me.lblSerialNumber.Text = Value.Trim()
        End Set
    End Property


    ''' <summary>
    ''' Write-only; assigning Nothing clears the picture box image.
    ''' </summary>
    Public WriteOnly Property ProductLogo() As Image
        Set(ByVal Value As Image)
            Me.PictureBox1.Image = Value
        End Set

    End Property

    Public WriteOnly Property ProductIcon() As Icon

        Set(ByVal Value As Icon)
            Me.Icon = Value

        End Set

    End Property

    Private Structure AssemblyAttributes
        Dim Name As String
        Dim Title As String
        Dim Description As String
        Dim Product As String
        Dim Version As String
        Dim Company As String
        Dim Copyright As String
        Dim Trademark As String
    End Structure



    Public Sub ShowSysInfo()
        Dim PathStr, ErrMsg As String
        Try
            ' The first key's PATH value is used as the full executable path. Only if it yields
            ' nothing is the second key tried; its MSINFO value is treated as a folder and gets
            ' "\MSINFO32.EXE" appended.
            If GetHKLMValue("SOFTWARE\Microsoft\Shared Tools\MSINFO", "PATH", PathStr) Then
                ErrMsg = "Reg path: HKLM\SOFTWARE\Microsoft\Shared Tools\MSINFO\PATH"
            ElseIf GetHKLMValue("SOFTWARE\Microsoft\Shared Tools Location", _
            "MSINFO", PathStr) Then
                PathStr &= "\MSINFO32.EXE"
                ErrMsg = "Reg path: HKLM\SOFTWARE\Microsoft\Shared Tools " & _
                "Location\MSINFO"
            Else
                ErrMsg = "MSInfo Registry Entries not found"
            End If

            ' Launch only when a path was found and the file exists on disk. Shell starts it in a
            ' normal focused window and the sub returns without a message. A path that is set but
            ' absent on disk reports "MSInfo path not found".
            If PathStr IsNot Nothing AndAlso PathStr.Length > 0 Then
                If System.IO.File.Exists(PathStr) Then
                    Shell(PathStr, AppWinStyle.NormalFocus)
                    Exit Sub
                Else
                    ErrMsg = "MSInfo path not found"
                End If
            End If

            MessageBox.Show("System Information is unavailable at this time (" & _
            ErrMsg & ").", "AboutBox", MessageBoxButtons.OK)

        Catch ex As Exception
            ' Any exception during lookup or launch is written to the console and reported with a
            ' generic registry message instead of being propagated.
            Console.WriteLine("ShowSysInfo - Error: " & ex.Message.ToString)
            MessageBox.Show("System Information is unavailable at this time " & _
                "(error reading registry).", "AboutBox", MessageBoxButtons.OK)
        End Try

    End Sub

    ''' <summary>
    ''' Reads a string value from HKEY_LOCAL_MACHINE into KeyVal and returns True only when the
    ''' result is non-empty. Errors are logged to the console and swallowed. If the read fails,
    ''' KeyVal keeps whatever the caller passed in, and the return value reflects that.
    ''' </summary>
    Private Function GetHKLMValue(ByVal KeyName As String, _
    ByVal ValueName As String, ByRef KeyVal As String) As Boolean
        Dim rk, sk As RegistryKey
        rk = Registry.LocalMachine
        Try
            sk = rk.OpenSubKey(KeyName)
            ' The empty-string default makes an absent value come back as "", so the function
            ' returns False.
            KeyVal = CStr(sk.GetValue(ValueName, ""))
            sk.Close()

        Catch ex As Exception
            Console.WriteLine("GetKeyValue - Error: " & ex.Message.ToString)
        End Try

        If KeyVal IsNot Nothing AndAlso KeyVal.Length > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ShowSysInfo()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The link is marked visited before its address is handed to the shell to open.
        Me.LinkLabel1.LinkVisited = True
        System.Diagnostics.Process.Start("www.fabrikamlabs.example")
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' The mailto: scheme is passed to the shell, which opens the default mail handler with the
        ' contact address filled in.
        System.Diagnostics.Process.Start("mailto:info@fabrikamlabs.example")
    End Sub
End Class
