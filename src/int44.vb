Module int44
    ' Written by issue 11.
    Public Sub prep_int()
        Throw New NotImplementedException("int44.prep_int")
    End Sub

    Public Sub ritorno_int()
        Throw New NotImplementedException("int44.ritorno_int")
    End Sub
End Module
