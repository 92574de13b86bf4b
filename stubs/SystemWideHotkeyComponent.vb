' Stand-in for the Windows component that registers a system-wide hotkey, which this machine
' lacks. It grabs HotKey on the X display (libX11's XGrabKey on the root window, whatever the
' modifier state) through a display connection of its own, read on a background thread, and
' raises HotkeyPressed on the thread that created it. Nothing is grabbed while HotKey is unset.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Threading

Public Class SystemWideHotkeyComponent
    Inherits Component

    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal name As IntPtr) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11.so.6" (ByVal display As IntPtr) As IntPtr
    Private Declare Ansi Function XStringToKeysym Lib "libX11.so.6" (ByVal name As String) As IntPtr
    Private Declare Function XKeysymToKeycode Lib "libX11.so.6" (ByVal display As IntPtr, ByVal keysym As IntPtr) As Integer
    Private Declare Function XGrabKey Lib "libX11.so.6" (ByVal display As IntPtr, ByVal keycode As Integer, ByVal modifiers As UInteger, ByVal window As IntPtr, ByVal ownerEvents As Boolean, ByVal pointerMode As Integer, ByVal keyboardMode As Integer) As Integer
    Private Declare Function XFlush Lib "libX11.so.6" (ByVal display As IntPtr) As Integer
    Private Declare Function XNextEvent Lib "libX11.so.6" (ByVal display As IntPtr, ByVal xevent As IntPtr) As Integer
    Private Declare Function XPending Lib "libX11.so.6" (ByVal display As IntPtr) As Integer

    Private Const AnyModifier As UInteger = 1UI << 15
    Private Const GrabModeAsync As Integer = 1
    Private Const KeyPress As Integer = 2

    Private kHotKey As Keys
    Private ReadOnly uiContext As SynchronizationContext = SynchronizationContext.Current

    Public Event HotkeyPressed(ByVal sender As Object, ByVal e As EventArgs)

    Public Property HotKey() As Keys
        Get
            Return kHotKey
        End Get
        Set(ByVal Value As Keys)
            kHotKey = Value
            Dim display As IntPtr = XOpenDisplay(IntPtr.Zero)
            If display = IntPtr.Zero Then Exit Property
            Dim keycode As Integer = XKeysymToKeycode(display, XStringToKeysym((Value And Keys.KeyCode).ToString))
            If keycode = 0 Then Exit Property
            XGrabKey(display, keycode, AnyModifier, XDefaultRootWindow(display), False, GrabModeAsync, GrabModeAsync)
            XFlush(display)
            Dim reader As New Thread(Sub() ReadEvents(display))
            reader.IsBackground = True
            reader.Start()
        End Set
    End Property

    ''' <summary>
    ''' Only this thread uses the connection once the key is grabbed. Each key press is handed to
    ''' the UI thread. It waits in managed code, not inside XNextEvent, so that Mono can stop the
    ''' thread when the program exits.
    ''' </summary>
    Private Sub ReadEvents(ByVal display As IntPtr)
        Dim xevent As IntPtr = Marshal.AllocHGlobal(192) ' XEvent is 24 longs
        Do
            If XPending(display) = 0 Then
                Thread.Sleep(50)
                Continue Do
            End If
            XNextEvent(display, xevent)
            If Marshal.ReadInt32(xevent) = KeyPress Then
                If uiContext Is Nothing Then
                    RaiseEvent HotkeyPressed(Me, EventArgs.Empty)
                Else
                    uiContext.Post(Sub(state) RaiseEvent HotkeyPressed(Me, EventArgs.Empty), Nothing)
                End If
            End If
        Loop
    End Sub

End Class
