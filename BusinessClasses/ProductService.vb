' Serves products as the MEF-exported IBizService for IProduct. It answers searchable and readable
' property names from fixed rules, returns a hard-coded catalogue of nine products, and builds new
' products through an imported factory. The ids here, 11 to 19, are what invoice lines refer to by
' ProductId.
Imports BusinessContracts
Imports Contracts
Imports System.ComponentModel.Composition
Imports System.Linq

<BizServiceAttribute(GetType(BusinessContracts.IProduct))> _
<Export(GetType(IBizService(Of BusinessContracts.IProduct)))> _
Public Class ProductService
    Implements IBizService(Of BusinessContracts.IProduct)

    ''' <summary>
    ''' Supplied by MEF when the container composes this service; it stays Nothing on an instance
    ''' made with New, and only CreateNew uses it.
    ''' </summary>
    <Import()> _
    Public _creator As System.ComponentModel.Composition.ExportFactory(Of BusinessContracts.IProductStandard)

    ''' <summary>
    ''' Only ProductName can be searched, and IsSearchProperty compares names exactly and
    ''' case-sensitively.
    ''' </summary>
    Private _searchProperties As String() = {"ProductName"}

    Public ReadOnly Property IsSearchProperty(propertyName As String) As Boolean Implements Contracts.IBizService(Of BusinessContracts.IProduct).IsSearchProperty
        Get
            Return _searchProperties.Contains(propertyName)
        End Get
    End Property

    Public Function RetrieveList(filter As Contracts.IFilter) As System.Collections.Generic.IList(Of BusinessContracts.IProduct) Implements Contracts.IBizService(Of BusinessContracts.IProduct).RetrieveList

        ' Each call returns nine new Product objects in id order, 11 through 19, whatever the
        ' filter; the sample invoices use only 11, 12 and 13.
        Dim retval As New List(Of BusinessContracts.IProduct)

        Dim item As Product

        item = New Product
        item.ProductId = 11
        item.ProductName = "Rock"
        retval.Add(item)

        item = New Product
        item.ProductId = 12
        item.ProductName = "Paper"
        retval.Add(item)

        item = New Product
        item.ProductId = 13
        item.ProductName = "Scissors"
        retval.Add(item)

        item = New Product
        item.ProductId = 14
        item.ProductName = "Heart"
        retval.Add(item)

        item = New Product
        item.ProductId = 15
        item.ProductName = "Spade"
        retval.Add(item)

        item = New Product
        item.ProductId = 16
        item.ProductName = "Club"
        retval.Add(item)

        item = New Product
        item.ProductId = 17
        item.ProductName = "Diamond"
        retval.Add(item)

        item = New Product
        item.ProductId = 18
        item.ProductName = "Knife"
        retval.Add(item)

        item = New Product
        item.ProductId = 19
        item.ProductName = "LivingRoom"
        retval.Add(item)

        Return retval

    End Function

    Public Function CanReadProperty(propertyName As String) As Boolean Implements Contracts.IBizService(Of BusinessContracts.IProduct).CanReadProperty

            'unncessary restricton
            If propertyName = "MoreInfo" Then
                Return False
            End If

            ' Names other than these two, including ProductName and ProductId, are readable.
            If propertyName = "InstanceState" Then
                Return False
            End If


            Return True
    End Function

    Public Function CreateNew() As BusinessContracts.IProduct Implements Contracts.IBizService(Of BusinessContracts.IProduct).CreateNew
        ' CreateExport returns a lifetime context whose Value is a new Product each time, since
        ' Product is a NonShared part.
        Return _creator.CreateExport().Value
    End Function
End Class
