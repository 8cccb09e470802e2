' Maps product ids to product names and wraps product models for binding, following the same
' pattern as the customer classes with MEF exports. The lookup imports a product collection,
' retrieves it on its first call and searches it by id. ProductViewModel forwards ProductId and
' ProductName to its model and also implements IProductStandard, so it can be used wherever that
' contract is expected.
Imports Contracts
Imports BusinessContracts
Imports System.ComponentModel.Composition
Imports Common

<ViewModelLookup(GetType(IProduct)), Export(GetType(IViewModelLookup(Of IProduct)))>
Public Class ProductViewModelLookup
    Inherits ViewModelManyBase(Of IProduct, ProductViewModel)
    Implements IViewModelLookup(Of IProduct)

    <Import()>
    Public _list As ProductViewModelMany

    Private _isFilled As Boolean

    Public Function Lookup(ByVal id As Integer) As String Implements IViewModelLookup(Of IProduct).Lookup
        ' The list is loaded once per lookup instance; an id with no match returns a message, e.g.
        ' 9 gives "Product ID not found: 9".
        If _isFilled = False Then
            _list.RetrieveMany(Nothing)
            _isFilled = True
        End If
        Dim pvm As ProductViewModel = _list.Where(Function(c) c.ProductId = id).FirstOrDefault
        If pvm IsNot Nothing Then Return pvm.ProductName Else Return "Product ID not found: " & id
    End Function
End Class

<ViewModelMany(GetType(IProduct))>
<Export()>
<PartCreationPolicy(CreationPolicy.NonShared)>
Public Class ProductViewModelMany
    Inherits ViewModelManyBase(Of IProduct, ProductViewModel)
End Class

<ViewModel(GetType(IProduct))>
<Export()>
<PartCreationPolicy(CreationPolicy.NonShared)>
Public Class ProductViewModel
    Inherits ViewModelBase(Of IProduct, IProductStandard)
    Implements IProductStandard

    Public Property ProductId As Integer Implements IProductStandard.ProductId
        Get
            Return Model.ProductId
        End Get
        Set(value As Integer)
            Model.ProductId = value
        End Set
    End Property

    Public Property ProductName As String Implements IProductStandard.ProductName
        Get
            Return Model.ProductName
        End Get
        Set(value As String)
            Model.ProductName = value
        End Set
    End Property
End Class
