' A customer entity with an id and a name, exported under its standard contract as a NonShared MEF
' part, so every import or factory call gets a fresh instance, and tagged with BizClassAttribute
' for ICustomer.
Imports Contracts
Imports System.ComponentModel.Composition
Imports BusinessContracts

<BizClassAttribute(GetType(BusinessContracts.ICustomer))> _
<Export(GetType(ICustomerStandard))> _
<PartCreationPolicy(CreationPolicy.NonShared)> _
Public Class Customer
    Implements IBizClass, ICustomerStandard

    Public Property InstanceState As Contracts.InstanceState Implements Contracts.IBizClass.InstanceState

    Public Property CustomerId As Integer Implements BusinessContracts.ICustomerStandard.CustomerId

    Public Property CustomerName As String Implements BusinessContracts.ICustomerStandard.CustomerName

End Class
