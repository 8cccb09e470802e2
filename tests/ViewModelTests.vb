Imports ViewModels

''' <summary>
''' View models of each business type, found and composed as the front end finds them.
''' </summary>
Public Class ViewModelTests

  Private ReadOnly _parts As New Parts

  <Fact>
  Public Sub RetrieveManyListsViewModelsAndPassesPropertyRulesThrough()
    ' Many calls RetrieveMany once, so the list starts with the two customers.
    Dim customers = _parts.Many(GetType(ICustomer))
    Assert.Equal({"Sam Spade", "Card Shark"}, customers.Cast(Of CustomerViewModel).Select(Function(c) c.CustomerName))
    ' A second call appends the same items again.
    customers.RetrieveMany(Nothing)
    Assert.Equal(4, customers.Count)

    Dim invoices = _parts.Many(GetType(IInvoice))
    Assert.False(invoices.CanReadProperty("MoreInfo"))
    Assert.True(invoices.CanReadProperty("CustomerName"))
    Assert.True(invoices.IsSearchProperty("InvoiceNumber"))
    Assert.False(invoices.IsSearchProperty("CustomerName"))
  End Sub

  <Fact>
  Public Sub CreateNewAddsAViewModelAroundANewModelFromTheService()
    Dim customers = _parts.Many(GetType(ICustomer))
    Dim created As CustomerViewModel = customers.CreateNew()
    ' Many has already loaded two customers, and CreateNew appends, so the new item becomes the
    ' third, at index 2.
    Assert.Equal(3, customers.Count)
    Assert.Same(created, customers(2))
    Assert.Equal(InstanceState.Created, created.InstanceState)
    created.CustomerName = "New"
    Assert.Equal("New", created.CustomerName)
  End Sub

  <Fact>
  Public Sub CreateNewOfAnItemWrapsItWithoutAddingIt()
    ' Taken directly from the retriever without calling RetrieveMany, so the list starts empty.
    Dim products As ProductViewModelMany = _parts.Retriever.GetItem(Of IViewModelMany)(GetType(IProduct))
    Dim item As New BusinessClasses.Product With {.ProductId = 5, .ProductName = "Stone"}
    Dim wrapped = products.CreateNew(item)
    Assert.Equal("Stone", wrapped.ProductName)
    Assert.Empty(products)
    wrapped.ProductName = "Pebble"
    ' The wrapper writes through to the model it wraps instead of holding a copy.
    Assert.Equal("Pebble", item.ProductName)
  End Sub

  <Fact>
  Public Sub UpdateAddsModifiedToTheFlagsAndDeleteMarksDeleted()
    Dim created As IViewModel = _parts.Many(GetType(ICustomer)).CreateNew()
    created.Update()
    ' Update adds Modified to the existing Created flag; the combined flags equal 5.
    Assert.Equal(InstanceState.Created Or InstanceState.Modified, created.InstanceState)
    Assert.Equal(5, CInt(created.InstanceState))
    created.Delete()
    ' Delete replaces the flags instead of adding to them.
    Assert.Equal(InstanceState.Deleted, created.InstanceState)

    Dim listed As IViewModel = _parts.Many(GetType(IProduct))(0)
    ' A listed item starts out Unchanged, so Update leaves it with Modified alone.
    Assert.Equal(InstanceState.Unchanged, listed.InstanceState)
    listed.Update()
    Assert.Equal(InstanceState.Modified, listed.InstanceState)
  End Sub

  <Fact>
  Public Sub RetrieveLoadsAndWrapsTheItemWithTheId()
    Dim customer As CustomerViewModel = _parts.Many(GetType(ICustomer))(0)
    ' Retrieve loads into the same view model: the returned item and customer both show the loaded
    ' name afterwards.
    Dim found = customer.Retrieve(41)
    Assert.Equal("Card Shark", found.CustomerName)
    Assert.Equal("Card Shark", customer.CustomerName)

    ' An unknown id returns Nothing and leaves the previously loaded id 41 in place.
    Assert.Null(customer.Retrieve(7))
    Assert.Equal(41, customer.CustomerId)
  End Sub

  <Fact>
  Public Sub InvoiceViewModelShowsCustomerNameAndLineItems()
    Dim invoice As InvoiceViewModel = _parts.Many(GetType(IInvoice))(0)
    Assert.Equal("Sam Spade", invoice.CustomerName)
    Assert.Equal({"Rock", "Paper", "Scissors"}, invoice.LineItems.Select(Function(l) l.ProductName))
    Assert.Equal({1.5, 2.5, 24.78}, invoice.LineItems.Select(Function(l) l.TotalCost))
    ' The lines are wrapped once, so a second read returns the same list.
    Assert.Same(invoice.LineItems, invoice.LineItems)
    Assert.Equal(3, invoice.LineItems.Count)

    ' CustomerName follows CustomerId, so changing the id changes the name that is shown.
    invoice.CustomerId = 41
    Assert.Equal("Card Shark", invoice.CustomerName)
    Dim line = invoice.LineItems(0)
    line.Count = 3
    line.Cost = 2.5
    ' TotalCost is Count times Cost: 3 × 2.5 = 7.5.
    Assert.Equal(7.5, line.TotalCost)
    line.ProductId = 99
    ' An unknown product id yields a message in place of a name instead of throwing.
    Assert.Equal("Product ID not found: 99", line.ProductName)
  End Sub

  <Fact>
  Public Sub LookupsMapIdsToNames()
    Dim customers = _parts.Retriever.GetItem(Of IViewModelLookup)(GetType(ICustomer))
    ' Ids 40 and 41 map to the two customers. An unknown id gives a "not found" message.
    Assert.Equal("Sam Spade", customers.Lookup(40))
    Assert.Equal("Customer ID not found: 7", customers.Lookup(7))
    Dim products = _parts.Retriever.GetItem(Of IViewModelLookup)(GetType(IProduct))
    Assert.Equal("Scissors", products.Lookup(13))
    Assert.Equal("Product ID not found: 99", products.Lookup(99))
  End Sub

End Class
