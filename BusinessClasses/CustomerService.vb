' Serves customers as the MEF-exported IBizService for ICustomer. It answers which property names
' are searchable or readable, returns a fixed in-memory list, and builds new customers through an
' imported factory, so CreateNew needs an instance the container has composed.
Imports BusinessContracts
Imports Contracts
Imports System.ComponentModel.Composition
Imports System.Linq

<BizServiceAttribute(GetType(BusinessContracts.ICustomer))> _
<Export(GetType(IBizService(Of BusinessContracts.ICustomer)))> _
Public Class CustomerService
    Implements IBizService(Of BusinessContracts.ICustomer)

    ''' <summary>
    ''' Filled by MEF with a factory for the NonShared Customer export; it stays Nothing on an
    ''' instance made with New.
    ''' </summary>
    <Import()> _
    Public _creator As System.ComponentModel.Composition.ExportFactory(Of ICustomerStandard)

    Private _searchProperties As String() = {"CustomerName"}


    Public ReadOnly Property IsSearchProperty(propertyName As String) As Boolean Implements Contracts.IBizService(Of BusinessContracts.ICustomer).IsSearchProperty
        Get
            ' Enumerable.Contains uses the default string comparer, so matching is exact and
            ' case-sensitive, and Nothing gives False.
            Return _searchProperties.Contains(propertyName)
        End Get
    End Property

    Public Function RetrieveList(filter As Contracts.IFilter) As System.Collections.Generic.IList(Of BusinessContracts.ICustomer) Implements Contracts.IBizService(Of BusinessContracts.ICustomer).RetrieveList

        Dim retval As New List(Of BusinessContracts.ICustomer)
        Dim item As Customer

        ' Every call builds two new Customer objects, ids 40 and 41, which are the customer ids
        ' used by the invoices from InvoiceService.
        item = New Customer
        item.CustomerId = 40
        item.CustomerName = "Sam Spade"
        retval.Add(item)

        item = New Customer
        item.CustomerId = 41
        item.CustomerName = "Card Shark"
        retval.Add(item)

        Return retval
    End Function

    Public Function CanReadProperty(propertyName As String) As Boolean Implements Contracts.IBizService(Of BusinessContracts.ICustomer).CanReadProperty
            'unncessary restricton
            If propertyName = "MoreInfo" Then
                Return False
            End If

            If propertyName = "InstanceState" Then
                Return False
            End If


            Return True
    End Function

    Public Function CreateNew() As BusinessContracts.ICustomer Implements Contracts.IBizService(Of BusinessContracts.ICustomer).CreateNew
        Return _creator.CreateExport().Value
    End Function
End Class
