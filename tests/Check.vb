' The tests' assertions.
Module Check
    ''' <summary>
    ''' Object.Equals compares type as well as value, so Integer 7 never equals String "7"; a
    ''' mismatch throws, naming both.
    ''' </summary>
    Public Sub Equal(ByVal wanted As Object, ByVal actual As Object, ByVal what As String)
        If Not Object.Equals(wanted, actual) Then Throw New Exception(what & ": wanted <" & CStr(wanted) & "> but was <" & CStr(actual) & ">")
    End Sub

    Public Sub IsTrue(ByVal condition As Boolean, ByVal what As String)
        If Not condition Then Throw New Exception(what)
    End Sub
End Module
