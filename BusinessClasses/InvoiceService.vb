' Provides invoices as the MEF-exported IBizService for IInvoice, built from a fixed sample set
' that InvoiceLineItemService also draws its lines from. Searchable and readable property names
' follow fixed rules, and CreateNew builds invoices through the imported factory.
Imports BusinessContracts
Imports Contracts
Imports System.ComponentModel.Composition
Imports System.Linq

<BizServiceAttribute(GetType(BusinessContracts.IInvoice))> _
<Export(GetType(Contracts.IBizService(Of BusinessContracts.IInvoice)))> _
Public Class InvoiceService
    Implements IBizService(Of BusinessContracts.IInvoice)

    ''' <summary>
    ''' Injected by MEF; on an instance built with New, such as the one InvoiceLineItemService
    ''' creates, it stays Nothing, and only CreateNew depends on it.
    ''' </summary>
    <Import()> _
    Public _creator As System.ComponentModel.Composition.ExportFactory(Of IInvoiceStandard)

    Private _searchProperties As String() = {"InvoiceNumber", "InvoiceDate"}

    Public ReadOnly Property IsSearchProperty(propertyName As String) As Boolean Implements Contracts.IBizService(Of BusinessContracts.IInvoice).IsSearchProperty
        Get
            Return _searchProperties.Contains(propertyName)
        End Get
    End Property

    Public Function RetrieveList(filter As Contracts.IFilter) As System.Collections.Generic.IList(Of BusinessContracts.IInvoice) Implements Contracts.IBizService(Of BusinessContracts.IInvoice).RetrieveList

        ' The filter is ignored and every call builds new objects, so edits to a returned invoice
        ' do not carry into the next call.
        Dim retval As New List(Of BusinessContracts.IInvoice)
        Dim item As Invoice

        item = New Invoice
        item.InvoiceId = 100
        ' Customer ids 40 and 41 are the two customers CustomerService returns.
        item.CustomerId = 40
        ' The string passes through Visual Basic's implicit conversion to Date, which parses with
        ' the current culture; InvoiceNumber, MoreInfo and IsPaid are left at their defaults.
        item.InvoiceDate = "2/3/2010"

        ' Lines are added through the LineItems property, which hands back this invoice's own
        ' list.
        item.LineItems.Add(New InvoiceLineItem With {.ProductId = 11, .Count = 2, .Cost = 0.75})
        item.LineItems.Add(New InvoiceLineItem With {.ProductId = 12, .Count = 1, .Cost = 2.5})
        item.LineItems.Add(New InvoiceLineItem With {.ProductId = 13, .Count = 2, .Cost = 12.39})

        retval.Add(item)

        item = New Invoice
        item.InvoiceId = 101
        item.CustomerId = 41
        item.InvoiceDate = "2/3/2010"

        item.LineItems.Add(New InvoiceLineItem With {.ProductId = 11, .Count = 2, .Cost = 35.62})
        item.LineItems.Add(New InvoiceLineItem With {.ProductId = 12, .Count = 1, .Cost = 10.11})
        item.LineItems.Add(New InvoiceLineItem With {.ProductId = 13, .Count = 2, .Cost = 22.17})

        retval.Add(item)


        item = New Invoice
        item.InvoiceId = 102
        item.CustomerId = 41
        item.InvoiceDate = "2/3/2010"

        ' This invoice has two lines, so the three invoices carry eight lines in all.
        item.LineItems.Add(New InvoiceLineItem With {.ProductId = 11, .Count = 2, .Cost = 12.75})
        item.LineItems.Add(New InvoiceLineItem With {.ProductId = 12, .Count = 1, .Cost = 1234.56})

        retval.Add(item)

        Return retval

    End Function

    Public Function CanReadProperty(propertyName As String) As Boolean Implements Contracts.IBizService(Of BusinessContracts.IInvoice).CanReadProperty

            'unncessary restricton
            If propertyName = "MoreInfo" Then
                Return False
            End If

            If propertyName = "InstanceState" Then
                Return False
            End If


            Return True
    End Function

    Public Function CreateNew() As BusinessContracts.IInvoice Implements Contracts.IBizService(Of BusinessContracts.IInvoice).CreateNew
        Return _creator.CreateExport().Value
    End Function
End Class
