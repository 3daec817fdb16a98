''' <summary>
''' The assertions the tests use; a failed one throws with what was expected and what was found.
''' </summary>
Module Check
    Sub Equal(expected As Object, actual As Object, what As String)
        If Not Object.Equals(expected, actual) Then Throw New Exception(what & ": expected " & CStr(expected) & ", got " & CStr(actual))
    End Sub

    Sub Near(expected As Double, actual As Double, tolerance As Double, what As String)
        If Not Math.Abs(expected - actual) <= tolerance Then Throw New Exception(what & ": expected " & expected & ", got " & actual)
    End Sub

    Sub IsTrue(condition As Boolean, what As String)
        If Not condition Then Throw New Exception(what)
    End Sub
End Module
