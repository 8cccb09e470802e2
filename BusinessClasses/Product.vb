' A product entity with an id and a name, exported under its standard contract as a NonShared MEF
' part and tagged with BizClassAttribute for IProduct.
Imports Contracts
Imports System.ComponentModel.Composition
Imports BusinessContracts

<Export(GetType(IProductStandard))> _
<PartCreationPolicy(CreationPolicy.NonShared)> _
<BizClassAttribute(GetType(BusinessContracts.IProduct))> _
Public Class Product
    Implements BusinessContracts.IProductStandard, IBizClass

    Public Property InstanceState As Contracts.InstanceState Implements Contracts.IBizClass.InstanceState
    Public Property ProductId As Integer Implements BusinessContracts.IProductStandard.ProductId
    Public Property ProductName As String Implements BusinessContracts.IProductStandard.ProductName
End Class
