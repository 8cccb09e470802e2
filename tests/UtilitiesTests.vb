Imports System.ComponentModel.DataAnnotations

Public Class UtilitiesTests

  <Fact>
  Public Sub IsEnumerableNotStringExcludesString()
    ' String is enumerable over its characters, yet it is excluded. Integer is excluded because it
    ' is not enumerable at all.
    Assert.False(Common.Utilities.IsEnumerableNotString(GetType(String)))
    Assert.False(Common.Utilities.IsEnumerableNotString(GetType(Integer)))
    Assert.True(Common.Utilities.IsEnumerableNotString(GetType(ViewModels.InvoiceLineItemViewModelMany)))
  End Sub

  <Fact>
  Public Sub EqualsIgnoreCaseIgnoresCaseOnly()
    Assert.True(Common.Utilities.EqualsIgnoreCase("IInvoice", "iINVOICE"))
    Assert.False(Common.Utilities.EqualsIgnoreCase("IInvoice", "IInvoices"))
    ' Comparing against Nothing gives False without throwing.
    Assert.False(Common.Utilities.EqualsIgnoreCase("IInvoice", Nothing))
  End Sub

  <Fact>
  Public Sub DateRangeAcceptsDatesWithinItsBoundsOnly()
    ' The bounds are given as strings, and both are inclusive of the year 2010.
    Dim range As New BusinessClasses.DateRange("2010-01-01", "2010-12-31")
    Dim context As New ValidationContext(New Object())
    ' The date literal reads month/day/year, so this is June 1, which lies inside the range. The
    ' next date is one day past the upper bound.
    Assert.Same(ValidationResult.Success, range.GetValidationResult(#6/1/2010#, context))
    Assert.NotSame(ValidationResult.Success, range.GetValidationResult(#1/1/2011#, context))
  End Sub

End Class
