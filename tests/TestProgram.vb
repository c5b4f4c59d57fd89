Imports System.Reflection

''' <summary>
''' Drives the program as a child would: MainForm shown as the program shows it, the loaded
''' controls' own mouse, key and timer events raised.
''' </summary>
<SetUpFixture>
Public Class TestProgram
    <OneTimeSetUp>
    Public Sub StartProgram()
        ' spieg.rtf and voti.txt are read from the program's folder.
        Environment.CurrentDirectory = IO.Path.GetDirectoryName(GetType(TestProgram).Assembly.Location)
        If IO.File.Exists("voti.txt") Then IO.File.Delete("voti.txt")
        MainForm.Show()
        ' The window manager maximises the window a moment later.
        Dim waited = Stopwatch.StartNew()
        While MainForm.Bounds <> Screen.PrimaryScreen.WorkingArea And waited.ElapsedMilliseconds < 5000
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>
    ''' Back to the main menu, as Return does from a side screen.
    ''' </summary>
    Public Shared Sub ToMenu()
        n_intervento = -1
        scarica_tutto()
        comincia()
    End Sub

    ''' <summary>
    ''' Opens lesson n's frame: lessons 1 to 10 from the menu and the lesson screen, the others
    ''' behind the code check, as the menu does once a code is registered.
    ''' </summary>
    Public Shared Sub OpenLesson(n As Integer)
        ToMenu()
        If n <= 10 Then
            Click(ct(n))
            Click(ct(1))
        Else
            n_intervento = n
            scarica_tutto()
            comincia()
        End If
    End Sub

    Private Shared Sub Raise(c As Object, method As String, args As EventArgs)
        c.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {args})
    End Sub

    Public Shared Sub MouseDown(c As Control, Optional button As MouseButtons = MouseButtons.Left, Optional x As Integer = 5, Optional y As Integer = 5)
        Raise(c, "OnMouseDown", New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    Public Shared Sub MouseUp(c As Control, Optional button As MouseButtons = MouseButtons.Left, Optional x As Integer = 5, Optional y As Integer = 5)
        Raise(c, "OnMouseUp", New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    ''' <summary>
    ''' A click with the left button: pressed, clicked and let go.
    ''' </summary>
    Public Shared Sub Click(c As Control)
        MouseDown(c)
        Raise(c, "OnClick", EventArgs.Empty)
        MouseUp(c)
    End Sub

    Public Shared Sub Type(c As Control, text As String)
        For Each ch In text
            Raise(c, "OnKeyPress", New KeyPressEventArgs(ch))
        Next
    End Sub

    Public Shared Sub KeyDown(c As Control, key As Keys)
        Raise(c, "OnKeyDown", New KeyEventArgs(key))
    End Sub

    Public Shared Sub Tick(t As Timer)
        Raise(t, "OnTick", EventArgs.Empty)
    End Sub
End Class
