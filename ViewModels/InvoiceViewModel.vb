' Wraps invoices and their line items for display, and resolves the names behind customer and
' product ids when they are read. Each class marked NonShared gives every import its own instance,
' and so its own caches. An InvoiceViewModel forwards its scalar properties to its model and asks
' the imported customer lookup for the name on each read. On first access to LineItems it wraps
' each model line item in an InvoiceLineItemViewModel inside its imported collection. Line items
' in turn fetch the product list once and match their ProductId against it.
Imports Contracts
Imports Common
Imports BusinessContracts
Imports System.ComponentModel.Composition

<ViewModel(GetType(IInvoiceLineItem))>
<PartCreationPolicy(CreationPolicy.NonShared)>
<Export()>
Public Class InvoiceLineItemViewModel
    Inherits ViewModelBase(Of IInvoiceLineItem, IInvoiceLineItemStandard)

    ''' <summary>
    ''' Optional import: composition still succeeds when no product collection export exists, and
    ''' the field then stays Nothing.
    ''' </summary>
    <Import(AllowDefault:=True)>
    Public _products As ProductViewModelMany

    Private _areProductsFilled As Boolean

    Public Property InvoiceLineItemId As Integer
        Get
            Return Model.InvoiceLineItemId
        End Get
        Set(value As Integer)
            Model.InvoiceLineItemId = value
        End Set
    End Property

    Public Property ProductId As Integer
        Get
            Return Model.ProductId
        End Get
        Set(value As Integer)
            Model.ProductId = value
        End Set
    End Property

    Public ReadOnly Property ProductName As String
        Get
            ' The product list is retrieved only on the first read of ProductName for this line
            ' item; later reads search the loaded list, and an unmatched id returns a message such
            ' as "Product ID not found: 7".
            If Not _areProductsFilled Then
                _products.RetrieveMany(Nothing)
                _areProductsFilled = True
            End If
            Dim pvm As ProductViewModel = _products.Where(Function(p) p.ProductId = ProductId).FirstOrDefault
            If pvm IsNot Nothing Then Return pvm.ProductName Else Return "Product ID not found: " & ProductId
        End Get
    End Property

    Public Property Count As Integer
        Get
            Return Model.Count
        End Get
        Set(value As Integer)
            Model.Count = value
        End Set
    End Property

    Public Property Cost As Double
        Get
            Return Model.Cost
        End Get
        Set(value As Double)
            Model.Cost = value
        End Set
    End Property

    Public ReadOnly Property TotalCost As Double
        Get
            ' Derived, not stored: Count is widened to Double, so 3 items at 2.5 give 7.5, and
            ' changing either input changes the result on the next read.
            Return Count * Cost
        End Get
    End Property
End Class

<ViewModelMany(GetType(IInvoiceLineItem))>
<Export()>
<PartCreationPolicy(CreationPolicy.NonShared)>
Public Class InvoiceLineItemViewModelMany
    Inherits ViewModelManyBase(Of IInvoiceLineItem, InvoiceLineItemViewModel)

End Class

<Export()>
<PartCreationPolicy(CreationPolicy.NonShared)>
<ViewModel(GetType(IInvoice))>
Public Class InvoiceViewModel
    Inherits ViewModelBase(Of IInvoice, IInvoiceStandard)

    ''' <summary>
    ''' Resolved by contract type, so whichever export of IViewModelLookup(Of ICustomer) the
    ''' container holds supplies the customer names.
    ''' </summary>
    <Import()>
    Public _customerLookup As IViewModelLookup(Of ICustomer)

    Private _areCustomersFilled As Boolean

    <Import()>
    Public _cachedLineItems As InvoiceLineItemViewModelMany

    Private _areLineItemsFilled As Boolean

    <System.ComponentModel.DataAnnotations.Editable(False)>
    <System.ComponentModel.DataAnnotations.Required()>
    <System.ComponentModel.DataAnnotations.Display(Prompt:="ID", Description:="The primary key for the instance")>
    Public Property InvoiceId As Integer
        Get
            Return Model.InvoiceId
        End Get
        Set(value As Integer)
            Model.InvoiceId = value
        End Set
    End Property

    Public Property InvoiceNumber As String
        Get
            Return Model.InvoiceNumber
        End Get
        Set(value As String)
            Model.InvoiceNumber = value
        End Set
    End Property

    <System.ComponentModel.DataAnnotations.Editable(False)>
    <System.ComponentModel.DataAnnotations.Required()>
    <System.ComponentModel.DataAnnotations.Display(Prompt:="Customer", Description:="The customer identifier")>
    Public Overloads Property CustomerId As Integer
        Get
            Return Model.CustomerId
        End Get
        Set(value As Integer)
            Model.CustomerId = value
        End Set
    End Property

    Public ReadOnly Property CustomerName As String
        Get
            ' Delegates every read to the lookup, which loads its customer list on its first call
            ' only.
            Return _customerLookup.Lookup(CustomerId)
        End Get
    End Property

    <System.ComponentModel.DataAnnotations.Required()>
    <System.ComponentModel.DataAnnotations.Display(Prompt:="ID", Description:="The invoice date", AutoGenerateFilter:=True)>
    Public Property InvoiceDate As Date
        Get
            Return Model.InvoiceDate
        End Get
        Set(value As Date)
            Model.InvoiceDate = value
        End Set
    End Property

    Public Property MoreInfo As String
        Get
            Return Model.MoreInfo
        End Get
        Set(value As String)
            Model.MoreInfo = value
        End Set
    End Property

    Public Property IsPaid As Boolean
        Get
            Return Model.IsPaid
        End Get
        Set(value As Boolean)
            Model.IsPaid = value
        End Set
    End Property

    Public ReadOnly Property LineItems As InvoiceLineItemViewModelMany
        Get
            ' Without the flag, each read would append another copy of every line item to the same
            ' collection. Because the wrapping happens once, line items added to Model.LineItems
            ' afterwards do not appear here.
            If Not _areLineItemsFilled Then
                For Each lineItem In Model.LineItems
                    ' The wrapper comes from the collection's CreateNew with the model item, and
                    ' Add places it in the collection returned below.
                    Dim lineItemView = _cachedLineItems.CreateNew(lineItem)
                    _cachedLineItems.Add(lineItemView)
                Next
                _areLineItemsFilled = True
            End If
            Return _cachedLineItems
        End Get
    End Property
End Class

<ViewModelMany(GetType(IInvoice))>
<Export()>
<PartCreationPolicy(CreationPolicy.NonShared)>
Public Class InvoiceViewModelMany
    Inherits ViewModelManyBase(Of IInvoice, InvoiceViewModel)

End Class
