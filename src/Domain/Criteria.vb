Imports System.Collections.Generic

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Conditions for a lookup: field and operator come from the code, the value goes into the
    ''' query as a parameter. Each condition joins the ones before it with its conjunction (AND
    ''' when empty).
    ''' </summary>
    Public Class Criteria
        Public ReadOnly Property Conditions As New List(Of CriteriaCondition)

        Public Sub Add(ByVal field As String, ByVal [operator] As String, ByVal value As Object, ByVal conjunction As String)
            Conditions.Add(New CriteriaCondition With {.Field = field, .Operator = [operator], .Value = value, .Conjunction = conjunction})
        End Sub
    End Class

    Public Class CriteriaCondition
        Public Property Field As String
        Public Property [Operator] As String
        Public Property Value As Object
        Public Property Conjunction As String
    End Class
End Namespace
