' Stand-in for Crystal Reports, the report renderer, which is not rebuilt here: a ReportDocument
' with the members CrystalViewer.aspx calls. Its output is made from what it was given: the
' title, the parameters and the rows of the data set's first table.

Namespace Global.CrystalDecisions.Shared

    Public Enum ExportFormatType
        Excel = 4
        PortableDocFormat = 5
        ExcelRecord = 8
    End Enum

End Namespace

Namespace Global.CrystalDecisions.CrystalReports.Engine

    Public Class SummaryInfo
        Public Property ReportTitle As String
    End Class

    Public Class ReportDocument
        Private ReadOnly _parameters As New List(Of KeyValuePair(Of String, Object))
        Private _data As DataSet

        Public ReadOnly Property SummaryInfo As New SummaryInfo()
        Public Property FileName As String

        ''' <summary>
        ''' This stub only keeps the file name; Crystal Reports reads the report definition from
        ''' that file.
        ''' </summary>
        Public Sub Load(ByVal fileName As String)
            Me.FileName = fileName
        End Sub

        Public Sub SetDataSource(ByVal dataSet As DataSet)
            _data = dataSet
        End Sub

        ''' <summary>
        ''' Each call appends a pair, so a name that is set twice is written out twice; Crystal
        ''' Reports assigns the value to the report's parameter of that name.
        ''' </summary>
        Public Sub SetParameterValue(ByVal name As String, ByVal value As Object)
            _parameters.Add(New KeyValuePair(Of String, Object)(name, value))
        End Sub

        ''' <summary>
        ''' This stub writes the title, the parameters and the first table's rows as text:
        ''' tab-separated UTF-8 for Excel, Courier lines for PDF. Crystal Reports renders the
        ''' report's own layout.
        ''' </summary>
        Public Function ExportToStream(ByVal format As CrystalDecisions.Shared.ExportFormatType) As Stream
            Dim lines As New List(Of String)
            If format <> CrystalDecisions.Shared.ExportFormatType.ExcelRecord Then
                lines.Add(SummaryInfo.ReportTitle)
                For Each parameter In _parameters
                    lines.Add(parameter.Key & vbTab & Convert.ToString(parameter.Value))
                Next
                lines.Add("")
            End If
            Dim rows As DataTable = _data.Tables(0)
            lines.Add(String.Join(vbTab, rows.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
            For Each row As DataRow In rows.Rows
                lines.Add(String.Join(vbTab, row.ItemArray.Select(Function(v) If(TypeOf v Is Date, CDate(v).ToString("dd-MMM-yyyy"), Convert.ToString(v)))))
            Next
            Dim bytes As Byte()
            If format = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat Then
                bytes = WritePdf(lines)
            Else
                bytes = Encoding.UTF8.GetBytes(String.Join(vbCrLf, lines) & vbCrLf)
            End If
            Return New MemoryStream(bytes)
        End Function

        Public Sub ExportToDisk(ByVal format As CrystalDecisions.Shared.ExportFormatType, ByVal fileName As String)
            Using output As FileStream = File.Create(fileName), report As Stream = ExportToStream(format)
                report.CopyTo(output)
            End Using
        End Sub

        ' A plain PDF 1.4 document: landscape A4 pages of 50 lines in Courier, tabs as spaces.
        Private Shared Function WritePdf(ByVal lines As List(Of String)) As Byte()
            Const perPage As Integer = 50
            Dim pageCount As Integer = Math.Max(1, CInt(Math.Ceiling(lines.Count / perPage)))
            Dim encoding1252 As Encoding = Encoding.GetEncoding(1252)
            Dim objects As New List(Of String)
            objects.Add("<< /Type /Catalog /Pages 2 0 R >>")
            Dim kids As New StringBuilder()
            For p = 0 To pageCount - 1
                kids.AppendFormat("{0} 0 R ", 4 + p * 2)
            Next
            objects.Add(String.Format("<< /Type /Pages /Kids [{0}] /Count {1} >>", kids.ToString().Trim(), pageCount))
            objects.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>")
            For p = 0 To pageCount - 1
                Dim content As New StringBuilder("BT /F1 7 Tf 9 TL 30 560 Td" & vbLf)
                For Each line In lines.Skip(p * perPage).Take(perPage)
                    Dim text As String = line.Replace(vbTab, "  ").Replace("\", "\\").Replace("(", "\(").Replace(")", "\)")
                    content.Append("(" & text & ") Tj T*" & vbLf)
                Next
                content.Append("ET")
                objects.Add(String.Format("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 842 595] /Resources << /Font << /F1 3 0 R >> >> /Contents {0} 0 R >>", 5 + p * 2))
                objects.Add(String.Format("<< /Length {0} >>" & vbLf & "stream" & vbLf & "{1}" & vbLf & "endstream", encoding1252.GetByteCount(content.ToString()), content))
            Next
            Dim pdf As New StringBuilder("%PDF-1.4" & vbLf)
            Dim offsets As New List(Of Integer)
            For i = 0 To objects.Count - 1
                offsets.Add(encoding1252.GetByteCount(pdf.ToString()))
                pdf.AppendFormat("{0} 0 obj" & vbLf & "{1}" & vbLf & "endobj" & vbLf, i + 1, objects(i))
            Next
            Dim xref As Integer = encoding1252.GetByteCount(pdf.ToString())
            pdf.AppendFormat("xref" & vbLf & "0 {0}" & vbLf & "0000000000 65535 f " & vbLf, objects.Count + 1)
            For Each offset In offsets
                pdf.AppendFormat("{0:D10} 00000 n " & vbLf, offset)
            Next
            pdf.AppendFormat("trailer" & vbLf & "<< /Size {0} /Root 1 0 R >>" & vbLf & "startxref" & vbLf & "{1}" & vbLf & "%%EOF" & vbLf, objects.Count + 1, xref)
            Return encoding1252.GetBytes(pdf.ToString())
        End Function
    End Class

End Namespace
