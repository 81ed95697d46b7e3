Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The ratio report of the analysis window (visit motives, negotiation statuses, inquiry
''' contents): its parameters are titel, employee and categroy, its data the table table of
''' Dataset1 (coutorvalues, labtext).
''' </summary>
Public Class CR_100
    Inherits ReportClass

    Public Sub New()
        MyBase.New
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "CR_100.rpt"
        End Get
        Set(value As String)
            ' Do nothing
        End Set
    End Property
End Class
