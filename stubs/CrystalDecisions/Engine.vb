' Stand-in for the Crystal Reports runtime, namespace CrystalDecisions.CrystalReports.Engine: a report keeps what it is handed and prints it as plain text; no .rpt layout is loaded or rendered.
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Linq
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>
    ''' A report: its data source, record selection formula, title and parameter values, shown by the
    ''' viewer and printed by PrintToPrinter as plain lines of text.
    ''' </summary>
    Public Class ReportDocument
        Inherits Component

        ''' <summary>The DataSet handed to SetDataSource (Nothing until then).</summary>
        Public ReadOnly Property DataSource As DataSet
        Public Property RecordSelectionFormula As String = ""
        Public ReadOnly Property SummaryInfo As New SummaryInfo()
        Public ReadOnly Property DataDefinition As New DataDefinition()
        Public ReadOnly Property ReportDefinition As New ReportDefinition()
        Public ReadOnly Property PrintOptions As New PrintOptions()

        ''' <summary>Closes the report. The stand-in loads no .rpt file, so there is nothing to release.</summary>
        Public Sub Close()
        End Sub

        Public Sub SetDataSource(ByVal dataSet As DataSet)
            _DataSource = dataSet
        End Sub

        ''' <summary>
        ''' The report reads no database of its own here: it shows only the data source it was handed,
        ''' so the logon is accepted and not used.
        ''' </summary>
        Public Sub SetDatabaseLogon(ByVal user As String, ByVal password As String, ByVal server As String, ByVal database As String)
        End Sub

        ''' <summary>
        ''' Prints the report's text on PrintOptions.PrinterName, or on the default printer when that is
        ''' empty. Pages startPageN to endPageN; 0 for both prints every page.
        ''' </summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            Dim job As New TextPrintJob(ContentLines(), startPageN, endPageN)
            Using document As New PrintDocument()
                document.DocumentName = Me.GetType().Name
                document.PrintController = New StandardPrintController()
                If Not String.IsNullOrEmpty(PrintOptions.PrinterName) Then
                    document.PrinterSettings.PrinterName = PrintOptions.PrinterName
                End If
                document.PrinterSettings.Copies = CShort(Math.Max(1, nCopies))
                document.PrinterSettings.Collate = collated
                AddHandler document.BeginPrint, AddressOf job.BeginPrint
                AddHandler document.PrintPage, AddressOf job.PrintPage
                document.Print()
            End Using
        End Sub

        ''' <summary>What the report was given, line by line: name, title, formula, parameters, then each table's rows.</summary>
        Friend Function ContentLines() As List(Of String)
            Dim lines As New List(Of String) From {
                "Report: " & Me.GetType().Name,
                "Title: " & Plain(SummaryInfo.ReportTitle),
                "Record selection formula: " & Plain(RecordSelectionFormula)
            }
            For Each field As ParameterFieldDefinition In DataDefinition.ParameterFields
                lines.Add("Parameter " & field.Name & ": " & String.Join(", ", field.CurrentValues.Select(Function(v) Plain(v.Value))))
            Next
            If DataSource IsNot Nothing Then
                For Each table As DataTable In DataSource.Tables
                    lines.Add("")
                    lines.Add("Table " & table.TableName & ": " & table.Rows.Count & " rows")
                    lines.Add(String.Join(" | ", table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName)))
                    For Each row As DataRow In table.Rows
                        lines.Add(String.Join(" | ", row.ItemArray.Select(Function(v) Plain(v))))
                    Next
                Next
            End If
            Return lines
        End Function

        Private Shared Function Plain(ByVal value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            Dim bytes = TryCast(value, Byte())
            If bytes IsNot Nothing Then Return "[" & bytes.Length & " bytes]"
            Return Convert.ToString(value).Replace(vbCrLf, " / ").Replace(vbCr, " / ").Replace(vbLf, " / ")
        End Function

    End Class

    ''' <summary>Base of the report classes generated for each .rpt file.</summary>
    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property ResourceName As String
        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String
    End Class

    Public Class SummaryInfo
        Public Property ReportTitle As String = ""
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String = ""
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New ParameterFieldDefinitions()
    End Class

    ''' <summary>
    ''' The report's parameters. No .rpt layout declares them here, so a parameter comes into being the
    ''' first time a caller names it.
    ''' </summary>
    Public Class ParameterFieldDefinitions
        Implements IEnumerable(Of ParameterFieldDefinition)

        Private ReadOnly _fields As New List(Of ParameterFieldDefinition)

        Default Public ReadOnly Property Item(ByVal fieldName As String) As ParameterFieldDefinition
            Get
                Dim field = _fields.FirstOrDefault(Function(f) String.Equals(f.Name, fieldName, StringComparison.OrdinalIgnoreCase))
                If field Is Nothing Then
                    field = New ParameterFieldDefinition(fieldName)
                    _fields.Add(field)
                End If
                Return field
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ParameterFieldDefinition
            Get
                Return _fields(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of ParameterFieldDefinition) Implements IEnumerable(Of ParameterFieldDefinition).GetEnumerator
            Return _fields.GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class ParameterFieldDefinition
        Implements IParameterField

        Private _applied As New ParameterValues()

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String Implements IParameterField.Name

        ''' <summary>A copy of the applied values; adding to it changes nothing until ApplyCurrentValues.</summary>
        Public ReadOnly Property CurrentValues As ParameterValues Implements IParameterField.CurrentValues
            Get
                Return Copy(_applied)
            End Get
        End Property

        Public Sub ApplyCurrentValues(ByVal currentValues As ParameterValues)
            _applied = Copy(currentValues)
        End Sub

        Private Shared Function Copy(ByVal values As ParameterValues) As ParameterValues
            Dim result As New ParameterValues()
            For Each value In values
                result.Add(value)
            Next
            Return result
        End Function
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New Sections()
    End Class

    ''' <summary>The report's sections by position; without a .rpt layout there are none.</summary>
    Public Class Sections
        Private ReadOnly _sections As New List(Of Section)

        Default Public ReadOnly Property Item(ByVal index As Integer) As Section
            Get
                Return _sections(index)
            End Get
        End Property
    End Class

    Public Class Section
    End Class

    ''' <summary>Lays lines of text onto pages: long lines wrapped to the page width, pages counted from 1.</summary>
    Friend Class TextPrintJob
        Private ReadOnly _lines As List(Of String)
        Private ReadOnly _firstPage As Integer
        Private ReadOnly _lastPage As Integer
        Private _pageLines As List(Of String)
        Private _next As Integer
        Private _page As Integer

        Friend Sub New(ByVal lines As List(Of String), ByVal firstPage As Integer, ByVal lastPage As Integer)
            _lines = lines
            _firstPage = Math.Max(1, firstPage)
            _lastPage = lastPage
        End Sub

        Friend Sub BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs)
            _pageLines = Nothing
        End Sub

        Friend Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            ' The page's bounds are in 1/100 inch; Mono's printing Graphics draws in points (1/72 inch).
            Dim scale As Single = If(Type.GetType("Mono.Runtime") Is Nothing, 1.0F, 0.72F)
            Dim area As New RectangleF(e.MarginBounds.Left * scale, e.MarginBounds.Top * scale, e.MarginBounds.Width * scale, e.MarginBounds.Height * scale)
            Using font As New Font(FontFamily.GenericMonospace, 9.0F)
                Dim lineHeight = font.GetHeight(e.Graphics)
                Dim perPage = Math.Max(1, CInt(Math.Floor(area.Height / lineHeight)))
                If _pageLines Is Nothing Then
                    Dim charWidth = e.Graphics.MeasureString(New String("M"c, 20), font).Width / 20
                    _pageLines = Wrap(Math.Max(20, CInt(Math.Floor(area.Width / charWidth))))
                    _page = _firstPage
                    _next = Math.Min(_pageLines.Count, (_page - 1) * perPage)
                End If
                Dim y As Single = area.Top
                For i = 1 To perPage
                    If _next >= _pageLines.Count Then Exit For
                    e.Graphics.DrawString(_pageLines(_next), font, Brushes.Black, area.Left, y)
                    y += lineHeight
                    _next += 1
                Next
                e.HasMorePages = _next < _pageLines.Count AndAlso (_lastPage <= 0 OrElse _page < _lastPage)
                _page += 1
            End Using
        End Sub

        Private Function Wrap(ByVal width As Integer) As List(Of String)
            Dim result As New List(Of String)
            For Each line In _lines
                Do While line.Length > width
                    result.Add(line.Substring(0, width))
                    line = line.Substring(width)
                Loop
                result.Add(line)
            Next
            Return result
        End Function
    End Class

End Namespace
