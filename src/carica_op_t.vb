' Creates forty labels, adds each one to MainForm's control collection and stores it in the shared
' op_t array at indexes 1 through 40, leaving index 0 untouched. Every label is then hidden, so
' other code can position, fill and show them later through op_t. The array must exist and allow
' index 40 before the call. If it is Nothing or too short, the first assignment that falls outside
' it raises an exception and the remaining labels are not created.
Imports System.Windows.Forms
Module carica_op_t
    ''' <summary>
    ''' Each call builds a fresh set of labels. Calling it again adds forty more labels to the form
    ''' and overwrites the op_t entries, while the earlier labels stay in MainForm.Controls. No
    ''' location, size or text is set here, so each label keeps the Label defaults until other code
    ''' changes them.
    ''' </summary>
    Public Sub carica_40_label_op()
        op_t(1) = New Label
        MainForm.Controls.Add(op_t(1))
        op_t(2) = New Label
        MainForm.Controls.Add(op_t(2))
        op_t(3) = New Label
        MainForm.Controls.Add(op_t(3))
        op_t(4) = New Label
        MainForm.Controls.Add(op_t(4))
        op_t(5) = New Label
        MainForm.Controls.Add(op_t(5))
        op_t(6) = New Label
        MainForm.Controls.Add(op_t(6))
        op_t(7) = New Label
        MainForm.Controls.Add(op_t(7))
        op_t(8) = New Label
        MainForm.Controls.Add(op_t(8))
        op_t(9) = New Label
        MainForm.Controls.Add(op_t(9))
        op_t(10) = New Label
        MainForm.Controls.Add(op_t(10))
        op_t(11) = New Label
        MainForm.Controls.Add(op_t(11))
        op_t(12) = New Label
        MainForm.Controls.Add(op_t(12))
        op_t(13) = New Label
        MainForm.Controls.Add(op_t(13))
        op_t(14) = New Label
        MainForm.Controls.Add(op_t(14))
        op_t(15) = New Label
        MainForm.Controls.Add(op_t(15))
        op_t(16) = New Label
        MainForm.Controls.Add(op_t(16))
        op_t(17) = New Label
        MainForm.Controls.Add(op_t(17))
        op_t(18) = New Label
        MainForm.Controls.Add(op_t(18))
        op_t(19) = New Label
        MainForm.Controls.Add(op_t(19))
        op_t(20) = New Label
        MainForm.Controls.Add(op_t(20))
        op_t(21) = New Label
        MainForm.Controls.Add(op_t(21))
        op_t(22) = New Label
        MainForm.Controls.Add(op_t(22))
        op_t(23) = New Label
        MainForm.Controls.Add(op_t(23))
        op_t(24) = New Label
        MainForm.Controls.Add(op_t(24))
        op_t(25) = New Label
        MainForm.Controls.Add(op_t(25))
        op_t(26) = New Label
        MainForm.Controls.Add(op_t(26))
        op_t(27) = New Label
        MainForm.Controls.Add(op_t(27))
        op_t(28) = New Label
        MainForm.Controls.Add(op_t(28))
        op_t(29) = New Label
        MainForm.Controls.Add(op_t(29))
        op_t(30) = New Label
        MainForm.Controls.Add(op_t(30))
        op_t(31) = New Label
        MainForm.Controls.Add(op_t(31))
        op_t(32) = New Label
        MainForm.Controls.Add(op_t(32))
        op_t(33) = New Label
        MainForm.Controls.Add(op_t(33))
        op_t(34) = New Label
        MainForm.Controls.Add(op_t(34))
        op_t(35) = New Label
        MainForm.Controls.Add(op_t(35))
        op_t(36) = New Label
        MainForm.Controls.Add(op_t(36))
        op_t(37) = New Label
        MainForm.Controls.Add(op_t(37))
        op_t(38) = New Label
        MainForm.Controls.Add(op_t(38))
        op_t(39) = New Label
        MainForm.Controls.Add(op_t(39))
        op_t(40) = New Label
        MainForm.Controls.Add(op_t(40))

        ' The loop reuses the shared counter a, declared outside this module, so any earlier value
        ' it held is lost. It runs for a = 1 to 40 and leaves a at 41. New labels are visible by
        ' default, which is why they are hidden here after all of them have been added.
        a = 1
        While a <= 40
            op_t(a).visible = False
            a += 1
        End While

    End Sub
End Module
