' Stand-in for the outside OzKMHook library (a Windows low-level keyboard and mouse hook), working
' on X11: through an X connection of its own, Print Screen is grabbed on the root window and the
' pointer is polled. A WinForms timer reads both, so the events come on the UI thread. Only the
' members that FormSS uses are here.
Imports System.Runtime.InteropServices

Namespace OzKMHook

    Public Class MyHookEventArgs
        Inherits EventArgs
        Public ReadOnly vkCode As Integer
        Public ReadOnly Point As Point

        Public Sub New(ByVal vk As Integer, ByVal pt As Point)
            vkCode = vk
            Point = pt
        End Sub
    End Class

    Public Class MyKeyMouseHook
        Implements IDisposable

        Public Event KeyUp(ByVal sender As Object, ByVal e As MyHookEventArgs)
        Public Event MouseMove(ByVal sender As Object, ByVal e As MyHookEventArgs)

        ' Kept for the callers. Process, button and wheel events are not watched here.
        Public Property CheckProcess As Boolean
        Public Property ButtonEvent As Boolean
        Public Property WheelEvent As Boolean
        Public Property CheckMouse As Boolean
        Public Property MoveEvent As Boolean

        Private Const XK_Print As Integer = &HFF61
        Private Const AnyModifier As UInteger = 1UI << 15
        Private Const GrabModeAsync As Integer = 1
        Private Const KeyPress As Integer = 2
        Private Const KeyRelease As Integer = 3
        Private Const VK_SNAPSHOT As Integer = 44     ' Windows virtual-key code of Print Screen

        Private _Dpy As IntPtr
        Private _Root As IntPtr
        Private _PrtKc As Integer
        Private _ChkKey As Boolean
        Private _PrsState As Integer                  ' modifier state when Print went down
        Private _Ev(191) As Byte                      ' one XEvent
        Private _LastPt As New Point(Integer.MinValue, Integer.MinValue)
        Private WithEvents _Tmr As New System.Windows.Forms.Timer

        Public Sub New()
            Try
                _Dpy = XOpenDisplay(Nothing)
            Catch ex As Exception                     ' no libX11: the hook does nothing
                _Dpy = IntPtr.Zero
            End Try
            If _Dpy = IntPtr.Zero Then Exit Sub
            _Root = XDefaultRootWindow(_Dpy)
            _PrtKc = XKeysymToKeycode(_Dpy, New IntPtr(XK_Print))
            ' A held key then sends one release, as on Windows, not one per auto-repeat.
            XkbSetDetectableAutoRepeat(_Dpy, True, IntPtr.Zero)
            _Tmr.Interval = 50
            _Tmr.Start()
        End Sub

        '---Print Screen is grabbed on the whole display only while CheckKey is True
        Public Property CheckKey As Boolean
            Get
                Return _ChkKey
            End Get
            Set(ByVal value As Boolean)
                _ChkKey = value
                If _Dpy = IntPtr.Zero OrElse _PrtKc = 0 Then Exit Property
                If value Then
                    XGrabKey(_Dpy, _PrtKc, AnyModifier, _Root, True, GrabModeAsync, GrabModeAsync)
                Else
                    XUngrabKey(_Dpy, _PrtKc, AnyModifier, _Root)
                End If
                XFlush(_Dpy)
            End Set
        End Property

        Private Sub _Tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _Tmr.Tick
            Do While _Dpy <> IntPtr.Zero AndAlso XPending(_Dpy) > 0   ' a KeyUp handler may dispose
                XNextEvent(_Dpy, _Ev)
                ' XKeyEvent on 64-bit: x_root 72, y_root 76, state 80, keycode 84
                If Not _ChkKey OrElse BitConverter.ToInt32(_Ev, 84) <> _PrtKc Then Continue Do
                If BitConverter.ToInt32(_Ev, 0) = KeyPress Then _PrsState = BitConverter.ToInt32(_Ev, 80)
                If BitConverter.ToInt32(_Ev, 0) = KeyRelease Then
                    _RaiseKeyUp(_PrsState Or BitConverter.ToInt32(_Ev, 80), New Point(BitConverter.ToInt32(_Ev, 72), BitConverter.ToInt32(_Ev, 76)))
                    _PrsState = 0
                End If
            Loop
            If CheckMouse AndAlso MoveEvent AndAlso _Dpy <> IntPtr.Zero Then
                Dim r, c As IntPtr
                Dim x, y, wx, wy As Integer
                Dim m As UInteger
                If XQueryPointer(_Dpy, _Root, r, c, x, y, wx, wy, m) AndAlso (x <> _LastPt.X OrElse y <> _LastPt.Y) Then
                    _LastPt = New Point(x, y)
                    RaiseEvent MouseMove(Me, New MyHookEventArgs(0, _LastPt))
                End If
            End If
        End Sub

        '---Mono's X11 driver answers Control.ModifierKeys from the keys its own windows saw, so it
        '   misses a Ctrl held over another window. While KeyUp runs, Mono's key state holds the
        '   X modifier state of the Print press and release (xdotool lets Ctrl go before Print),
        '   and Mono's own state is put back afterwards.
        Private Sub _RaiseKeyUp(ByVal state As Integer, ByVal pt As Point)
            Dim ks As Byte(), old As Byte() = Nothing
            Dim mask As Integer() = {1, 4, 8}         ' Shift, Control, Mod1 for VK_SHIFT, VK_CONTROL, VK_MENU
            Try
                Dim bf = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance
                Dim drv = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetField("driver", bf).GetValue(Nothing)
                Dim kbd = drv.GetType().GetField("Keyboard", bf).GetValue(drv)
                ks = TryCast(kbd.GetType().GetField("key_state_table", bf).GetValue(kbd), Byte())
                old = CType(ks.Clone(), Byte())
                For i As Integer = 0 To 2
                    ks(&H10 + i) = CByte(If((state And mask(i)) <> 0, ks(&H10 + i) Or &H80, ks(&H10 + i) And &H7F))
                Next
            Catch ex As Exception                     ' not Mono's X11 driver: nothing to update
                ks = Nothing
            End Try
            Try
                RaiseEvent KeyUp(Me, New MyHookEventArgs(VK_SNAPSHOT, pt))
            Finally
                If ks IsNot Nothing Then Array.Copy(old, &H10, ks, &H10, 3)
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _Tmr.Stop()
            _Tmr.Dispose()
            If _Dpy = IntPtr.Zero Then Exit Sub
            CheckKey = False
            XCloseDisplay(_Dpy)
            _Dpy = IntPtr.Zero
        End Sub

        '======================================== Xlib ========================================
        <DllImport("libX11")> Private Shared Function XOpenDisplay(ByVal name As String) As IntPtr
        End Function
        <DllImport("libX11")> Private Shared Function XCloseDisplay(ByVal dpy As IntPtr) As Integer
        End Function
        <DllImport("libX11")> Private Shared Function XDefaultRootWindow(ByVal dpy As IntPtr) As IntPtr
        End Function
        <DllImport("libX11")> Private Shared Function XKeysymToKeycode(ByVal dpy As IntPtr, ByVal keysym As IntPtr) As Byte
        End Function
        <DllImport("libX11")> Private Shared Function XkbSetDetectableAutoRepeat(ByVal dpy As IntPtr, ByVal detectable As Boolean, ByVal supported As IntPtr) As Boolean
        End Function
        <DllImport("libX11")> Private Shared Function XGrabKey(ByVal dpy As IntPtr, ByVal keycode As Integer, ByVal modifiers As UInteger, ByVal win As IntPtr, ByVal ownerEvents As Boolean, ByVal pointerMode As Integer, ByVal keyboardMode As Integer) As Integer
        End Function
        <DllImport("libX11")> Private Shared Function XUngrabKey(ByVal dpy As IntPtr, ByVal keycode As Integer, ByVal modifiers As UInteger, ByVal win As IntPtr) As Integer
        End Function
        <DllImport("libX11")> Private Shared Function XFlush(ByVal dpy As IntPtr) As Integer
        End Function
        <DllImport("libX11")> Private Shared Function XPending(ByVal dpy As IntPtr) As Integer
        End Function
        <DllImport("libX11")> Private Shared Function XNextEvent(ByVal dpy As IntPtr, <[In], Out> ByVal ev As Byte()) As Integer
        End Function
        <DllImport("libX11")> Private Shared Function XQueryPointer(ByVal dpy As IntPtr, ByVal win As IntPtr, ByRef root As IntPtr, ByRef child As IntPtr,
                                                                   ByRef rootX As Integer, ByRef rootY As Integer, ByRef winX As Integer, ByRef winY As Integer, ByRef mask As UInteger) As Boolean
        End Function
    End Class

End Namespace
