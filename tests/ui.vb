Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's code as a user drives it: each test starts the program afresh on its own
''' thread (new default forms, module fields set up again as at a start) and answers the message
''' boxes and input boxes that it shows.
''' </summary>
Public Module ui
    ''' <summary>The text of every message box shown, in order.</summary>
    Public said As New List(Of String)
    ''' <summary>What the next input boxes are answered with; when empty, they are cancelled.</summary>
    Public answers As New Queue(Of String)
    ''' <summary>Which button the next message boxes press (e.g. "No"); when empty, the first.</summary>
    Public presses As New Queue(Of String)
    ''' <summary>Called with each other dialog the program shows modally, e.g. to close it.</summary>
    Public ondialog As Action(Of Form)
    Private handled As New HashSet(Of Form)

    Friend ReadOnly Property forms As Global.fenviza.My.MyProject.MyForms
        Get
            Return Global.fenviza.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Sets modules' fields up again, as the program does when it first touches them.</summary>
    Private Sub touch(ByVal ParamArray modules() As String)
        For Each m As String In modules
            Dim t = GetType(fenviza.BSTART).Assembly.GetType("fenviza." & m)
            ' Fields without an initializer start empty too (e.g. mbstart.STADMIN after a Teller).
            For Each f In t.GetFields(BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).Where(Function(x) Not x.IsLiteral AndAlso Not x.IsInitOnly)
                f.SetValue(Nothing, If(f.FieldType.IsValueType, Activator.CreateInstance(f.FieldType), Nothing))
            Next
            t.TypeInitializer.Invoke(Nothing, Nothing)
        Next
    End Sub

    ''' <summary>
    ''' Runs body as a freshly started program would run it, on its own thread.
    ''' </summary>
    Public Sub run(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    said.Clear()
                                    touch("fm", "mbstart")
                                    Dim answerer As New Windows.Forms.Timer With {.Interval = 50}
                                    AddHandler answerer.Tick, AddressOf answer
                                    answerer.Start()
                                    body()
                                    answerer.Stop()
                                Catch ex As Exception
                                    failure = ex
                                Finally
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                        f.Dispose()
                                    Next
                                    answers.Clear() : presses.Clear() : ondialog = Nothing : handled.Clear()
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Starts the program (BSTART), saves the server with "update" as a user types it, and
    ''' connects with "Next"; the connection is made from BSTART's boxes, as at the first touch.
    ''' </summary>
    Public Sub connect(Optional ByVal password As String = Nothing)
        With forms.BSTART
            .Show()
            .Browse.PerformClick()
            .servername.Text = db.name : .Tipaddress.Text = "127.0.0.1" : .Tuserid.Text = db.name : .Tpwd.Text = If(password, db.name)
            .Button3.PerformClick()
            touch("mysqlm", "mysqldb")
            .Button1.PerformClick()
        End With
        pump()
    End Sub

    ''' <summary>Lets the program handle what is waiting, as its message loop would.</summary>
    Public Sub pump()
        For i = 1 To 5
            Application.DoEvents()
            Thread.Sleep(10)
        Next
    End Sub

    Private Declare Function XOpenDisplay Lib "libX11" (ByVal name As IntPtr) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11" (ByVal display As IntPtr) As IntPtr
    Private Declare Function XTranslateCoordinates Lib "libX11" (ByVal display As IntPtr, ByVal src As IntPtr, ByVal dest As IntPtr, ByVal x As Integer, ByVal y As Integer, ByRef destx As Integer, ByRef desty As Integer, ByRef child As IntPtr) As Integer
    Private Declare Function XCloseDisplay Lib "libX11" (ByVal display As IntPtr) As Integer
    Private Declare Function XFlush Lib "libX11" (ByVal display As IntPtr) As Integer
    Private Declare Function XKeysymToKeycode Lib "libX11" (ByVal display As IntPtr, ByVal keysym As IntPtr) As Byte
    Private Declare Function XTestFakeKeyEvent Lib "libXtst.so.6" (ByVal display As IntPtr, ByVal keycode As Integer, ByVal down As Boolean, ByVal delay As IntPtr) As Integer
    Private Declare Function XTestFakeButtonEvent Lib "libXtst.so.6" (ByVal display As IntPtr, ByVal button As Integer, ByVal down As Boolean, ByVal delay As IntPtr) As Integer
    Private Declare Function XTestFakeMotionEvent Lib "libXtst.so.6" (ByVal display As IntPtr, ByVal screen As Integer, ByVal x As Integer, ByVal y As Integer, ByVal delay As IntPtr) As Integer
    Private Const XK_Shift_L = &HFFE1, XK_Delete = &HFFFF

    ''' <summary>Presses (down) or releases an X key, then lets the program read it.</summary>
    Private Sub xkey(ByVal d As IntPtr, ByVal keysym As Integer, ByVal down As Boolean)
        XTestFakeKeyEvent(d, XKeysymToKeycode(d, New IntPtr(keysym)), down, IntPtr.Zero)
        XFlush(d) : pump()
    End Sub

    ''' <summary>Clicks at p in c through the X server, as the user's mouse does, Shift held if asked.</summary>
    Public Sub click(ByVal c As Control, ByVal p As Point, Optional ByVal shift As Boolean = False)
        Dim d = XOpenDisplay(IntPtr.Zero), s = c.PointToScreen(p)
        XTestFakeMotionEvent(d, -1, s.X, s.Y, IntPtr.Zero)
        If shift Then xkey(d, XK_Shift_L, True)
        XTestFakeButtonEvent(d, 1, True, IntPtr.Zero) : XTestFakeButtonEvent(d, 1, False, IntPtr.Zero)
        XFlush(d) : pump()
        If shift Then xkey(d, XK_Shift_L, False)
        XCloseDisplay(d)
    End Sub

    ''' <summary>Presses Delete through the X server in the control that has the focus.</summary>
    Public Sub delete()
        Dim d = XOpenDisplay(IntPtr.Zero)
        xkey(d, XK_Delete, True) : xkey(d, XK_Delete, False)
        XCloseDisplay(d)
    End Sub

    ''' <summary>The control that the X server gives a click at the centre of c: the top window there.</summary>
    Public Function under(ByVal c As Control) As Control
        pump()
        Dim p = c.PointToScreen(New Point(c.Width \ 2, c.Height \ 2))
        Dim d = XOpenDisplay(IntPtr.Zero)
        Dim root = XDefaultRootWindow(d), w = root, child As IntPtr, x, y As Integer
        Do
            XTranslateCoordinates(d, root, w, p.X, p.Y, x, y, child)
            If child = IntPtr.Zero Then Exit Do
            w = child
        Loop
        XCloseDisplay(d)
        Return Control.FromHandle(w)
    End Function

    Private Sub answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.GetType().Name = "MessageBoxForm" Then
                Dim text = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
                Dim buttons As Button() = f.GetType().GetField("buttons", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
                said.Add(text)
                Dim want = If(presses.Count > 0, presses.Dequeue(), Nothing)
                Dim b = buttons.FirstOrDefault(Function(x) x IsNot Nothing AndAlso (want Is Nothing OrElse x.Text.Replace("&", "") = want))
                b.PerformClick()
            ElseIf f.GetType() Is GetType(Form) AndAlso f.Modal AndAlso f.Controls.OfType(Of TextBox).Any() Then
                Dim ok = f.Controls.OfType(Of Button).First(Function(x) x.Text = "OK")
                Dim cancel = f.Controls.OfType(Of Button).First(Function(x) x.Text = "Cancel")
                If answers.Count > 0 Then
                    f.Controls.OfType(Of TextBox).First().Text = answers.Dequeue()
                    ok.PerformClick()
                Else
                    cancel.PerformClick()
                End If
            ElseIf f.Modal AndAlso ondialog IsNot Nothing AndAlso Not handled.Contains(f) Then
                handled.Add(f)
                f.BeginInvoke(ondialog, f)
            End If
        Next
    End Sub
End Module
