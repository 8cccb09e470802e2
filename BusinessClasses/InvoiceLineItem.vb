' One invoice line with product, count and cost, exported as a NonShared MEF part under its
' standard contract and tagged with BizClassAttribute for IInvoiceLineItem.
Imports Contracts
Imports System.ComponentModel.Composition
Imports BusinessContracts

<BizClassAttribute(GetType(BusinessContracts.IInvoiceLineItem))> _
<Export(GetType(IInvoiceLineItemStandard))> _
<PartCreationPolicy(CreationPolicy.NonShared)> _
Public Class InvoiceLineItem
    Implements IInvoiceLineItemStandard, IBizClass

    Public Property InvoiceLineItemId As Integer Implements BusinessContracts.IInvoiceLineItemStandard.InvoiceLineItemId

    ''' <summary>
    ''' The sample invoices use ids 11 to 13, matching ProductService's Rock, Paper and Scissors.
    ''' </summary>
    Public Property ProductId As Integer Implements BusinessContracts.IInvoiceLineItemStandard.ProductId

    Public Property Count As Integer Implements BusinessContracts.IInvoiceLineItemStandard.Count

    Public Property Cost As Double Implements BusinessContracts.IInvoiceLineItemStandard.Cost

    Public Property InstanceState As Contracts.InstanceState Implements Contracts.IBizClass.InstanceState


End Class
