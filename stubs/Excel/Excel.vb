' Stands in for Microsoft Excel driven through COM (Excel.Application and the workbook objects the
' template import uses): opens a workbook with ExcelDataReader to learn its sheet names.
Imports System.IO
Imports ExcelDataReader

Namespace Global.Excel

    Public Class Application
        Private mWorkbooks As New Workbooks
        Private mVisible As Boolean

        Public ReadOnly Property Workbooks() As Workbooks
            Get
                Return mWorkbooks
            End Get
        End Property

        Public Property Visible() As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
            End Set
        End Property

        ''' <summary>
        ''' No program is running, so there is nothing to end.
        ''' </summary>
        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        ''' <summary>
        ''' Reads the workbook's sheet names (.xls or .xlsx); the file is closed again at once.
        ''' </summary>
        Public Function Open(ByVal Filename As String) As Workbook
            Dim book As New Workbook
            Using stream As FileStream = File.Open(Filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                    Do
                        book.Worksheets.Add(New Worksheet(reader.Name))
                    Loop While reader.NextResult()
                End Using
            End Using
            Return book
        End Function
    End Class

    Public Class Workbook
        Private mWorksheets As New Sheets

        Public ReadOnly Property Worksheets() As Sheets
            Get
                Return mWorksheets
            End Get
        End Property

        ''' <summary>
        ''' The file was closed when it was read, and nothing is ever saved.
        ''' </summary>
        Public Sub Close(ByVal SaveChanges As Object)
        End Sub
    End Class

    ''' <summary>
    ''' The workbook's sheets, numbered from 1 as in Excel.
    ''' </summary>
    Public Class Sheets
        Private mSheets As New List(Of Worksheet)

        Public ReadOnly Property Count() As Integer
            Get
                Return mSheets.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Object
            Get
                Return mSheets(Index - 1)
            End Get
        End Property

        Friend Sub Add(ByVal sheet As Worksheet)
            mSheets.Add(sheet)
        End Sub
    End Class

    Public Class Worksheet
        Private mName As String

        Friend Sub New(ByVal name As String)
            mName = name
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return mName
            End Get
        End Property
    End Class

End Namespace
