' A base for view models that wrap one business model of contract T and fetch their IBizService on
' first use through the target-type retriever. A view model is either handed an existing model or
' asks the service for a new one, which is marked Created. Delete and Update only change the
' model's InstanceState flags. Retrieve scans the service's list and re-wraps the item whose id
' matches.
Imports Contracts
Imports System.ComponentModel.Composition

Public MustInherit Class ViewModelBase(Of T As ICoreBiz, TModelContract As T)
  Implements Contracts.IViewModel(Of T)
  Implements ICoreBiz

#Region "Members"
  ''' <summary>
  ''' Nothing until one of the Initialize overloads runs. Delete, Update and every InstanceState
  ''' member dereference it.
  ''' </summary>
  Private _model As TModelContract
  Private _service As IBizService(Of T)

#End Region

#Region "Constructor"

#End Region

#Region "Properties"

  Public Sub New()

  End Sub

  Public Sub Initialize(ByVal model As T) Implements IViewModel(Of T).Initialize
    Me._model = model
  End Sub
  ''' <summary>
  ''' Needs _retriever composed first, because Service resolves the business service through it.
  ''' </summary>
  Friend Sub Initialize() Implements IViewModel.Initialize
    Me._model = Service.CreateNew
    Me._model.InstanceState = InstanceState.Created
  End Sub

  <Import()>
  Public _retriever As ITargetTypePartRetriever

  Protected ReadOnly Property Model As TModelContract
    Get
      Return _model
    End Get
  End Property


  Protected ReadOnly Property Service As IBizService(Of T)
    Get
      ' Resolved once and then cached; the lookup uses T's exact type as the metadata target.
      If Me._service Is Nothing Then
        Me._service = _retriever.GetItem(Of IBizService)(GetType(T))
      End If

      Return Me._service
    End Get
  End Property

#End Region

#Region "Methods"
  ''' <summary>
  ''' Only flags the model. Removing it is left to whatever later handles Deleted.
  ''' </summary>
  Public Sub Delete() Implements IViewModel(Of T).Delete
    Me._model.InstanceState = InstanceState.Deleted
  End Sub

  Public ReadOnly Property InstanceState As InstanceState Implements IViewModel(Of T).InstanceState
    Get
      Return Me._model.InstanceState
    End Get
  End Property

  Private Property InstanceStateInternal As InstanceState Implements ICoreBiz.InstanceState
    Get
      Return Me._model.InstanceState
    End Get
    Set(ByVal value As InstanceState)
      Me._model.InstanceState = value
    End Set
  End Property

  Public Sub Update() Implements IViewModel(Of T).Update
    ' The Or keeps any existing flags, so a Created item stays Created and also becomes Modified.
    Me._model.InstanceState = Me._model.InstanceState Or InstanceState.Modified
  End Sub

  ''' <summary>
  ''' Finds the item by the id property named after the business type, e.g. ICustomer.CustomerId;
  ''' an unknown id returns Nothing and leaves the wrapped model as it was.
  ''' </summary>
  Public Function Retrieve(ByVal id As Integer) As T Implements IViewModel(Of T).Retrieve
    ' Substring(1) drops the first letter of the contract's name, so ICustomer looks up
    ' CustomerId; a type with no such property leaves idProperty Nothing.
    Dim idProperty = GetType(T).GetProperty(GetType(T).Name.Substring(1) & "Id")
    ' RetrieveList is called with no filter and scanned in order, and the first item whose id
    ' equals the argument wins.
    Dim item As T = Service.RetrieveList(Nothing).FirstOrDefault(Function(i) idProperty.GetValue(i) = id)
    If item IsNot Nothing Then
      Initialize(item)
    End If
    Return item
  End Function
#End Region

End Class
