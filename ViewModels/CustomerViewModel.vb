' Maps customer ids to display names and wraps customer models for binding, with each class found
' by MEF through its exports. The lookup imports a customer collection, fills it on its first call
' and then searches it by id. Each CustomerViewModel forwards its two properties straight to the
' underlying Model, so edits change the model itself.
Imports Contracts
Imports BusinessContracts
Imports System.ComponentModel.Composition
Imports Common

<ViewModelLookup(GetType(ICustomer)), Export(GetType(IViewModelLookup(Of ICustomer)))>
Public Class CustomerViewModelLookup
    Inherits ViewModelManyBase(Of ICustomer, CustomerViewModel)
    Implements IViewModelLookup(Of ICustomer)

    <Import()>
    Public _list As CustomerViewModelMany

    Private _isFilled As Boolean

    Public Function Lookup(ByVal id As Integer) As String Implements IViewModelLookup(Of ICustomer).Lookup
        ' The flag makes the retrieval happen once per lookup instance; every later call searches
        ' the list that is already loaded.
        If _isFilled = False Then
            _list.RetrieveMany(Nothing)
            _isFilled = True
        End If
        Dim cvm As CustomerViewModel = _list.Where(Function(c) c.CustomerId = id).FirstOrDefault
        ' An unknown id yields a message rather than Nothing, e.g. id 42 gives "Customer ID not
        ' found: 42".
        If cvm IsNot Nothing Then Return cvm.CustomerName Else Return "Customer ID not found: " & id
    End Function
End Class

<ViewModelMany(GetType(ICustomer))>
<Export()>
<PartCreationPolicy(CreationPolicy.NonShared)>
Public Class CustomerViewModelMany
    Inherits ViewModelManyBase(Of ICustomer, CustomerViewModel)
End Class

<ViewModel(GetType(ICustomer))>
<Export()>
<PartCreationPolicy(CreationPolicy.NonShared)>
Public Class CustomerViewModel
    Inherits ViewModelBase(Of ICustomer, ICustomerStandard)

    Public Property CustomerId As Integer
        Get
            Return Model.CustomerId
        End Get
        Set(value As Integer)
            Model.CustomerId = value
        End Set
    End Property

    Public Property CustomerName As String
        Get
            Return Model.CustomerName
        End Get
        Set(value As String)
            Model.CustomerName = value
        End Set
    End Property

End Class
