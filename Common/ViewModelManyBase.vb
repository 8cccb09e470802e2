' An observable list of view models for business type T, filled from an imported business service.
' Each business item is wrapped in its own view model from the ExportFactory. RetrieveMany, the
' parameterless CreateNew and AddInternal all add to the list, so each addition raises a
' collection change event that bound views follow. CanReadProperty and IsSearchProperty pass
' straight to the service.
Imports System.ComponentModel.Composition
Imports Contracts

Public Class ViewModelManyBase(Of T, TViewModel As IViewModel(Of T))
  Inherits System.Collections.ObjectModel.ObservableCollection(Of TViewModel)
  Implements Contracts.IViewModelMany(Of T, TViewModel)

#Region "Members"
  <Import()>
  Public _service As IBizService(Of T)

  ''' <summary>
  ''' Each CreateExport yields a new part, so every business item gets its own view model.
  ''' </summary>
  <Import()>
  Public _vmCreator As ExportFactory(Of TViewModel)

#End Region

#Region "Constructor"

#End Region

#Region "Methods"
  Public Function CanReadProperty(ByVal propertyName As String) As Boolean Implements Contracts.IViewModelMany(Of T, TViewModel).CanReadProperty
    Return _service.CanReadProperty(propertyName)
  End Function

  Public Function CreateNew(ByVal item As T) As TViewModel Implements Contracts.IViewModelMany(Of T, TViewModel).CreateNew
    ' Unlike the parameterless overload, this view model is not added to the list; the caller
    ' decides where it goes.
    Dim result = Me._vmCreator.CreateExport().Value
    result.Initialize(item)

    Return result
  End Function

  ''' <summary>
  ''' A new view model around a new model from the service, added to the list.
  ''' </summary>
  Public Function CreateNew() As IViewModel Implements Contracts.IViewModelMany.CreateNew
    Dim result = Me._vmCreator.CreateExport().Value
    ' Initialize asks the service for a new model and marks it Created before the view model joins
    ' the list.
    result.Initialize()
    Me.Add(result)

    Return result
  End Function

  Public Function IsSearchProperty(ByVal propertyName As String) As Boolean Implements Contracts.IViewModelMany(Of T, TViewModel).IsSearchProperty
    Return _service.IsSearchProperty(propertyName)
  End Function

  Public Sub RetrieveMany(ByVal filter As Contracts.IFilter) Implements Contracts.IViewModelMany(Of T, TViewModel).RetrieveMany

    ' Appends to the existing contents without clearing them, and raises one change event per
    ' item.
    For Each i In _service.RetrieveList(filter)
      Me.AddInternal(i)
    Next

  End Sub

  Private Sub AddInternal(ByVal item As T)
    Dim viewModel = Me._vmCreator.CreateExport().Value
    viewModel.Initialize(item)
    Me.Add(viewModel)
  End Sub

#End Region

End Class
