' Finds an exported part of type T whose TComposition metadata satisfies the predicate, composing
' a fresh PartRetrieverForType on every call.
Imports Contracts

<PartRetriever()>
Public Class PartRetriever : Implements IPartRetriever

#Region "Methods"
  Public Function GetItem(Of T, TComposition)(ByVal predicate As Func(Of TComposition, Boolean)) As T Implements IPartRetriever.GetItem
    Dim pr = New PartRetrieverForType(Of T, TComposition)
    If pr Is Nothing Then
      Throw New InvalidOperationException()
    End If

    Return pr.GetItem(predicate)

  End Function
#End Region

End Class
