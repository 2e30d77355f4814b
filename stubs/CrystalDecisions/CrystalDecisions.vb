' Stand-in for the Crystal Reports runtime (CrystalDecisions.*), which is a Windows-only renderer
' that cannot be had here. It is not a report engine: a report keeps the data source and the
' parameter values it is given and, when exported, printed or shown, writes or shows them as
' plain text, so that a run can see what the report was given. Only the members the program calls.
Option Strict On
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.IO
Imports System.Text

Namespace CrystalDecisions.Shared
    Public Interface IParameterField
        ReadOnly Property Name As String
    End Interface
    Public Class ExportOptions
    End Class
    Public Class RequestContext
    End Class
    Public Class ConnectionInfo
    End Class
    Public Enum ExportFormatType
        NoFormat = 0
        CrystalReport = 1
        RichText = 2
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
        HTML32 = 6
        HTML40 = 7
    End Enum
End Namespace

Namespace CrystalDecisions.ReportSource
    Public Interface ICachedReport
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
        Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(request As CrystalDecisions.Shared.RequestContext) As String
    End Interface
    Public Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromHours(6)
    End Class
End Namespace

Namespace CrystalDecisions.CrystalReports.Engine
    Public Class Section
        Public ReadOnly Property Index As Integer
        Public Sub New(index As Integer)
            Me.Index = index
        End Sub
    End Class

    Public Class Sections
        Private ReadOnly items As New Dictionary(Of Integer, Section)
        Default Public ReadOnly Property Item(index As Integer) As Section
            Get
                If Not items.ContainsKey(index) Then items(index) = New Section(index)
                Return items(index)
            End Get
        End Property
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New Sections
    End Class

    Public Class ParameterFieldDefinition
        Implements CrystalDecisions.Shared.IParameterField
        Public ReadOnly Property Name As String Implements CrystalDecisions.Shared.IParameterField.Name
        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    ''' <summary>The report's parameters, in the order they were first given (or asked for by position).</summary>
    Public Class ParameterFieldDefinitions
        Private ReadOnly owner As ReportDocument
        Public Sub New(owner As ReportDocument)
            Me.owner = owner
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As ParameterFieldDefinition
            Get
                ' Positions past the names given so far get invented names Parameter0, Parameter1
                ' and so on in this stub, while Crystal Reports only has the parameters the report
                ' defines and fails on a position past them.
                While owner.ParameterNames.Count <= index
                    owner.ParameterNames.Add("Parameter" & owner.ParameterNames.Count)
                End While
                Return New ParameterFieldDefinition(owner.ParameterNames(index))
            End Get
        End Property
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As ParameterFieldDefinitions
        Public Sub New(owner As ReportDocument)
            ParameterFields = New ParameterFieldDefinitions(owner)
        End Sub
    End Class

    Public Class ReportDocument
        Inherits Component

        Friend ReadOnly ParameterNames As New List(Of String)
        Private ReadOnly values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Public ReadOnly Property ReportDefinition As New ReportDefinition
        Public ReadOnly Property DataDefinition As DataDefinition
        ''' <summary>What SetDataSource was given.</summary>
        Public ReadOnly Property DataSource As Object

        Public Sub New()
            DataDefinition = New DataDefinition(Me)
        End Sub

        Public Sub SetDataSource(dataSource As Object)
            _DataSource = dataSource
        End Sub

        Public Sub SetParameterValue(name As String, value As Object)
            ' Any name is accepted and added in this stub, while Crystal Reports rejects a
            ' parameter name the report does not define.
            If Not ParameterNames.Contains(name) Then ParameterNames.Add(name)
            values(name) = value
        End Sub

        ''' <summary>The value given to a parameter, or Nothing.</summary>
        Public Function ParameterValue(name As String) As Object
            Dim value As Object = Nothing
            values.TryGetValue(name, value)
            Return value
        End Function

        ''' <summary>The report as plain text: its name, its parameters, then its rows.</summary>
        Public Function ToText() As String
            Dim sb As New StringBuilder
            sb.AppendLine("Report: " & Me.GetType().Name)
            For Each name In ParameterNames
                sb.AppendLine(name & " = " & Convert.ToString(ParameterValue(name)))
            Next
            Dim table As DataTable = Nothing
            Dim rows As IEnumerable = Nothing
            If TypeOf DataSource Is DataView Then
                table = DirectCast(DataSource, DataView).Table
                rows = DirectCast(DataSource, DataView)
            ElseIf TypeOf DataSource Is DataTable Then
                table = DirectCast(DataSource, DataTable)
                rows = table.DefaultView
            ElseIf TypeOf DataSource Is DataSet AndAlso DirectCast(DataSource, DataSet).Tables.Count > 0 Then
                table = DirectCast(DataSource, DataSet).Tables(0)
                rows = table.DefaultView
            End If
            If table IsNot Nothing Then
                Dim names As New List(Of String)
                For Each column As DataColumn In table.Columns
                    names.Add(column.ColumnName)
                Next
                sb.AppendLine(String.Join(vbTab, names))
                For Each row As DataRowView In rows
                    Dim cells As New List(Of String)
                    For Each column As DataColumn In table.Columns
                        Dim cell As Object = row(column.ColumnName)
                        cells.Add(If(TypeOf cell Is Byte(), "<" & DirectCast(cell, Byte()).Length & " bytes>", Convert.ToString(cell).TrimEnd()))
                    Next
                    sb.AppendLine(String.Join(vbTab, cells))
                Next
            End If
            Return sb.ToString()
        End Function

        Public Sub ExportToDisk(formatType As CrystalDecisions.Shared.ExportFormatType, fileName As String)
            ' formatType is ignored, so every format gets the same plain text here, while Crystal
            ' Reports writes the chosen format, such as PDF.
            File.WriteAllText(fileName, ToText(), Encoding.UTF8)
        End Sub

        ''' <summary>No printer is driven: the text goes to the file named by JALSAFEN_PRINT_FILE, or to standard output.</summary>
        Public Sub PrintToPrinter(nCopies As Integer, collated As Boolean, startPageN As Integer, endPageN As Integer)
            ' nCopies, collated and the page range are ignored, so each call writes one copy of
            ' the whole text.
            Dim target As String = Environment.GetEnvironmentVariable("JALSAFEN_PRINT_FILE")
            If String.IsNullOrEmpty(target) Then
                Console.Write(ToText())
            Else
                File.AppendAllText(target, ToText(), Encoding.UTF8)
            End If
        End Sub

        ''' <summary>
        ''' The body is empty in this stub, while Crystal Reports' Close releases the report's
        ''' loaded resources.
        ''' </summary>
        Public Sub Close()
        End Sub
    End Class

    Public Class ReportClass
        Inherits ReportDocument
        Public Overridable Property ResourceName As String
        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String
    End Class
End Namespace

Namespace CrystalDecisions.Windows.Forms
    ''' <summary>Shows the report it is given as plain text.</summary>
    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.TextBox
        Private source As Object
        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            ScrollBars = System.Windows.Forms.ScrollBars.Both
            WordWrap = False
            Font = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 9)
        End Sub
        Public Property ReportSource As Object
            Get
                Return source
            End Get
            Set(value As Object)
                source = value
                Dim report = TryCast(value, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                ' Unlike the Crystal Reports viewer, which renders pages, this stub fills the
                ' TextBox with the report's text, with line ends made CRLF; any other source
                ' object clears it.
                Text = If(report Is Nothing, "", report.ToText().Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf))
            End Set
        End Property
    End Class
End Namespace
