Imports System.ComponentModel.Composition
Imports Contracts

''' <summary>
''' Lists the items of the business type named on the command line, e.g. IInvoice, with each
''' readable property of their view models and their nested lists.
''' </summary>
Public Class Program

  <Import()>
  Public _typeRetriever As ITypeRetriever

  <Import()>
  Public _retriever As ITargetTypePartRetriever

  Public Shared Function Main(ByVal args As String()) As Integer
    Dim program As New Program
    PartInitializer.SatisfyImports(program)
    Try
      Dim bizType As Type = program._typeRetriever.GetTypeFromName(args.FirstOrDefault())
      Dim many As IViewModelMany = program._retriever.GetItem(Of IViewModelMany)(bizType)
      many.RetrieveMany(Nothing)
      Print(many, "")
      Return 0
    Catch ex As InvalidOperationException
      Console.Error.WriteLine(ex.Message)
      Return 1
    End Try
  End Function

  Private Shared Sub Print(ByVal many As IViewModelMany, ByVal indent As String)
    For Each item In many
      Console.WriteLine(indent & item.GetType().Name)
      For Each prop In item.GetType().GetProperties()
        If Not many.CanReadProperty(prop.Name) Then Continue For
        Dim value = prop.GetValue(item)
        If TypeOf value Is IViewModelMany Then
          Console.WriteLine(indent & "  " & prop.Name & ":")
          Print(value, indent & "    ")
        Else
          Console.WriteLine(indent & "  " & prop.Name & " = " & Convert.ToString(value))
        End If
      Next
    Next
  End Sub

End Class
