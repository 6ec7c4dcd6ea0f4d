' Stand-in for Microsoft Word (Microsoft.Office.Interop.Word), which can't be had here: a table of
' contents is written into the ODT as its own table-of-content element, which LibreOffice and
' writer2latex read. Without a page layout it lists the headings with no page numbers.

Public Class TablesOfContents
    Private Const TextNs As String = "urn:oasis:names:tc:opendocument:xmlns:text:1.0"
    Private ReadOnly doc As Document
    Private ReadOnly tables As New List(Of TableOfContents)
    Public Property Format As WdTocFormat

    Friend Sub New(doc As Document)
        Me.doc = doc
    End Sub

    Default Public ReadOnly Property Item(Index As Integer) As TableOfContents
        Get
            Return tables(Index - 1)
        End Get
    End Property

    ''' <summary>Lists the headings from UpperHeadingLevel to LowerHeadingLevel at the range.</summary>
    Public Function Add(Range As Range, Optional UseHeadingStyles As Object = Nothing, Optional UpperHeadingLevel As Object = Nothing,
                        Optional LowerHeadingLevel As Object = Nothing, Optional UseFields As Object = Nothing, Optional TableID As Object = Nothing,
                        Optional RightAlignPageNumbers As Object = Nothing, Optional IncludePageNumbers As Object = Nothing,
                        Optional AddedStyles As Object = Nothing, Optional UseHyperlinks As Object = Nothing,
                        Optional HidePageNumbersInWeb As Object = Nothing, Optional UseOutlineLevels As Object = Nothing) As TableOfContents
        ' UseHeadingStyles, UseFields, TableID, UseHyperlinks, AddedStyles and the page-number
        ' switches are ignored here, though Word honours them; only the two heading levels shape
        ' the table.
        Dim upper As Integer = If(UpperHeadingLevel Is Nothing, 1, CInt(UpperHeadingLevel))
        Dim lower As Integer = If(LowerHeadingLevel Is Nothing, 9, CInt(LowerHeadingLevel))
        Dim toc As XmlElement = doc.Content.CreateElement("text", "table-of-content", TextNs)
        toc.SetAttribute("name", TextNs, "Table of Contents" & (tables.Count + 1))
        Dim source As XmlElement = doc.Content.CreateElement("text", "table-of-content-source", TextNs)
        source.SetAttribute("outline-level", TextNs, lower.ToString())
        Dim body As XmlElement = doc.Content.CreateElement("text", "index-body", TextNs)
        For Each heading As XmlElement In doc.Content.SelectNodes("//text:h", doc.Names)
            Dim level As Integer = If(heading.HasAttribute("outline-level", TextNs), CInt(heading.GetAttribute("outline-level", TextNs)), 1)
            If level >= upper AndAlso level <= lower Then body.AppendChild(doc.Content.CreateElement("text", "p", TextNs)).InnerText = heading.InnerText
        Next
        toc.AppendChild(source)
        toc.AppendChild(body)
        Range.Body.InsertBefore(toc, Range.Start)
        tables.Add(New TableOfContents)
        Return tables(tables.Count - 1)
    End Function
End Class

Public Class TableOfContents
    Public Property TabLeader As WdTabLeader
End Class
