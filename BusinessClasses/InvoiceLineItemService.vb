' Exposes invoice lines as the MEF-exported IBizService for IInvoiceLineItem. It keeps no list of
' its own: RetrieveList flattens the lines of a fresh InvoiceService's invoices, while CreateNew
' uses the imported factory and so needs a composed instance.
Imports BusinessContracts
Imports Contracts
Imports System.ComponentModel.Composition
Imports System.Linq

<BizServiceAttribute(GetType(BusinessContracts.IInvoiceLineItem))> _
<Export(GetType(IBizService(Of BusinessContracts.IInvoiceLineItem)))> _
Public Class InvoiceLineItemService
    Implements IBizService(Of BusinessContracts.IInvoiceLineItem)

    Private _searchProperties As String() = {"ProductName"}

    <Import()> _
    Public _creator As System.ComponentModel.Composition.ExportFactory(Of IInvoiceLineItemStandard)

    Public ReadOnly Property IsSearchProperty(propertyName As String) As Boolean Implements Contracts.IBizService(Of BusinessContracts.IInvoiceLineItem).IsSearchProperty
        Get
            Return _searchProperties.Contains(propertyName)
        End Get
    End Property

    Public Function RetrieveList(filter As Contracts.IFilter) As System.Collections.Generic.IList(Of BusinessContracts.IInvoiceLineItem) Implements Contracts.IBizService(Of BusinessContracts.IInvoiceLineItem).RetrieveList
        ' The lines of the invoices that InvoiceService lists; the filter is ignored.
        Dim retval As New List(Of BusinessContracts.IInvoiceLineItem)
        ' Created with New, so this InvoiceService gets no imports, and its RetrieveList never
        ' touches them. With its three sample invoices the result holds 3 + 3 + 2 = 8 lines, each
        ' with InvoiceLineItemId 0 since none is set.
        For Each invoice As IInvoiceStandard In New InvoiceService().RetrieveList(filter)
            retval.AddRange(invoice.LineItems)
        Next
        Return retval
    End Function

    Public Function CanReadProperty(propertyName As String) As Boolean Implements Contracts.IBizService(Of BusinessContracts.IInvoiceLineItem).CanReadProperty

            If propertyName = "InstanceState" Then
                Return False
            End If

            Return True
    End Function

    Public Function CreateNew() As BusinessContracts.IInvoiceLineItem Implements Contracts.IBizService(Of BusinessContracts.IInvoiceLineItem).CreateNew
        ' Each call returns a new InvoiceLineItem because that part is NonShared.
        Return _creator.CreateExport().Value
    End Function
End Class
