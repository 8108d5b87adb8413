Imports System.Data
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>The hospitals of the group.</summary>
    Public Class MultiHospitalBLL

        ''' <summary>The hospital rows that match every condition, with MultiHospitalName.</summary>
        Public Function RetrieveAsDt(ByVal criteria As Criteria) As DataTable
            Dim sql As String = "SELECT mh_code, mh_name AS MultiHospitalName FROM hospital"
            Dim values As New List(Of Object)
            For Each condition As CriteriaCondition In criteria.Conditions
                ' The first condition opens WHERE and its own conjunction is dropped. Each later
                ' condition is joined by its conjunction, or by AND when that is empty or Nothing.
                sql &= If(values.Count = 0, " WHERE ", " " & If(condition.Conjunction = "", "AND", condition.Conjunction) & " ")
                ' The placeholder number is the count of values so far, so two conditions give
                ' "... @p0 AND ... @p1". These match SqlHelper's positional parameter names.
                sql &= condition.Field & " " & condition.Operator & " @p" & values.Count
                values.Add(condition.Value)
            Next
            Return SqlHelper.GetDataTable(sql, values.ToArray())
        End Function
    End Class
End Namespace
