' Plain stand-in for the FastReport report engine (not served by NuGet, and a whole engine is not
' rebuilt): it loads the report file, keeps the registered data and, on Show, opens a window that
' lists the rows of each enabled data source named by a data band of the report.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Linq
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports FastReport.Data

Public Class Report
    Inherits Component
    Implements ISupportInitialize

    Private ReadOnly dataSources As New Dictionary(Of String, DataSourceBase)(StringComparer.OrdinalIgnoreCase)
    Private layout As XDocument

    ''' <summary>The report layout the designer embeds in the form's resources.</summary>
    Public Property ReportResourceString As String

    ''' <summary>Reads the report file; a missing file throws.</summary>
    Public Sub Load(ByVal fileName As String)
        layout = XDocument.Load(fileName)
    End Sub

    ''' <summary>Registers each table of the data set as a data source under the table's name.</summary>
    Public Sub RegisterData(ByVal data As DataSet)
        For Each table As DataTable In data.Tables
            dataSources(table.TableName) = New DataSourceBase(table)
        Next
    End Sub

    Public Function GetDataSource(ByVal name As String) As DataSourceBase
        Dim source As DataSourceBase = Nothing
        dataSources.TryGetValue(name, source)
        Return source
    End Function

    ''' <summary>Opens the preview window: per data band, the rows of its source if enabled.</summary>
    Public Sub Show()
        Dim text As New StringBuilder()
        For Each band As XElement In layout.Descendants("DataBand")
            Dim source As DataSourceBase = GetDataSource(CStr(band.Attribute("DataSource")))
            If source Is Nothing OrElse Not source.Enabled Then Continue For
            text.AppendLine("[" & source.Table.TableName & "]")
            For Each row As DataRow In source.Table.Rows
                text.AppendLine(String.Join("; ", source.Table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName & ": " & row(c).ToString())))
            Next
            text.AppendLine()
        Next
        Dim window As New Form With {.Text = "Vista previa", .Width = 900, .Height = 600}
        window.Controls.Add(New TextBox With {.Name = "Pages", .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Text = text.ToString()})
        window.Show()
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

End Class

Namespace Data

    ''' <summary>A registered table and whether the report prints it.</summary>
    Public Class DataSourceBase

        Public Sub New(ByVal table As DataTable)
            Me.Table = table
        End Sub

        Public ReadOnly Property Table As DataTable
        Public Property Enabled As Boolean

    End Class

End Namespace

Namespace Preview

    ''' <summary>The preview area the report form hosts.</summary>
    Public Class PreviewControl
        Inherits UserControl

        Public Property UIStyle As Utils.UIStyle

    End Class

End Namespace

Namespace Utils

    Public Enum UIStyle
        Office2007Black
    End Enum

End Namespace
