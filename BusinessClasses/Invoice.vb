' An invoice entity exported under its standard contract as a NonShared MEF part and tagged with
' BizClassAttribute for IInvoice. Its line items live in a list that the invoice owns.
Imports Contracts
Imports System.ComponentModel.Composition
Imports BusinessContracts

<BizClassAttribute(GetType(BusinessContracts.IInvoice))> _
<Export(GetType(IInvoiceStandard))> _
<PartCreationPolicy(CreationPolicy.NonShared)> _
Public Class Invoice
    Implements IBizClass, IInvoiceStandard

    Public Property InstanceState As Contracts.InstanceState Implements Contracts.IBizClass.InstanceState


    Public Property InvoiceId As Integer Implements IInvoiceStandard.InvoiceId

    Public Property InvoiceNumber As String Implements IInvoiceStandard.InvoiceNumber

    Public Property CustomerId As Integer Implements IInvoiceStandard.CustomerId

    Public Property InvoiceDate As Date Implements IInvoiceStandard.InvoiceDate

    Public Property MoreInfo As String Implements IInvoiceStandard.MoreInfo

    Public Property IsPaid As Boolean Implements IInvoiceStandard.IsPaid

    ''' <summary>
    ''' Created with each invoice and never replaced, so LineItems is never Nothing.
    ''' </summary>
    Private _lineItems As List(Of IInvoiceLineItem) = New List(Of IInvoiceLineItem)

#Region " IInvoice "

    Public ReadOnly Property LineItems() As System.Collections.Generic.IList(Of BusinessContracts.IInvoiceLineItem) Implements BusinessContracts.IInvoiceStandard.LineItems
        Get
            ' Returns the live list itself, so InvoiceService fills an invoice by adding to what
            ' this property hands back.
            Return _lineItems
        End Get
    End Property

#End Region

End Class
