' Stands in for Crystal Reports' CrystalDecisions.CrystalReports.Engine (a Windows-only report
' renderer). A report keeps the DataSet and the parameter values the code hands it; nothing is
' rendered.
Imports System.Collections.ObjectModel
Imports CrystalDecisions.Shared

Namespace Global.CrystalDecisions.CrystalReports.Engine

    ''' <summary>
    ''' A report: its sections, its parameter fields and the data source last set.
    ''' </summary>
    Public Class ReportDocument
        Inherits System.ComponentModel.Component

        Private mReportDefinition As New ReportDefinition
        Private mDataDefinition As New DataDefinition
        Private mDataSource As DataSet

        Public ReadOnly Property ReportDefinition() As ReportDefinition
            Get
                Return mReportDefinition
            End Get
        End Property

        Public ReadOnly Property DataDefinition() As DataDefinition
            Get
                Return mDataDefinition
            End Get
        End Property

        ''' <summary>
        ''' The DataSet given to SetDataSource (Nothing before).
        ''' </summary>
        Public ReadOnly Property DataSource() As DataSet
            Get
                Return mDataSource
            End Get
        End Property

        Public Sub SetDataSource(ByVal dataSet As DataSet)
            mDataSource = dataSet
        End Sub
    End Class

    ''' <summary>
    ''' Base of the typed report classes; each names the layout it loads.
    ''' </summary>
    Public Class ReportClass
        Inherits ReportDocument

        Private mResourceName As String = ""

        Public Overridable Property ResourceName() As String
            Get
                Return mResourceName
            End Get
            Set(ByVal value As String)
                mResourceName = value
            End Set
        End Property
    End Class

    Public Class ReportDefinition
        Private mSections As New Sections

        Public ReadOnly Property Sections() As Sections
            Get
                Return mSections
            End Get
        End Property
    End Class

    Public Class Sections
        Inherits Collection(Of Section)
    End Class

    Public Class Section
    End Class

    Public Class DataDefinition
        Private mParameterFields As New ParameterFieldDefinitions

        Public ReadOnly Property ParameterFields() As ParameterFieldDefinitions
            Get
                Return mParameterFields
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The report's parameter fields. With no layout to declare them, a field is made the first
    ''' time its name is asked for; by index they come in that order.
    ''' </summary>
    Public Class ParameterFieldDefinitions
        Private mFields As New List(Of ParameterFieldDefinition)

        Default Public ReadOnly Property Item(ByVal index As Integer) As ParameterFieldDefinition
            Get
                Return mFields(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal fieldName As String) As ParameterFieldDefinition
            Get
                For Each field As ParameterFieldDefinition In mFields
                    If field.Name = fieldName Then
                        Return field
                    End If
                Next
                Dim newField As New ParameterFieldDefinition(fieldName)
                mFields.Add(newField)
                Return newField
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One parameter field and the values last applied to it.
    ''' </summary>
    Public Class ParameterFieldDefinition
        Implements IParameterField

        Private mName As String
        Private mCurrentValues As New ParameterValues

        Public Sub New(ByVal name As String)
            mName = name
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return mName
            End Get
        End Property

        Public ReadOnly Property CurrentValues() As ParameterValues
            Get
                Return mCurrentValues
            End Get
        End Property

        Public Sub ApplyCurrentValues(ByVal currentValues As ParameterValues)
            mCurrentValues = currentValues
        End Sub
    End Class

End Namespace
