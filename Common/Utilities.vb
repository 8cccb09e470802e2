''' <summary>
''' Helpers that tell whether a type is a collection, treating String as not one though it
''' implements IEnumerable, and compare strings without case under the invariant culture.
''' </summary>
Public Module Utilities

#Region "Methods"
  Public Function IsEnumerableNotString(ByVal type As Type) As Boolean
    If type Is GetType(String) Then
      Return False
    End If
    Return GetType(System.Collections.IEnumerable).IsAssignableFrom(type)
  End Function

  Public Function EqualsIgnoreCase(ByVal text1 As String, ByVal text2 As String) As Boolean
    Return (text1.Equals(text2, StringComparison.InvariantCultureIgnoreCase))
  End Function
#End Region


End Module
