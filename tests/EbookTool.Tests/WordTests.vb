''' <summary>
''' Checks conversion by Button4 with RadioButton19 selected: the intermediate tmp.odt in Docs must
''' join each one-letter word to the next word with a no-break space, and with CheckBox8 ticked the
''' source's headings must appear as links in the pages of the epub built by Button6.
''' </summary>
Public Class WordTests
    <Fact>
    Public Sub WordConversionPutsNoBreakSpacesAfterOneLetterWords()
        Desk.Run(Sub(d)
                     d.Open(d.Document("kniha", "# Kapitola", "jdu k domu", "V lese je u nás"))
                     Assert.True(d.Main.RadioButton19.Checked)
                     d.Main.Button4.PerformClick()
                     Dim content As String = Desk.Read(Path.Combine(d.Docs, "tmp.odt"), "content.xml")
                     For Each words As String In {"k domu", "V lese", "u nás"}
                         ' ChrW(160) is the no-break space; the DoesNotContain below rules out a
                         ' plain space left in the same place.
                         Assert.Contains(words.Replace(" ", ChrW(160)), content)
                         Assert.DoesNotContain(words, content)
                     Next
                     Assert.True(d.Main.Button6.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub WordContentsListReachesTheEpub()
        Desk.Run(Sub(d)
                     d.Open(d.Document("kniha", "# Jaro", "Text", "# Léto", "Text"))
                     d.Main.CheckBox8.Checked = True
                     d.Main.Button4.PerformClick()
                     d.Main.Button6.PerformClick()
                     Dim epub As String = Path.Combine(d.Docs, "kniha.epub")
                     Dim pages As String = Desk.Pages(epub)
                     Assert.Matches("<a href=""[^""]*"">Jaro</a>", pages)
                     Assert.Matches("<a href=""[^""]*"">Léto</a>", pages)
                 End Sub)
    End Sub
End Class
