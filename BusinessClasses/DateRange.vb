' A validation attribute for a DateTime field or property: RangeAttribute converts both bound
' strings to DateTime and checks the value lies between them.
Imports System.ComponentModel.DataAnnotations

<AttributeUsage(AttributeTargets.Field Or AttributeTargets.Property, AllowMultiple:=False)> _
Public Class DateRange
    Inherits RangeAttribute

    Public Sub New(ByVal minimumString As String, ByVal maximumString As String)
        MyBase.New(GetType(DateTime), minimumString, maximumString) 'calls to base
    End Sub

    Protected Overrides Function IsValid(ByVal value As Object, ByVal validationContext As ValidationContext) As ValidationResult
        Return MyBase.IsValid(value, validationContext)
    End Function
End Class
