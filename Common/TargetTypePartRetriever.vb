' Narrows the predicate lookup to exports whose metadata TargetType is a given type. Its overloads
' can fall back to a default part, or first resolve the type from its simple name through the
' imported type retriever.
Imports System.ComponentModel.Composition
Imports Contracts

<Contracts.TargetTypePartRetriever()>
Public Class TargetTypePartRetriever : Inherits PartRetriever : Implements ITargetTypePartRetriever

  <Import()>
  Public _typeRetriever As ITypeRetriever

#Region "Methods"
  Public Overloads Function GetItem(Of T)(ByVal targetType As Type) As T Implements ITargetTypePartRetriever.GetItem
    ' Types are compared by reference, so only the exact type in the export's metadata matches;
    ' base and derived types do not.
    Return GetItem(Of T, ITargetTypeProviderComposition)(Function(x) x.TargetType Is targetType)
  End Function
  Public Overloads Function GetItem(Of T)(ByVal targetType As Type, ByVal useDefault As Boolean) As T Implements ITargetTypePartRetriever.GetItem
    Dim result As T = GetItem(Of T)(targetType)
    ' The default part is the one whose metadata TargetType is Nothing; with useDefault False a
    ' miss stays Nothing.
    If result Is Nothing And useDefault Then
      result = GetItem(Of T)(CType(Nothing, Type))
    End If
    Return result
  End Function

  Public Overloads Function GetItem(Of T)(ByVal targetTypeName As String) As T Implements ITargetTypePartRetriever.GetItem
    Return GetItem(Of T)(targetTypeName, False)
  End Function

  Public Overloads Function GetItem(Of T)(ByVal targetTypeName As String, ByVal useDefault As Boolean) As T Implements ITargetTypePartRetriever.GetItem
    ' GetTypeFromName throws when no marked assembly has a type of that name, so an unknown name
    ' never reaches the default fallback.
    Dim foundType As Type = _typeRetriever.GetTypeFromName(targetTypeName)
    Return GetItem(Of T)(foundType, useDefault)
  End Function
#End Region

End Class
