Imports System.Collections
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Globalization
Imports System.Windows.Data
Imports Contracts

Namespace ZenreBex.PagedCollectionViewMef

  ''' <summary>
  ''' A PagedCollectionView over an IViewModelMany whose new items come from
  ''' IViewModelMany.CreateNew, so each is a composed view model around a model from the business
  ''' service. PagedCollectionView is sealed, so this wraps one and hands every other member on.
  ''' </summary>
  Public Class PagedCollectionViewMef
    Implements ICollectionView, IPagedCollectionView, IEditableCollectionView, INotifyPropertyChanged

    ''' <summary>
    ''' The source list. New items are created on it, and cancelled adds are removed from it
    ''' directly, without going through the inner view.
    ''' </summary>
    Private ReadOnly _viewModelMany As IViewModelMany
    ''' <summary>
    ''' The wrapped PagedCollectionView, built over the same list, so items the list gains through
    ''' CreateNew are already in its source. Most members below simply forward to it.
    ''' </summary>
    Private ReadOnly _view As PagedCollectionView
    ''' <summary>
    ''' The item from the last AddNew that has not yet been committed or cancelled. Nothing means no
    ''' add is pending, and both IsAddingNew and CurrentAddItem are read straight from this field.
    ''' </summary>
    Private _currentAddItem As Object

    ''' <summary>
    ''' Each event is re-raised from a handler hooked up in the constructor. The wrapper's own
    ''' adding state has no inner event, so OnAddingChanged raises PropertyChanged for it by hand.
    ''' </summary>
    Public Event CollectionChanged As NotifyCollectionChangedEventHandler Implements INotifyCollectionChanged.CollectionChanged
    Public Event CurrentChanged As EventHandler Implements ICollectionView.CurrentChanged
    Public Event CurrentChanging As CurrentChangingEventHandler Implements ICollectionView.CurrentChanging
    Public Event PageChanged As EventHandler(Of EventArgs) Implements IPagedCollectionView.PageChanged
    Public Event PageChanging As EventHandler(Of PageChangingEventArgs) Implements IPagedCollectionView.PageChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Takes the list to wrap. The inner view is created once here and never replaced, because the
    ''' field is ReadOnly.
    ''' </summary>
    Public Sub New(ByVal viewModelMany As IViewModelMany)
      _viewModelMany = viewModelMany
      _view = New PagedCollectionView(viewModelMany)
      ' Each handler re-raises the inner event with Me as sender, so a bound control sees this
      ' wrapper as the source rather than the hidden inner view. The event args pass through
      ' unchanged.
      AddHandler _view.CollectionChanged, Sub(sender, e) RaiseEvent CollectionChanged(Me, e)
      AddHandler _view.CurrentChanged, Sub(sender, e) RaiseEvent CurrentChanged(Me, e)
      AddHandler _view.CurrentChanging, Sub(sender, e) RaiseEvent CurrentChanging(Me, e)
      AddHandler _view.PageChanged, Sub(sender, e) RaiseEvent PageChanged(Me, e)
      AddHandler _view.PageChanging, Sub(sender, e) RaiseEvent PageChanging(Me, e)
      AddHandler _view.PropertyChanged, Sub(sender, e) RaiseEvent PropertyChanged(Me, e)
    End Sub

#Region "Adding"
    ''' <summary>
    ''' The new item is made and added to the list by the IViewModelMany, then made current; a
    ''' pending add or edit is committed first.
    ''' </summary>
    Public Function AddNew() As Object Implements IEditableCollectionView.AddNew
      ' Finishing any earlier add first means at most one new item is tracked. Without this,
      ' _currentAddItem would be overwritten and the earlier item could no longer be cancelled.
      CommitNew()
      ' An open edit on the inner view is committed as well, so an add and an edit are never
      ' pending at the same time.
      If _view.IsEditingItem Then
        _view.CommitEdit()
      End If
      ' CreateNew both makes the item and appends it to the list, so the inner view is never asked
      ' to add. Its own add state is left untouched.
      _currentAddItem = _viewModelMany.CreateNew()
      ' Making the new item current lets a bound form show it. The result of MoveCurrentTo is
      ' ignored, so the add still proceeds if the move fails.
      _view.MoveCurrentTo(_currentAddItem)
      ' Raised after the field is set, so listeners that read IsAddingNew see True and
      ' CurrentAddItem sees the new item.
      OnAddingChanged()
      Return _currentAddItem
    End Function

    ''' <summary>
    ''' Committing only forgets the item. It has already been in the list since AddNew, so nothing
    ''' has to be written.
    ''' </summary>
    Public Sub CommitNew() Implements IEditableCollectionView.CommitNew
      ' With no add pending this does nothing and raises no events, so AddNew and EditItem can
      ' call it unconditionally.
      If _currentAddItem IsNot Nothing Then
        _currentAddItem = Nothing
        OnAddingChanged()
      End If
    End Sub

    ''' <summary>
    ''' Takes the new item out of the list again.
    ''' </summary>
    Public Sub CancelNew() Implements IEditableCollectionView.CancelNew
      If _currentAddItem IsNot Nothing Then
        ' The item is removed through the source list, the same way AddNew added it, rather than
        ' through the inner view.
        _viewModelMany.Remove(_currentAddItem)
        _currentAddItem = Nothing
        OnAddingChanged()
      End If
    End Sub

    Public ReadOnly Property CanAddNew As Boolean Implements IEditableCollectionView.CanAddNew
      Get
        ' Decided only by the source list's flags. For example, a list that is neither read-only
        ' nor fixed-size gives True, and either flag being set gives False.
        Return Not (_viewModelMany.IsReadOnly OrElse _viewModelMany.IsFixedSize)
      End Get
    End Property

    Public ReadOnly Property IsAddingNew As Boolean Implements IEditableCollectionView.IsAddingNew
      Get
        Return _currentAddItem IsNot Nothing
      End Get
    End Property

    Public ReadOnly Property CurrentAddItem As Object Implements IEditableCollectionView.CurrentAddItem
      Get
        Return _currentAddItem
      End Get
    End Property

    ''' <summary>
    ''' Both properties derive from _currentAddItem, so a single change to the field raises both
    ''' notifications. Callers must assign the field before calling this.
    ''' </summary>
    Private Sub OnAddingChanged()
      RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("IsAddingNew"))
      RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("CurrentAddItem"))
    End Sub
#End Region

#Region "Editing and removing"
    ''' <summary>
    ''' Editing, removal and the placeholder position are left entirely to the inner view. The
    ''' wrapper keeps no edit state of its own.
    ''' </summary>
    Public ReadOnly Property CanCancelEdit As Boolean Implements IEditableCollectionView.CanCancelEdit
      Get
        Return _view.CanCancelEdit
      End Get
    End Property

    Public ReadOnly Property CanRemove As Boolean Implements IEditableCollectionView.CanRemove
      Get
        Return _view.CanRemove
      End Get
    End Property

    Public ReadOnly Property CurrentEditItem As Object Implements IEditableCollectionView.CurrentEditItem
      Get
        Return _view.CurrentEditItem
      End Get
    End Property

    Public ReadOnly Property IsEditingItem As Boolean Implements IEditableCollectionView.IsEditingItem
      Get
        Return _view.IsEditingItem
      End Get
    End Property

    Public Property NewItemPlaceholderPosition As NewItemPlaceholderPosition Implements IEditableCollectionView.NewItemPlaceholderPosition
      Get
        Return _view.NewItemPlaceholderPosition
      End Get
      Set(ByVal value As NewItemPlaceholderPosition)
        _view.NewItemPlaceholderPosition = value
      End Set
    End Property

    ''' <summary>
    ''' A pending add is committed before the edit begins, so the new item stays in the list and
    ''' IsAddingNew is False during the edit.
    ''' </summary>
    Public Sub EditItem(ByVal item As Object) Implements IEditableCollectionView.EditItem
      CommitNew()
      _view.EditItem(item)
    End Sub

    Public Sub CancelEdit() Implements IEditableCollectionView.CancelEdit
      _view.CancelEdit()
    End Sub

    Public Sub CommitEdit() Implements IEditableCollectionView.CommitEdit
      _view.CommitEdit()
    End Sub

    ''' <summary>
    ''' Removal goes through the inner view, unlike CancelNew, which removes from the source list
    ''' directly.
    ''' </summary>
    Public Sub Remove(ByVal item As Object) Implements IEditableCollectionView.Remove
      _view.Remove(item)
    End Sub

    Public Sub RemoveAt(ByVal index As Integer) Implements IEditableCollectionView.RemoveAt
      _view.RemoveAt(index)
    End Sub
#End Region

#Region "Current item, sorting, filtering and grouping"
    ''' <summary>
    ''' Currency, filtering, sorting and grouping belong to the inner view. The wrapper only
    ''' forwards them, so their effects and events come from that view.
    ''' </summary>
    Public ReadOnly Property CanFilter As Boolean Implements ICollectionView.CanFilter
      Get
        Return _view.CanFilter
      End Get
    End Property

    Public ReadOnly Property CanGroup As Boolean Implements ICollectionView.CanGroup
      Get
        Return _view.CanGroup
      End Get
    End Property

    Public ReadOnly Property CanSort As Boolean Implements ICollectionView.CanSort
      Get
        Return _view.CanSort
      End Get
    End Property

    Public Property Culture As CultureInfo Implements ICollectionView.Culture
      Get
        Return _view.Culture
      End Get
      Set(ByVal value As CultureInfo)
        _view.Culture = value
      End Set
    End Property

    Public ReadOnly Property CurrentItem As Object Implements ICollectionView.CurrentItem
      Get
        Return _view.CurrentItem
      End Get
    End Property

    Public ReadOnly Property CurrentPosition As Integer Implements ICollectionView.CurrentPosition
      Get
        Return _view.CurrentPosition
      End Get
    End Property

    Public Property Filter As Predicate(Of Object) Implements ICollectionView.Filter
      Get
        Return _view.Filter
      End Get
      Set(ByVal value As Predicate(Of Object))
        _view.Filter = value
      End Set
    End Property

    Public ReadOnly Property GroupDescriptions As ObservableCollection(Of GroupDescription) Implements ICollectionView.GroupDescriptions
      Get
        Return _view.GroupDescriptions
      End Get
    End Property

    Public ReadOnly Property Groups As ReadOnlyObservableCollection(Of Object) Implements ICollectionView.Groups
      Get
        Return _view.Groups
      End Get
    End Property

    Public ReadOnly Property IsCurrentAfterLast As Boolean Implements ICollectionView.IsCurrentAfterLast
      Get
        Return _view.IsCurrentAfterLast
      End Get
    End Property

    Public ReadOnly Property IsCurrentBeforeFirst As Boolean Implements ICollectionView.IsCurrentBeforeFirst
      Get
        Return _view.IsCurrentBeforeFirst
      End Get
    End Property

    Public ReadOnly Property IsEmpty As Boolean Implements ICollectionView.IsEmpty
      Get
        Return _view.IsEmpty
      End Get
    End Property

    Public ReadOnly Property SortDescriptions As SortDescriptionCollection Implements ICollectionView.SortDescriptions
      Get
        Return _view.SortDescriptions
      End Get
    End Property

    ''' <summary>
    ''' Returns the inner view's source, which is the IViewModelMany passed to the constructor.
    ''' </summary>
    Public ReadOnly Property SourceCollection As IEnumerable Implements ICollectionView.SourceCollection
      Get
        Return _view.SourceCollection
      End Get
    End Property

    Public Function Contains(ByVal item As Object) As Boolean Implements ICollectionView.Contains
      Return _view.Contains(item)
    End Function

    ''' <summary>
    ''' The returned object holds back refreshes of the inner view until it is disposed. The
    ''' resulting events reach listeners through the forwarding handlers.
    ''' </summary>
    Public Function DeferRefresh() As IDisposable Implements ICollectionView.DeferRefresh
      Return _view.DeferRefresh()
    End Function

    ''' <summary>
    ''' Moves the current item within the inner view. The wrapper's CurrentChanging and
    ''' CurrentChanged fire through the forwarding set up in the constructor.
    ''' </summary>
    Public Function MoveCurrentTo(ByVal item As Object) As Boolean Implements ICollectionView.MoveCurrentTo
      Return _view.MoveCurrentTo(item)
    End Function

    Public Function MoveCurrentToFirst() As Boolean Implements ICollectionView.MoveCurrentToFirst
      Return _view.MoveCurrentToFirst()
    End Function

    Public Function MoveCurrentToLast() As Boolean Implements ICollectionView.MoveCurrentToLast
      Return _view.MoveCurrentToLast()
    End Function

    Public Function MoveCurrentToNext() As Boolean Implements ICollectionView.MoveCurrentToNext
      Return _view.MoveCurrentToNext()
    End Function

    Public Function MoveCurrentToPosition(ByVal position As Integer) As Boolean Implements ICollectionView.MoveCurrentToPosition
      Return _view.MoveCurrentToPosition(position)
    End Function

    Public Function MoveCurrentToPrevious() As Boolean Implements ICollectionView.MoveCurrentToPrevious
      Return _view.MoveCurrentToPrevious()
    End Function

    Public Sub Refresh() Implements ICollectionView.Refresh
      _view.Refresh()
    End Sub

    ''' <summary>
    ''' Enumerates the inner view, so a caller sees items in the view's filtered, sorted and paged
    ''' order rather than in raw list order.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
      Return _view.GetEnumerator()
    End Function
#End Region

#Region "Paging"
    ''' <summary>
    ''' Paging state lives only in the inner view. PageChanging and PageChanged reach listeners
    ''' through the constructor's handlers, with this wrapper as sender.
    ''' </summary>
    Public ReadOnly Property CanChangePage As Boolean Implements IPagedCollectionView.CanChangePage
      Get
        Return _view.CanChangePage
      End Get
    End Property

    Public ReadOnly Property IsPageChanging As Boolean Implements IPagedCollectionView.IsPageChanging
      Get
        Return _view.IsPageChanging
      End Get
    End Property

    Public ReadOnly Property ItemCount As Integer Implements IPagedCollectionView.ItemCount
      Get
        Return _view.ItemCount
      End Get
    End Property

    Public ReadOnly Property PageIndex As Integer Implements IPagedCollectionView.PageIndex
      Get
        Return _view.PageIndex
      End Get
    End Property

    ''' <summary>
    ''' The size passes straight to the inner view, which splits the items into pages of that size.
    ''' For example, 9 items with a size of 4 make pages of 4, 4 and 1.
    ''' </summary>
    Public Property PageSize As Integer Implements IPagedCollectionView.PageSize
      Get
        Return _view.PageSize
      End Get
      Set(ByVal value As Integer)
        _view.PageSize = value
      End Set
    End Property

    Public ReadOnly Property TotalItemCount As Integer Implements IPagedCollectionView.TotalItemCount
      Get
        Return _view.TotalItemCount
      End Get
    End Property

    Public Function MoveToFirstPage() As Boolean Implements IPagedCollectionView.MoveToFirstPage
      Return _view.MoveToFirstPage()
    End Function

    Public Function MoveToLastPage() As Boolean Implements IPagedCollectionView.MoveToLastPage
      Return _view.MoveToLastPage()
    End Function

    Public Function MoveToNextPage() As Boolean Implements IPagedCollectionView.MoveToNextPage
      Return _view.MoveToNextPage()
    End Function

    ''' <summary>
    ''' Page indexes are those of the inner view, and the result reports whether the move was made.
    ''' </summary>
    Public Function MoveToPage(ByVal pageIndex As Integer) As Boolean Implements IPagedCollectionView.MoveToPage
      Return _view.MoveToPage(pageIndex)
    End Function

    Public Function MoveToPreviousPage() As Boolean Implements IPagedCollectionView.MoveToPreviousPage
      Return _view.MoveToPreviousPage()
    End Function
#End Region

  End Class

End Namespace
