''' <summary>
''' Holds the forty hidden key-capture boxes of the t4 set and their KeyPress handlers. The box in
''' slot n of t4_t always reports position n.
''' </summary>
Module carica_t4_t

    ''' <summary>
    ''' Call this once per form setup. A second call adds forty more boxes to MainForm.Controls and
    ''' replaces the references in t4_t. The earlier boxes stay on the form with their handlers
    ''' still attached.
    ''' </summary>
    Public Sub carica_textbox4()

        ' Each box is added to the form before it is stored in t4_t, so every slot from 1 to 40
        ' refers to a control the form holds. t4_t must accept index 40, and slot 0 is never
        ' filled here.
        Dim puls1_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        ' Adding the box to MainForm.Controls makes the form its parent, so the box is disposed
        ' with the form and can later be shown and focused there. A box left out of Controls would
        ' never receive a KeyPress.
        MainForm.Controls.Add(puls1_kp)
        ' The local puls1_kp is still used after this line, because the AddHandler calls below
        ' attach through the locals and not through t4_t. If t4_t(1) were replaced in between, box
        ' 1 would still get handler 1.
        t4_t(1) = puls1_kp
        Dim puls2_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        ' No size, location or text is set, so every box keeps the TextBox defaults and all forty
        ' sit at the same point of the form, one over another.
        MainForm.Controls.Add(puls2_kp)
        ' Slot and box number rise together by one. A skipped slot would keep whatever it held
        ' before, and the hiding loop below would act on that instead of on a new box.
        t4_t(2) = puls2_kp
        Dim puls3_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls3_kp)
        t4_t(3) = puls3_kp
        Dim puls4_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls4_kp)
        t4_t(4) = puls4_kp
        Dim puls5_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls5_kp)
        t4_t(5) = puls5_kp
        Dim puls6_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls6_kp)
        t4_t(6) = puls6_kp
        Dim puls7_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls7_kp)
        t4_t(7) = puls7_kp
        Dim puls8_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls8_kp)
        t4_t(8) = puls8_kp
        Dim puls9_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls9_kp)
        t4_t(9) = puls9_kp
        Dim puls10_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls10_kp)
        ' From slot 10 on only the digits change. A wrong slot number here would put two boxes on
        ' one slot, with the later one winning, and leave another slot untouched.
        t4_t(10) = puls10_kp
        Dim puls11_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls11_kp)
        t4_t(11) = puls11_kp
        Dim puls12_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls12_kp)
        t4_t(12) = puls12_kp
        Dim puls13_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls13_kp)
        t4_t(13) = puls13_kp
        Dim puls14_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls14_kp)
        t4_t(14) = puls14_kp
        Dim puls15_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls15_kp)
        t4_t(15) = puls15_kp
        Dim puls16_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls16_kp)
        t4_t(16) = puls16_kp
        Dim puls17_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls17_kp)
        t4_t(17) = puls17_kp
        Dim puls18_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls18_kp)
        t4_t(18) = puls18_kp
        Dim puls19_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls19_kp)
        t4_t(19) = puls19_kp
        Dim puls20_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        ' ControlCollection.Add appends, so the boxes enter MainForm.Controls in the order 1 to
        ' 40, after any controls the form already holds.
        MainForm.Controls.Add(puls20_kp)
        t4_t(20) = puls20_kp
        Dim puls21_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls21_kp)
        t4_t(21) = puls21_kp
        Dim puls22_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls22_kp)
        t4_t(22) = puls22_kp
        Dim puls23_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls23_kp)
        t4_t(23) = puls23_kp
        Dim puls24_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls24_kp)
        t4_t(24) = puls24_kp
        Dim puls25_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls25_kp)
        t4_t(25) = puls25_kp
        Dim puls26_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls26_kp)
        t4_t(26) = puls26_kp
        Dim puls27_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls27_kp)
        t4_t(27) = puls27_kp
        Dim puls28_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls28_kp)
        t4_t(28) = puls28_kp
        Dim puls29_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls29_kp)
        t4_t(29) = puls29_kp
        Dim puls30_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls30_kp)
        t4_t(30) = puls30_kp
        Dim puls31_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls31_kp)
        t4_t(31) = puls31_kp
        Dim puls32_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls32_kp)
        t4_t(32) = puls32_kp
        Dim puls33_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls33_kp)
        t4_t(33) = puls33_kp
        Dim puls34_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls34_kp)
        t4_t(34) = puls34_kp
        Dim puls35_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls35_kp)
        t4_t(35) = puls35_kp
        Dim puls36_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls36_kp)
        t4_t(36) = puls36_kp
        Dim puls37_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls37_kp)
        t4_t(37) = puls37_kp
        Dim puls38_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls38_kp)
        t4_t(38) = puls38_kp
        Dim puls39_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        MainForm.Controls.Add(puls39_kp)
        t4_t(39) = puls39_kp
        Dim puls40_kp As Windows.Forms.TextBox = New Windows.Forms.TextBox
        ' The fortieth box joins the form before the assignment on the next line, so it is on the
        ' form even if that assignment fails.
        MainForm.Controls.Add(puls40_kp)
        ' If t4_t stops at index 39, this is the first assignment to throw
        ' IndexOutOfRangeException. By then all forty boxes are already on the form, and the Sub
        ' ends before any box is hidden or gets a handler.
        t4_t(40) = puls40_kp

        ' The boxes are hidden before any handler is attached. A hidden control cannot take focus,
        ' so none of them receives keys until it is made visible and focused.
        For a = 1 To 40
            ' The loop reads back through t4_t rather than the locals, so it hides what each slot
            ' holds now, which is the box just stored there. The lower-case visible still binds to
            ' Visible because Visual Basic names are not case-sensitive.
            t4_t(a).visible = False
        Next

        ' Each box gets the handler with its own number. The number written inside the handler is
        ' what gets stored, not the sender. Pairing box n with handler m would record position m
        ' for keys typed in box n.
        AddHandler puls1_kp.KeyPress, AddressOf puls1_t4_KeyPress
        ' AddressOf builds a delegate to a module Sub that keeps no per-box state. When a key
        ' arrives, the literal number inside each handler is the only thing that tells the forty
        ' boxes apart.
        AddHandler puls2_kp.KeyPress, AddressOf puls2_t4_KeyPress
        AddHandler puls3_kp.KeyPress, AddressOf puls3_t4_KeyPress
        AddHandler puls4_kp.KeyPress, AddressOf puls4_t4_KeyPress
        AddHandler puls5_kp.KeyPress, AddressOf puls5_t4_KeyPress
        AddHandler puls6_kp.KeyPress, AddressOf puls6_t4_KeyPress
        AddHandler puls7_kp.KeyPress, AddressOf puls7_t4_KeyPress
        AddHandler puls8_kp.KeyPress, AddressOf puls8_t4_KeyPress
        AddHandler puls9_kp.KeyPress, AddressOf puls9_t4_KeyPress
        AddHandler puls10_kp.KeyPress, AddressOf puls10_t4_KeyPress
        AddHandler puls11_kp.KeyPress, AddressOf puls11_t4_KeyPress
        AddHandler puls12_kp.KeyPress, AddressOf puls12_t4_KeyPress
        AddHandler puls13_kp.KeyPress, AddressOf puls13_t4_KeyPress
        AddHandler puls14_kp.KeyPress, AddressOf puls14_t4_KeyPress
        AddHandler puls15_kp.KeyPress, AddressOf puls15_t4_KeyPress
        AddHandler puls16_kp.KeyPress, AddressOf puls16_t4_KeyPress
        AddHandler puls17_kp.KeyPress, AddressOf puls17_t4_KeyPress
        AddHandler puls18_kp.KeyPress, AddressOf puls18_t4_KeyPress
        AddHandler puls19_kp.KeyPress, AddressOf puls19_t4_KeyPress
        AddHandler puls20_kp.KeyPress, AddressOf puls20_t4_KeyPress
        ' The pairing stays one to one. Checking that the number in the local and the number in
        ' the handler name agree on every line is enough to confirm it.
        AddHandler puls21_kp.KeyPress, AddressOf puls21_t4_KeyPress
        AddHandler puls22_kp.KeyPress, AddressOf puls22_t4_KeyPress
        AddHandler puls23_kp.KeyPress, AddressOf puls23_t4_KeyPress
        AddHandler puls24_kp.KeyPress, AddressOf puls24_t4_KeyPress
        AddHandler puls25_kp.KeyPress, AddressOf puls25_t4_KeyPress
        AddHandler puls26_kp.KeyPress, AddressOf puls26_t4_KeyPress
        AddHandler puls27_kp.KeyPress, AddressOf puls27_t4_KeyPress
        AddHandler puls28_kp.KeyPress, AddressOf puls28_t4_KeyPress
        AddHandler puls29_kp.KeyPress, AddressOf puls29_t4_KeyPress
        AddHandler puls30_kp.KeyPress, AddressOf puls30_t4_KeyPress
        AddHandler puls31_kp.KeyPress, AddressOf puls31_t4_KeyPress
        AddHandler puls32_kp.KeyPress, AddressOf puls32_t4_KeyPress
        AddHandler puls33_kp.KeyPress, AddressOf puls33_t4_KeyPress
        AddHandler puls34_kp.KeyPress, AddressOf puls34_t4_KeyPress
        AddHandler puls35_kp.KeyPress, AddressOf puls35_t4_KeyPress
        AddHandler puls36_kp.KeyPress, AddressOf puls36_t4_KeyPress
        AddHandler puls37_kp.KeyPress, AddressOf puls37_t4_KeyPress
        AddHandler puls38_kp.KeyPress, AddressOf puls38_t4_KeyPress
        AddHandler puls39_kp.KeyPress, AddressOf puls39_t4_KeyPress
        ' The locals go out of scope when the Sub ends, but the boxes and their handlers stay
        ' alive through MainForm.Controls and t4_t.
        AddHandler puls40_kp.KeyPress, AddressOf puls40_t4_KeyPress

    End Sub

    ''' <summary>
    ''' Handler for box 1. The 39 handlers below differ only in the position they pass.
    ''' </summary>
    Private Sub puls1_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' The key code is read here, before KeyChar is overwritten on the next line. Swapping the
        ' two lines would record 0 for every key. AscW gives the UTF-16 code, for example 53 for
        ' "5", 13 for Enter and 8 for Backspace. The arguments are positional, so the empty slots
        ' between them must keep their count for "t4", the position, "keypress" and the code to
        ' land in the same parameters.
        memorizza(True, , "t4", 1, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        ' Replacing the character with Chr(0) keeps the typed key out of the box, so the box text
        ' does not change with each press.
        e.KeyChar = Chr(0)
        ' This runs last, after the key is stored and blanked, so the stored record is already in
        ' place when it runs.
        ritorno()
    End Sub

    ''' <summary>
    ''' Box 2's handler has the same body as box 1's, with 2 as the position, so its three steps
    ''' keep the order explained there.
    ''' </summary>
    Private Sub puls2_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' Worked trace: typing "a" in box 2 calls memorizza with True first, "t4" third, 2 fourth,
        ' "keypress" thirteenth and 97 seventeenth, and every other slot left empty.
        memorizza(True, , "t4", 2, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls3_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' KeyPress is raised for keys that produce a character and for keys such as Enter and
        ' Backspace. Arrows or function keys pressed in box 3 never reach this call and leave no
        ' record.
        memorizza(True, , "t4", 3, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls4_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' Holding a key down raises KeyPress again on each auto-repeat, so box 4 records one call
        ' per repeat, each with position 4 and the same code.
        memorizza(True, , "t4", 4, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ' ritorno is called with no arguments, so this call passes it neither the position nor the
        ' key code.
        ritorno()
    End Sub

    Private Sub puls5_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 5, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls6_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' Shift and Caps Lock are already applied to KeyChar, so "A" in box 6 records 65 and "a"
        ' records 97, both under position 6.
        memorizza(True, , "t4", 6, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls7_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 7, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls8_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' The position is a literal and is not read from sender or t4_t, so storing box 8 in a
        ' different slot would not change the 8 recorded here.
        memorizza(True, , "t4", 8, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls9_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' Enter in box 9 records position 9 and code 13.
        memorizza(True, , "t4", 9, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls10_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' A two-digit position does not change the layout: 10 still fills the fourth argument, and
        ' the code still fills the seventeenth.
        memorizza(True, , "t4", 10, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls11_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 11, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls12_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' Backspace in box 12 reaches this handler too and records position 12 with code 8.
        memorizza(True, , "t4", 12, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls13_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 13, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls14_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 14, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls15_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 15, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls16_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' Digits map straight to their codes, from 48 for "0" up to 57 for "9", so typing "7" in
        ' box 16 stores 16 and 55.
        memorizza(True, , "t4", 16, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls17_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 17, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls18_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 18, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls19_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 19, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls20_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' No check is made on the code before storing, so any character, printable or not, is
        ' passed to memorizza with position 20.
        memorizza(True, , "t4", 20, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls21_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 21, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls22_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' Space raises KeyPress like any printable key, so a space in box 22 records code 32 with
        ' position 22.
        memorizza(True, , "t4", 22, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls23_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 23, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls24_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 24, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls25_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' Punctuation is handled the same way: "." in box 25 stores 25 and 46.
        memorizza(True, , "t4", 25, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls26_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 26, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls27_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 27, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls28_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' Every handler in this module passes an Integer literal from 1 to 40 as the position.
        ' None passes 0 or a value above 40.
        memorizza(True, , "t4", 28, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls29_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 29, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls30_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 30, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls31_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' Blanking KeyChar affects only the current event. The next key in box 31 arrives with its
        ' own character, which is read before it is blanked in turn.
        memorizza(True, , "t4", 31, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls32_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 32, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls33_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 33, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls34_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' Each handler runs on the form's UI thread until memorizza and ritorno return, so keys
        ' typed quickly into box 34 are handled one at a time, in arrival order.
        memorizza(True, , "t4", 34, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls35_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 35, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls36_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 36, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls37_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' The literal 37 matches the number in the handler name and in the local puls37_kp it is
        ' attached to. All three must change together.
        memorizza(True, , "t4", 37, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls38_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        memorizza(True, , "t4", 38, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub puls39_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' Typing "z" in box 39 records position 39 with code 122.
        memorizza(True, , "t4", 39, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    ''' <summary>
    ''' Position 40 is the highest slot filled in t4_t. Adding a box means extending the array, the
    ''' creation block, the AddHandler list and the handlers together, each with the next number.
    ''' </summary>
    Private Sub puls40_t4_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs)
        ' Typing "5" in box 40 stores position 40 with code 53. This is the highest position any
        ' handler here passes.
        memorizza(True, , "t4", 40, , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ' ritorno runs after every key in every box, including Enter and Backspace, because no
        ' handler branches on the code.
        ritorno()
    End Sub

End Module
