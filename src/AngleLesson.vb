Module AngleLesson
    ' Written by issue 12.
    Public Sub prep_int()
        Throw New NotImplementedException("AngleLesson.prep_int")
    End Sub

    Public Sub ritorno_int()
        Throw New NotImplementedException("AngleLesson.ritorno_int")
    End Sub
End Module
