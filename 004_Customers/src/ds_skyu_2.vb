''' <summary>
''' The data of the sales list CR_SKYU: one table named skyu, the totals of the bills of each
''' customer or staff member (name).
''' </summary>
Public Class ds_skyu_2
    Inherits DataSet

    Public Sub New()
        Dim tbl As New DataTable("skyu")
        tbl.Columns.Add("name", GetType(String))
        tbl.Columns.Add("SUM_TOTAL_SUM", GetType(Decimal))
        tbl.Columns.Add("TAX_SUM", GetType(Decimal))
        tbl.Columns.Add("SUM_TOTAL_TAXIN_SUM", GetType(Decimal))
        Tables.Add(tbl)
    End Sub

End Class
