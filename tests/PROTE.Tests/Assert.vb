''' <summary>The checks the tests make; a failed one throws with what was expected and found.</summary>
Module Assert
    Sub Equal(ByVal expected As Object, ByVal actual As Object)
        If Not Object.Equals(expected, actual) Then Throw New Exception("Expected <" & CStr(expected) & "> but found <" & CStr(actual) & ">")
    End Sub

    Sub IsTrue(ByVal condition As Boolean, Optional ByVal what As String = "condition")
        If Not condition Then Throw New Exception("Not true: " & what)
    End Sub
End Module
