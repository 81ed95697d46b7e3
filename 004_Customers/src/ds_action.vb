''' <summary>
''' The data of the report CR_action: one table named element1, the count of responses
''' (COUNT_VALUE) for each response (RESPONSE_NAME) to each guidance or sales activity
''' (EVENT_NAME, EVENT_ID).
''' </summary>
Public Class ds_action
    Inherits DataSet

    Public Sub New()
        Dim tbl As New DataTable("element1")
        tbl.Columns.Add("COUNT_VALUE", GetType(Integer))
        tbl.Columns.Add("RESPONSE_NAME", GetType(String))
        tbl.Columns.Add("EVENT_NAME", GetType(String))
        tbl.Columns.Add("EVENT_ID", GetType(Decimal))
        Tables.Add(tbl)
    End Sub

End Class
