' Resolves a type from its simple name by searching the assemblies of the imported marker exports,
' in the order they come, and returning the first match.
Imports System.ComponentModel.Composition
Imports Contracts, Common
Imports System.Reflection

<TypeRetrieverAttribute()>
Public Class TypeRetriever : Implements ITypeRetriever

  <ImportMany()>
  Public bizClassAssemblyMarkers As IEnumerable(Of Lazy(Of IBizContractAssemblyMarker))

#Region "Methods"
  Public Function GetTypeFromName(ByVal name As String) As Type Implements ITypeRetriever.GetTypeFromName

    If bizClassAssemblyMarkers.Count = 0 Then
      Throw New InvalidOperationException("There must be at least one assembly containing a class that exports IBizClassAssembly")
    End If

    For Each marker In bizClassAssemblyMarkers

      ' Only the assembly of the marker's runtime type is searched. Several markers from one
      ' assembly make it searched again.
      Dim assembly As Assembly = marker.Value.GetType().Assembly

      ' The name comparison is case-sensitive and ignores namespaces, so two types with the same
      ' name in one assembly give whichever GetTypes lists first.
      Dim findType = From t As Type In assembly.GetTypes
                     Where t.Name = name
                     Select t

      If findType.Count > 0 Then
        Return findType.First
      End If
    Next

    Throw New InvalidOperationException("Type not found")
  End Function
#End Region

End Class
