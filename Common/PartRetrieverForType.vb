' Composes itself in the constructor, so the two ImportMany collections hold the exports of T, one
' with typed metadata and one with raw metadata dictionaries. GetItem filters the typed set by the
' predicate and returns the value of the first match, or Nothing when none match. Because the
' exports are Lazy, filtering reads only metadata, and a part is created only when its Value is
' read.
Imports System.ComponentModel.Composition
Imports System
Imports System.Linq
Imports System.Text

Public Class PartRetrieverForType(Of T, TComposition)

#Region "Constructor"
  Public Sub New()
    PartInitializer.SatisfyImports(Me)
  End Sub

#End Region

#Region "Methods"
  ''' <summary>
  ''' Writes one line per export: the part's type name, then each metadata entry as Key(value), with
  ''' &lt;null&gt; for a null value. Reading Value creates every part.
  ''' </summary>
  Private Function Report() As String
    Dim result As New StringBuilder
    result.AppendLine(GetType(TComposition).Name)
    For Each lazyItem In _setTest
      result.Append(lazyItem.Value.GetType().Name & " : ")
      For Each item In lazyItem.Metadata

        result.Append(item.Key & "(")
        If item.Value Is Nothing Then
          result.Append("<null>) : ")
        Else
          result.Append(item.Value.ToString & ") : ")
        End If
      Next
      result.AppendLine("")
    Next

    Return result.ToString
  End Function

  Public Function GetItem(ByVal predicate As Func(Of TComposition, Boolean)) As T
    Dim matches = (From i In _set
                   Where predicate(i.Metadata)
                   Select i)

    ' Count only reads metadata, so no part is created unless there is a match.
    If matches.Count = 0 Then
      Return Nothing
    Else
      Return matches.First.Value
    End If
  End Function
#End Region

#Region "Members"
  <ImportMany()>
  Public _set As IEnumerable(Of Lazy(Of T, TComposition))


  <ImportMany()>
  Public _setTest As IEnumerable(Of Lazy(Of T, IDictionary(Of String, Object)))
#End Region

End Class
