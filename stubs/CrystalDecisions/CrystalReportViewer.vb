' Stands in for Crystal Reports' CrystalDecisions.Windows.Forms.CrystalReportViewer: an empty control
' that keeps the report it is given and the settings the designer makes; it draws nothing.
Namespace Global.CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.Control

        Public Property ReportSource() As Object
        Public Property ActiveViewIndex() As Integer
        Public Property DisplayGroupTree() As Boolean
        Public Property DisplayToolbar() As Boolean
        Public Property ShowCloseButton() As Boolean
        Public Property ShowGotoPageButton() As Boolean
        Public Property ShowGroupTreeButton() As Boolean
        Public Property ShowPageNavigateButtons() As Boolean
        Public Property ShowRefreshButton() As Boolean
        Public Property ShowTextSearchButton() As Boolean
    End Class

End Namespace
