' Shows a child search dialog for a named target type. Show fetches that type's IViewModelMany
' through the MEF-imported retriever, binds a new view model and opens the window. Generated form
' fields are then limited to searchable properties, and OK or Cancel closes the dialog through
' DialogResult.
Imports System.ComponentModel.Composition
Imports System.Windows
Imports System.Windows.Controls
Imports Contracts

<Contracts.SearchForm(Nothing)> _
Partial Public Class SearchForm
    Inherits ChildWindow
    Implements ISearchForm

    <ImportAttribute()> _
    Public _retriever As ITargetTypePartRetriever
    Private _viewModelMany As Contracts.IViewModelMany

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Overloads Sub Show(ByVal targetTypeName As String) Implements ISearchForm.Show
        ' The MEF import must be satisfied before Show is called. The stored instance is reused
        ' later when the form generates its fields.
        _viewModelMany = _retriever.GetItem(Of IViewModelMany)(targetTypeName)

        Dim vm As IViewModel = _viewModelMany.CreateNew()
        Me.DataContext = New Object() {vm}
        searchDataForm.CommandButtonsVisibility = DataFormCommandButtonsVisibility.None
        Title = targetTypeName & " Search"
        MyBase.Show()
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles OKButton.Click
        Me.DialogResult = True
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles CancelButton.Click
        Me.DialogResult = False
    End Sub

    Private Sub DataForm_AutoGeneratingField(ByVal sender As Object, _
                                             ByVal e As System.Windows.Controls.DataFormAutoGeneratingFieldEventArgs)
        ' A field is kept only when the property is both readable and marked for search.
        ' Cancelling the event drops every other field.
        e.Cancel = Not (_viewModelMany.CanReadProperty(e.PropertyName) AndAlso _viewModelMany.IsSearchProperty(e.PropertyName))
    End Sub

    Public ReadOnly Property Filter As Contracts.IFilter Implements Contracts.ISearchForm.Filter
        Get
            Return Nothing
        End Get
    End Property

End Class
