''' <summary>
''' With CheckBox10 ticked, a conversion by Button4 followed by two presses of Button6 must leave an
''' epub whose styles1.css uses only double-quoted font families and is linked from book.opf and
''' chapter.xhtml, with Form5 hidden again and the main window still open.
''' </summary>
Public Class Form5Tests
    <Fact>
    Public Sub Form5AdjustsTheFontsOfEachNewEpubAndCloses()
        Desk.Run(Sub(d)
                     d.Open(d.Document("kniha", "Text"))
                     d.Main.CheckBox10.Checked = True
                     d.Main.Button4.PerformClick()
                     d.Main.Button6.PerformClick()
                     ' Pressing twice means the checks below read the epub left by the second
                     ' press, not only by the first.
                     d.Main.Button6.PerformClick()
                     Dim epub As String = Path.Combine(d.Docs, "kniha.epub")
                     Assert.Contains("OEBPS/styles/styles1.css", Desk.Entries(epub))
                     Dim styles As String = Desk.Read(epub, "OEBPS/styles/styles1.css")
                     Assert.Contains("font-family:""", styles)
                     Assert.DoesNotContain("'", styles)
                     Assert.Contains("href=""styles/styles1.css""", Desk.Read(epub, "OEBPS/book.opf"))
                     Assert.Contains("href=""styles/styles1.css""", Desk.Read(epub, "OEBPS/chapter.xhtml"))
                     Assert.False(EbookTool.My.MyProject.Forms.Form5.Visible)
                     Assert.True(d.Main.Visible And Not d.Main.IsDisposed)
                 End Sub)
    End Sub
End Class
