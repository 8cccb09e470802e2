''' <summary>
''' The business services, each found by its business type.
''' </summary>
Public Class ServiceTests

  Private ReadOnly _parts As New Parts

  ''' <summary>
  ''' The retriever returns a non-generic IBizService for GetType(T). The return converts it to
  ''' IBizService(Of T), so the typed calls below need the part for T to implement that generic
  ''' form.
  ''' </summary>
  Private Function Service(Of T)() As IBizService(Of T)
    Return _parts.Retriever.GetItem(Of IBizService)(GetType(T))
  End Function

  <Fact>
  Public Sub CustomerServiceListsCreatesAndReportsProperties()
    Dim svc = Service(Of ICustomer)()
    ' Sequence equality, so both the order and the count of the listed customers matter.
    Assert.Equal({"Sam Spade", "Card Shark"}, svc.RetrieveList(Nothing).Select(Function(c) c.CustomerName))
    Dim created = svc.CreateNew()
    Assert.IsAssignableFrom(Of ICustomerStandard)(created)
    ' Each CreateNew call makes a distinct instance.
    Assert.NotSame(created, svc.CreateNew())
    Assert.True(svc.CanReadProperty("CustomerName"))
    Assert.False(svc.CanReadProperty("InstanceState"))
    Assert.True(svc.IsSearchProperty("CustomerName"))
    Assert.False(svc.IsSearchProperty("InvoiceDate"))
  End Sub

  <Fact>
  Public Sub InvoiceServiceListsCreatesAndReportsProperties()
    Dim svc = Service(Of IInvoice)()
    Dim invoices = svc.RetrieveList(Nothing)
    Assert.Equal({100, 101, 102}, invoices.Select(Function(i) i.InvoiceId))
    ' Line counts per invoice are 3, 3 and 2, totalling the eight line items listed at the test
    ' below.
    Assert.Equal({3, 3, 2}, invoices.Select(Function(i) CType(i, IInvoiceStandard).LineItems.Count))
    Assert.IsAssignableFrom(Of IInvoiceStandard)(svc.CreateNew())
    Assert.False(svc.CanReadProperty("MoreInfo"))
    Assert.True(svc.CanReadProperty("IsPaid"))
    Assert.True(svc.IsSearchProperty("InvoiceNumber"))
    Assert.True(svc.IsSearchProperty("InvoiceDate"))
    ' Property names match case-sensitively, so the lowercase name is rejected.
    Assert.False(svc.IsSearchProperty("invoicenumber"))
  End Sub

  <Fact>
  Public Sub InvoiceLineItemServiceListsTheLinesOfTheInvoices()
    Dim svc = Service(Of IInvoiceLineItem)()
    Dim lines = svc.RetrieveList(Nothing).Cast(Of IInvoiceLineItemStandard)()
    Assert.Equal({11, 12, 13, 11, 12, 13, 11, 12}, lines.Select(Function(l) l.ProductId))
    Assert.Equal(1234.56, lines.Last().Cost)
    Assert.IsAssignableFrom(Of IInvoiceLineItemStandard)(svc.CreateNew())
    Assert.True(svc.CanReadProperty("MoreInfo"))
    Assert.False(svc.CanReadProperty("InstanceState"))
    Assert.True(svc.IsSearchProperty("ProductName"))
  End Sub

  <Fact>
  Public Sub ProductServiceListsCreatesAndReportsProperties()
    Dim svc = Service(Of IProduct)()
    Dim products = svc.RetrieveList(Nothing)
    ' Enumerable.Range(11, 9) yields the ids 11 through 19. products(2) is therefore the item with
    ' id 13.
    Assert.Equal(Enumerable.Range(11, 9), products.Select(Function(p) p.ProductId))
    Assert.Equal("Scissors", products(2).ProductName)
    Assert.IsAssignableFrom(Of IProductStandard)(svc.CreateNew())
    Assert.False(svc.CanReadProperty("InstanceState"))
    Assert.True(svc.IsSearchProperty("ProductName"))
    ' A Nothing name gives False rather than throwing.
    Assert.False(svc.IsSearchProperty(Nothing))
  End Sub

End Class
