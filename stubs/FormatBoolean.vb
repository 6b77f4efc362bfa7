' Stand-in for one member of Microsoft.VisualBasic, Strings.Format, which Mono's library gets wrong
' for Booleans: Format(True, "0") gives "0" there, where .NET gives "-1" (frmPreferences saves its
' check boxes that way and reads them back with CBool). In the global namespace, so the program's
' bare Format calls bind here before the imported Strings.Format; every other case goes to it.

Public Module FormatBoolean

    Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
        ' With a style, .NET formats a Boolean as the number -1 or 0.
        If TypeOf Expression Is Boolean AndAlso Style <> "" Then Expression = CInt(Expression)
        Return Strings.Format(Expression, Style)
    End Function

End Module
