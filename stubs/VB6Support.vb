' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.Support, the VB6 compatibility library,
' which can't be had here. It holds only the members the program calls.

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Enum FormShowConstants
        Modal = 1
    End Enum

    Public Module Support

        ''' <summary>
        ''' Shows the form as a dialog owned by OwnerForm; the program always passes Modal (1).
        ''' </summary>
        Public Sub ShowForm(ByVal Form As Form, ByVal Modal As FormShowConstants, ByVal OwnerForm As Form)
            Form.ShowDialog(OwnerForm)
        End Sub

        Public Function GetItemString(ByVal List As ListBox, ByVal Index As Integer) As String
            Return List.GetItemText(List.Items(Index))
        End Function

        Public Sub SetItemString(ByVal List As ListBox, ByVal Index As Integer, ByVal Item As String)
            List.Items(Index) = Item
        End Sub

        ' A bare Format here would call this function itself, so Strings is named.
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            Return Strings.Format(Expression, Style)
        End Function

    End Module

End Namespace
