' Shows records of a chosen business type in a DataForm. Initialize must run before the form
' generates fields. It stores the target type, gets a view model for that type from the retriever,
' loads it with the filter, and wraps it as the data context. Fields the view model cannot read
' are hidden, and collection-typed fields get a child grid from the export factory. Deleting in
' the form calls Delete on the current item.
Imports System.ComponentModel.Composition
Imports System.ComponentModel
Imports System.Windows.Controls
Imports System.Windows.Data
Imports Contracts


<EditView(Nothing), PartCreationPolicy(CreationPolicy.NonShared)> _
Partial Public Class EditView
    Inherits UserControl
    Implements IEditView

    <Import()> _
    Public _retriever As ITargetTypePartRetriever

    <Import()> _
    Public _childGridCreator As ExportFactory(Of IChildDataGrid)

    Private _viewModelMany As IViewModelMany
    Private _targetType As System.Type

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Public Sub Initialize(ByVal targetType As System.Type, ByVal filter As IFilter) Implements IEditView.Initialize
        _targetType = targetType
        ' An empty Binding ties ItemsSource to the DataContext itself, which is set at the end of
        ' this method.
        Me.DataForm.SetBinding(Global.System.Windows.Controls.DataForm.ItemsSourceProperty, New Binding())

        AddHandler Me.DataForm.DeletingItem, AddressOf DataForm_DeletingItem

        AddHandler Me.DataForm.AutoGeneratingField, AddressOf DataForm_AutoGeneratingField

        _viewModelMany = Me._retriever.GetItem(Of IViewModelMany)(targetType, False)
        _viewModelMany.RetrieveMany(filter)

        Me.DataContext = New ZenreBex.PagedCollectionViewMef.PagedCollectionViewMef(_viewModelMany)
    End Sub

    Private Sub DataForm_AutoGeneratingField(ByVal sender As Object, ByVal e As System.Windows.Controls.DataFormAutoGeneratingFieldEventArgs)
        If _viewModelMany.CanReadProperty(e.PropertyName) = False Then
            e.Cancel = True
            Exit Sub
        End If

        If Common.Utilities.IsEnumerableNotString(e.PropertyType) Then
            ' CreateExport gives each collection field its own grid.
            Dim child As IChildDataGrid = _childGridCreator.CreateExport().Value
            Dim childUC As UserControl = CType(child, UserControl)

            child.Initialize(e.PropertyName, e.PropertyType, _targetType)
            e.Field.Content = childUC
        End If

    End Sub

    Private Sub DataForm_DeletingItem(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim vm As IViewModel = CType(Me.DataForm.CurrentItem, IViewModel)
        vm.Delete()
    End Sub
End Class
