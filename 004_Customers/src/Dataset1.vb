''' <summary>
''' The data of the ratio report CR_100: one table named table, a count (coutorvalues) for each
''' category name (labtext).
''' </summary>
Public Class Dataset1
    Inherits DataSet

    Public Sub New()
        Dim tbl As New DataTable("table")
        tbl.Columns.Add("coutorvalues", GetType(Integer))
        tbl.Columns.Add("labtext", GetType(String))
        Tables.Add(tbl)
    End Sub

End Class
