Imports System.ComponentModel.Composition

''' <summary>
''' The parts a test starts from, composed as the program composes itself.
''' </summary>
Public Class Parts

  <Import()>
  Public TypeRetriever As ITypeRetriever

  <Import()>
  Public Retriever As ITargetTypePartRetriever

  <Import()>
  Public PartRetriever As IPartRetriever

  Public Sub New()
    PartInitializer.SatisfyImports(Me)
  End Sub

  Public Function Many(ByVal bizType As Type) As IViewModelMany
    Dim result As IViewModelMany = Retriever.GetItem(Of IViewModelMany)(bizType)
    result.RetrieveMany(Nothing)
    Return result
  End Function

End Class

''' <summary>
''' A default part (TargetType Nothing), for the retriever's fallback.
''' </summary>
<EditView(Nothing)>
Public Class DefaultEditView
  Implements IEditView

  Public Sub Initialize(ByVal targetType As Type, ByVal filter As IFilter) Implements IEditView.Initialize
  End Sub

End Class
