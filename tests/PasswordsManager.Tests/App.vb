Imports System.Reflection
Imports System.Threading

''' <summary>
''' In the child: starts the program as Form1.Main does, on its own STA thread, and answers every
''' dialog it opens. A message box is answered with Reply; its caption and text go to Messages and
''' to the output ("MSG caption: text"). Any other dialog gets the next step given to Answer, and
''' is closed when none is left. A dialog that comes back on top (after a message box) gets the
''' next step again.
''' </summary>
Module App
    Public Form As Form1
    Public ReadOnly Messages As New List(Of String)
    Public Reply As DialogResult = DialogResult.Yes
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

    ''' <summary>
    ''' Returns once the main window is up and painted (or the program ended its start).
    ''' </summary>
    Public Sub Start()
        Form = Nothing
        top = Nothing
        Dim ui As New Thread(Sub()
                                 Dim t As New Windows.Forms.Timer With {.Interval = 50}
                                 AddHandler t.Tick, AddressOf Tick
                                 t.Start()
                                 Form1.Main()
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        Do While Form Is Nothing And ui.IsAlive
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

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList
        If Form Is Nothing AndAlso open.Count = 1 AndAlso TypeOf open(0) Is Form1 Then Form = open(0)
        Dim dlg As Form = open.LastOrDefault(Function(f) f.Modal)
        If dlg Is top Then Exit Sub
        top = dlg
        If dlg Is Nothing Then Exit Sub
        If dlg.GetType.Name = "MessageBoxForm" Then
            Dim m As String = dlg.Text & ": " & dlg.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg)
            Messages.Add(m)
            Console.WriteLine("MSG " & m)
            dlg.DialogResult = Reply
            Exit Sub
        End If
        Dim [step] As Action(Of Form) = Nothing
        SyncLock steps
            If steps.Count > 0 Then [step] = steps.Dequeue()
        End SyncLock
        If [step] Is Nothing Then
            Console.WriteLine("CLOSED " & dlg.Text)
            dlg.Close()
        Else
            dlg.BeginInvoke([step], dlg)
        End If
    End Sub
End Module
