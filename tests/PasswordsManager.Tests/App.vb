Imports System.Reflection
Imports System.Threading

''' <summary>
''' In the child: starts the program as Form1.Main does, on its own STA thread, and answers every
''' dialog it opens. A message box is answered Yes (or OK); its caption and text go to Messages and
''' to the output ("MSG caption: text"). Any other dialog gets the next step given to Answer, and
''' is closed when none is left. A dialog that comes back on top (after a message box) gets the
''' next step again.
''' </summary>
Module App
    Public Form As Form1
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Dialogs As New List(Of String) ' title of each other dialog that came on top
    Public OnMessage As Action(Of String) ' runs as a message box shows, before it is answered
    Private ReadOnly steps As New Queue(Of Action(Of Form))
    Private top As Form

    ''' <summary>
    ''' Makes the three empty files an installed copy has, as the vendor's installer does.
    ''' </summary>
    Public Sub Install()
        For Each ext As String In {"sys", "cfg", "dat"}
            File.WriteAllText(Path.Combine(Config, "PasswordsManager." & ext), "")
        Next
    End Sub

    Public Function DataFile() As String
        Return Path.Combine(Config, "PasswordsManager.dat")
    End Function

    ''' <summary>
    ''' The data file's lines, decrypted: the master password, then one line per account.
    ''' </summary>
    Public Function DataLines() As String()
        Return File.ReadAllLines(DataFile).Select(Function(l) Decrypt(l)).ToArray
    End Function

    ''' <summary>
    ''' Returns once the main window is up and painted (or the program ended its start).
    ''' </summary>
    Public Sub Start()
        Dim ui As New Thread(Sub()
                                 Dim t As New Windows.Forms.Timer With {.Interval = 50}
                                 AddHandler t.Tick, Sub() Guarded(AddressOf Tick)
                                 t.Start()
                                 Form1.Main()
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        Do While (Form Is Nothing OrElse Not Form.InvokeRequired) And ui.IsAlive ' made on the UI thread
            Thread.Sleep(50)
        Loop
        [Do](Sub() Form.Refresh())
    End Sub

    Public Sub Answer(ByVal ParamArray answers() As Action(Of Form))
        SyncLock steps
            For Each a In answers
                steps.Enqueue(a)
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Runs a user's action on the UI thread and returns when it and its dialogs are done.
    ''' </summary>
    Public Sub [Do](ByVal action As Action)
        Form.Invoke(action)
    End Sub

    Public Sub Click(ByVal control As Object)
        [Do](Sub() control.PerformClick())
    End Sub

    ''' <summary>
    ''' A step for a dialog of type T.
    ''' </summary>
    Public Function [On](Of T As Form)(ByVal action As Action(Of T)) As Action(Of Form)
        Return Sub(f) action(DirectCast(f, T))
    End Function

    ''' <summary>
    ''' A step that clicks the dialog's button of that name.
    ''' </summary>
    Public Function Press(ByVal button As String) As Action(Of Form)
        Return Sub(f) DirectCast(f.Controls(button), Button).PerformClick()
    End Function

    ''' <summary>
    ''' A step that types pwd into frmEnterPassword and clicks OK.
    ''' </summary>
    Public Function Password(ByVal pwd As String) As Action(Of Form)
        Return [On](Of frmEnterPassword)(Sub(f)
                                             f.txtPassword.Text = pwd
                                             f.btnOK.PerformClick()
                                         End Sub)
    End Function

    ''' <summary>
    ''' File > Set Master Password, giving the current one where one is set.
    ''' </summary>
    Public Sub SetMasterPassword(ByVal pwd As String)
        Answer([On](Of frmMasterPassword)(Sub(f)
                                              f.txtCurrentPassword.Text = sMPWD
                                              f.txtNewPassword.Text = pwd
                                              f.txtConfirmPassword.Text = pwd
                                              f.btnOK.PerformClick()
                                          End Sub))
        Click(Form.MenuItem12)
    End Sub

    ''' <summary>
    ''' File > Options: checks "Required Master Password To Edit", then OK.
    ''' </summary>
    Public Sub RequirePasswordToEdit()
        Answer([On](Of frmOptions)(Sub(f)
                                       f.chkRequiredPWDToEdit.Checked = True
                                       f.btnOK.PerformClick()
                                   End Sub))
        Click(Form.MenuItem10)
    End Sub

    ''' <summary>
    ''' Add Account, filling in the account dialog.
    ''' </summary>
    Public Sub AddAccount(ByVal name As String, Optional ByVal url As String = "", Optional ByVal user As String = "", Optional ByVal keys As String = "", Optional ByVal category As String = "")
        Answer([On](Of frmPasswords)(Sub(f)
                                         f.txtAccountName.Text = name
                                         f.txtURL.Text = url
                                         f.txtUserName.Text = user
                                         f.txtAutoKeys.Text = keys
                                         If category <> "" Then
                                             f.cboCategory.Text = category
                                             If Not f.cboCategory.Items.Contains(category) Then f.btnAdd.PerformClick()
                                             f.cboCategory.SelectedItem = category
                                         End If
                                         f.btnOK.PerformClick()
                                     End Sub))
        Click(Form.btnAddAccount)
    End Sub

    ''' <summary>
    ''' A failure on the UI thread ends the child with its report.
    ''' </summary>
    Private Sub Guarded(ByVal action As Action)
        Try
            action()
        Catch ex As Exception
            Quit("FAILED " & ex.ToString)
        End Try
    End Sub

    Private Sub Tick()
        Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList
        If Form Is Nothing AndAlso open.Count = 1 AndAlso TypeOf open(0) Is Form1 AndAlso open(0).Created Then Form = open(0)
        Dim dlg As Form = open.LastOrDefault(Function(f) f.Modal)
        If dlg Is top Then Exit Sub
        top = dlg
        If dlg Is Nothing Then Exit Sub
        If dlg.GetType.Name = "MessageBoxForm" Then
            Dim m As String = dlg.Text & ": " & dlg.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg)
            Messages.Add(m)
            Console.WriteLine("MSG " & m)
            If OnMessage IsNot Nothing Then OnMessage(m)
            dlg.DialogResult = DialogResult.Yes
            Exit Sub
        End If
        Dim [step] As Action(Of Form) = Nothing
        SyncLock steps
            If steps.Count > 0 Then [step] = steps.Dequeue()
        End SyncLock
        Dialogs.Add(dlg.Text)
        If [step] Is Nothing Then
            Console.WriteLine("CLOSED " & dlg.Text)
            dlg.Close()
        Else
            dlg.BeginInvoke(New Action(Sub() Guarded(Sub() [step](dlg))))
        End If
    End Sub
End Module
