' A user control that shows a child collection of the bound parent object in a DataGrid, built for
' composition through MEF. Initialize stores the property name and types and binds the grid's
' ItemsSource two-way to that property of the current DataContext. When the grid loads, columns
' are built once from the view model type that the retriever returns for the collection's business
' type, keeping only the properties the collection reports as readable. DeleteCurrent works on the
' selected row, and Insert works on the bound collection.
Imports System.ComponentModel.Composition
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports Contracts

<Export(GetType(IChildDataGrid)), PartCreationPolicy(CreationPolicy.NonShared)>
Partial Public Class ChildDataGrid : Inherits UserControl : Implements IChildDataGrid

  ''' <summary>
  ''' Filled by composition; GetInnerType reads it while the grid loads, so the control must be
  ''' composed before then.
  ''' </summary>
  <Import()>
  Public _retriever As ITargetTypePartRetriever

  Public Sub New()
    InitializeComponent()
  End Sub

  ''' <summary>
  ''' Call before the grid loads: the column builder reads PropertyType, and until the binding
  ''' exists the grid has no ItemsSource.
  ''' </summary>
  Public Sub Initialize(ByVal propertyName As String, ByVal propertyType As Type, ByVal parentType As Type) Implements IChildDataGrid.Initialize
    _propertyName = propertyName
    _propertyType = propertyType
    _parentType = parentType
    Dim b As New Binding(_propertyName)
    b.Mode = BindingMode.TwoWay

    Me.dataGrid.SetBinding(System.Windows.Controls.DataGrid.ItemsSourceProperty, b)

  End Sub

  Private _propertyName As String
  Private _propertyType As Type
  Private _parentType As Type


  Public ReadOnly Property PropertyName As String Implements IChildDataGrid.PropertyName
    Get
      Return _propertyName
    End Get
  End Property

  Public ReadOnly Property PropertyType As Type Implements IChildDataGrid.PropertyType
    Get
      Return _propertyType
    End Get
  End Property

  Public ReadOnly Property ParentType As Type Implements IChildDataGrid.ParentType
    Get
      Return _parentType
    End Get
  End Property

  Private Sub SetChildGridColumns()
    ' Columns are built only once, so a grid that loads again, or already has columns from XAML,
    ' keeps the ones it has.
    If Me.dataGrid.Columns.Count > 0 Then
      Return
    End If
    Dim itemType As Type = GetInnerType()

    ' CanReadProperty is asked of the bound collection, so ItemsSource must already hold an
    ' IViewModelMany when this runs.
    Dim props = From p In itemType.GetProperties() _
                Where ViewModelMany.CanReadProperty(p.Name)

    For Each prop In props
      Dim col As DataGridColumn
      ' Boolean properties get a check box column and every other type gets a text column; both
      ' bind by property name, and the name is the header.
      If prop.PropertyType Is GetType(Boolean) Then
        Dim chkCol As New DataGridCheckBoxColumn
        chkCol.Binding = New Binding(prop.Name)
        col = chkCol
      Else
        Dim txtCol As New DataGridTextColumn
        txtCol.Binding = New Binding(prop.Name)
        col = txtCol
      End If
      col.Header = prop.Name

      Me.dataGrid.Columns.Add(col)
    Next
  End Sub

  ''' <summary>
  ''' Columns come from the view model type registered for the business type T of the
  ''' IViewModelMany(Of T) that the property type implements, not from T itself.
  ''' </summary>
  Private Function GetInnerType() As Type
    ' Only the first IViewModelMany(Of T) interface found counts; a property type with none falls
    ' through to the exception.
    Dim t As Type = (From i In PropertyType.GetInterfaces()
                     Where i.IsGenericType AndAlso i.GetGenericTypeDefinition() Is GetType(IViewModelMany(Of ))
                     Select i.GetGenericArguments()(0)).FirstOrDefault()
    If t IsNot Nothing Then
      ' The part exported for business type t is resolved here only for its runtime type, whose
      ' properties become the columns.
      Dim model As IViewModel = _retriever.GetItem(Of IViewModel)(t)
      Return model.GetType
    End If
    Throw New InvalidOperationException()
  End Function

  Private ReadOnly Property CurrentViewModel As IViewModel
    Get
      ' The selected row is the view model object itself, cast to IViewModel; with no selection
      ' the property gives Nothing.
      If Me.dataGrid.SelectedItem IsNot Nothing Then
        Return Me.dataGrid.SelectedItem
      End If
      Return Nothing
    End Get
  End Property

  Private ReadOnly Property ViewModelMany As IViewModelMany
    Get
      ' Casts the bound collection to IViewModelMany; it is Nothing until the binding supplies a
      ' source.
      Return Me.dataGrid.ItemsSource
    End Get
  End Property

  Public Sub DeleteCurrent() Implements IChildDataGrid.DeleteCurrent
    Dim item As IViewModel = CurrentViewModel
    ' With no row selected nothing happens, and this method never removes the row from the
    ' collection itself.
    If item IsNot Nothing Then
      item.Delete()
    End If
  End Sub

  Public Sub Insert() Implements IChildDataGrid.Insert
    ' With ViewModelManyBase the new view model is added to the list, and the grid shows it
    ' through the collection's change events.
    Me.ViewModelMany.CreateNew()
  End Sub

  Private Sub dataGrid_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles dataGrid.Loaded
    ' Columns wait for Loaded, when the bound ItemsSource is normally in place for
    ' CanReadProperty.
    SetChildGridColumns()
  End Sub

End Class
