''' <summary>
''' Checks that composing a Parts object fills its imports with the concrete retrievers, and that
''' those retrievers resolve business types and their parts. TypeRetriever matches names exactly,
''' including case, and throws InvalidOperationException with the message "Type not found" for a
''' name it does not know. TargetTypePartRetriever finds a part by Type or by name, and falls back
''' to the default part only when useDefault is True and no part for that type exists. PartRetriever
''' returns Nothing when no part's metadata passes the predicate. xUnit creates a new instance for
''' each test, so each test gets its own freshly composed Parts.
''' </summary>
Public Class CompositionTests

  Private ReadOnly _parts As New Parts

  <Fact>
  Public Sub SatisfyImportsFillsImportsFromTheApplicationsAssemblies()
    Assert.IsType(Of Common.TypeRetriever)(_parts.TypeRetriever)
    Assert.IsType(Of Common.TargetTypePartRetriever)(_parts.Retriever)
    Assert.IsType(Of Common.PartRetriever)(_parts.PartRetriever)
  End Sub

  <Fact>
  Public Sub TypeRetrieverResolvesABusinessTypeFromItsName()
    Assert.Same(GetType(IInvoice), _parts.TypeRetriever.GetTypeFromName("IInvoice"))
    Assert.Equal("Type not found", Assert.Throws(Of InvalidOperationException)(Function() _parts.TypeRetriever.GetTypeFromName("IOrder")).Message)
    ' The match is case-sensitive.
    Assert.Throws(Of InvalidOperationException)(Function() _parts.TypeRetriever.GetTypeFromName("iinvoice"))
  End Sub

  <Fact>
  Public Sub TargetTypePartRetrieverFindsThePartForABusinessType()
    Assert.IsType(Of BusinessClasses.CustomerService)(_parts.Retriever.GetItem(Of IBizService)(GetType(ICustomer)))
    Assert.IsType(Of BusinessClasses.ProductService)(_parts.Retriever.GetItem(Of IBizService)("IProduct"))
    Assert.IsType(Of ViewModels.InvoiceViewModelMany)(_parts.Retriever.GetItem(Of IViewModelMany)("IInvoice", False))
  End Sub

  <Fact>
  Public Sub TargetTypePartRetrieverFallsBackToTheDefaultPartOnlyWhenAsked()
    Assert.Null(_parts.Retriever.GetItem(Of IEditView)(GetType(ICustomer)))
    Assert.Null(_parts.Retriever.GetItem(Of IEditView)("ICustomer"))
    Assert.IsType(Of DefaultEditView)(_parts.Retriever.GetItem(Of IEditView)(GetType(ICustomer), True))
    Assert.IsType(Of DefaultEditView)(_parts.Retriever.GetItem(Of IEditView)("ICustomer", True))
    ' A part for the type wins over the default.
    Assert.IsType(Of BusinessClasses.InvoiceService)(_parts.Retriever.GetItem(Of IBizService)(GetType(IInvoice), True))
  End Sub

  <Fact>
  Public Sub PartRetrieverFindsThePartWhoseMetadataPassesThePredicate()
    Dim service = _parts.PartRetriever.GetItem(Of IBizService, IBizServiceComposition)(Function(m) m.TargetType Is GetType(IInvoiceLineItem))
    Assert.IsType(Of BusinessClasses.InvoiceLineItemService)(service)
    Assert.Null(_parts.PartRetriever.GetItem(Of IBizService, IBizServiceComposition)(Function(m) m.TargetType Is GetType(IInvoiceStandard)))
  End Sub

End Class
