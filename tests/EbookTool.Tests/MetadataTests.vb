''' <summary>
''' Round-trips book metadata between the main form's text boxes and OEBPS/book.opf inside
''' kniha.epub, which Book makes from a one-paragraph document with Button16. Button14 writes the
''' boxes into the package, the private method mdzs reads them back, and Button15 fills them from an
''' outside .opf picked through the file dialog.
''' </summary>
Public Class MetadataTests
    Private Shared Function Book(d As Desk) As String
        d.Open(d.Document("kniha", "Text"))
        d.Main.Button16.PerformClick()
        Return Path.Combine(d.Docs, "kniha.epub")
    End Function

    <Fact>
    Public Sub EditedMetadataIsSavedIntoTheEpubAndLoadedAgain()
        Desk.Run(Sub(d)
                     Dim epub As String = Book(d)
                     Dim calibre As String = d.Main.Label15.Text
                     d.Main.RichTextBox2.Text = "Babička & dědeček"
                     d.Main.RichTextBox3.Text = "Božena Němcová, Jaroslav Kautský"
                     d.Main.RichTextBox4.Text = "román,venkov,rodina"
                     d.Main.RichTextBox5.Text = "978-80-7390-000-1"
                     d.Main.RichTextBox6.Text = "Klasika"
                     d.Main.RichTextBox8.Text = "Odeon"
                     d.Main.RichTextBox9.Text = "Obrazy venkovského života"
                     d.Main.Button14.PerformClick()
                     Dim opf As String = Desk.Read(epub, "OEBPS/book.opf")
                     ' Parsing throws unless the "&" in the title was escaped, so the written
                     ' package must stay well-formed XML.
                     Xml.Linq.XDocument.Parse(opf)
                     ' The comma-separated tags in RichTextBox4 become three separate dc:subject
                     ' elements.
                     Assert.Equal(3, Text.RegularExpressions.Regex.Matches(opf, "<dc:subject>").Count)
                     ' RichTextBox7 was never filled, yet the package gets a series index of 1,
                     ' which mdzs then loads back into RichTextBox7.
                     Assert.Contains("<meta content=""1"" name=""calibre:series_index""/>", opf)
                     Assert.Contains("<dc:publisher>Odeon</dc:publisher>", opf)
                     d.Invoke("mdzs")
                     ' Reloaded tags come back joined by ", " rather than as typed.
                     Assert.Equal({"Babička & dědeček", "román, venkov, rodina", "978-80-7390-000-1", "Klasika", "1", "Odeon", "Obrazy venkovského života"},
                                  {d.Main.RichTextBox2.Text, d.Main.RichTextBox4.Text, d.Main.RichTextBox5.Text, d.Main.RichTextBox6.Text, d.Main.RichTextBox7.Text, d.Main.RichTextBox8.Text, d.Main.RichTextBox9.Text})
                     ' Authors are checked piece by piece because the reloaded box need not match
                     ' the typed text exactly.
                     Assert.Contains("Božena Němcová", d.Main.RichTextBox3.Text)
                     Assert.Contains("Jaroslav Kautský", d.Main.RichTextBox3.Text)
                     Assert.Equal({"Word OK", calibre}, {d.Main.Label14.Text, d.Main.Label15.Text})
                 End Sub)
    End Sub

    <Fact>
    Public Sub Button15LoadsMetadataFromAnOpfFile()
        Desk.Run(Sub(d)
                     Book(d)
                     Dim opf As String = Path.Combine(d.Root, "kniha.opf")
                     ' The dc and opf prefixes are never declared, so this is not
                     ' namespace-well-formed XML, yet the fields are expected to be read from it.
                     File.WriteAllLines(opf, {"<metadata>", "<dc:title>Krakatit</dc:title>", "<dc:creator opf:role=""aut"">Karel Čapek</dc:creator>",
                                              "<dc:publisher>Aventinum</dc:publisher>", "<meta content=""Romány"" name=""calibre:series""/>", "</metadata>"})
                     ' The queued path is typed into the file dialog that Button15 opens; Label2
                     ' then shows it.
                     d.Answers.Enqueue(opf)
                     d.Main.Button15.PerformClick()
                     Assert.Equal({"Krakatit", "Karel Čapek", "Aventinum", "Romány", opf}, {d.Main.RichTextBox2.Text, d.Main.RichTextBox3.Text, d.Main.RichTextBox8.Text, d.Main.RichTextBox6.Text, d.Main.Label2.Text})
                 End Sub)
    End Sub

    <Fact>
    Public Sub APackageFileWithoutMetadataLeavesTheEpubAsItWas()
        Desk.Run(Sub(d)
                     Dim epub As String = Book(d)
                     Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(epub)
                         ' (?s) lets .* span lines, and being greedy it removes everything from
                         ' the first <metadata to the last </metadata>.
                         zip.UpdateEntry("OEBPS/book.opf", Text.RegularExpressions.Regex.Replace(Desk.Read(epub, "OEBPS/book.opf"), "(?s)<metadata.*</metadata>", ""))
                         zip.Save()
                     End Using
                     Dim before As Byte() = File.ReadAllBytes(epub)
                     d.Main.RichTextBox2.Text = "Název"
                     d.Main.Button14.PerformClick()
                     ' Identical bytes show that Button14 did not rewrite an epub whose package
                     ' has no metadata section.
                     Assert.Equal(before, File.ReadAllBytes(epub))
                 End Sub)
    End Sub
End Class
