''' <summary>
''' Checks that the epub editor is started with the Docs folder as working directory and the book's
''' file name as its only argument, both after Button12 or Button13 and again from Button9 or
''' Button11. The editor is a Recorder script, named in sigil.ini in one test and found as
''' ebook-edit on PATH in the other, and its .log shows how it was called.
''' </summary>
Public Class HelperProgramTests
    <Fact>
    Public Sub SigilOpensTheBookAfterTheChainAndFromButton9()
        Desk.Run(Sub(d)
                     Dim sigil As String = d.Recorder("sigil")
                     File.WriteAllText(Path.Combine(d.Etool, "sigil.ini"), sigil)
                     d.Open(d.Document("kniha", "Text"))
                     d.Main.Button12.PerformClick()
                     ' The log exists only if the program let the script's standard error drain
                     ' within 20 s.
                     Assert.Equal({d.Docs, "kniha.epub"}, File.ReadAllLines(sigil & ".log"))
                     ' Deleting the log means the next assertion passes only if the button starts
                     ' the script again.
                     File.Delete(sigil & ".log")
                     d.Main.Button9.PerformClick()
                     Assert.Equal({d.Docs, "kniha.epub"}, File.ReadAllLines(sigil & ".log"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub CalibreEditorOpensTheBookAfterTheChainAndFromButton11()
        Desk.Run(Sub(d)
                     Dim editor As String = d.Recorder("ebook-edit")
                     ' Prefixing PATH with the script's folder, ":" being the Unix separator,
                     ' makes it the ebook-edit the program finds; Run restores PATH afterwards.
                     Environment.SetEnvironmentVariable("PATH", Path.GetDirectoryName(editor) & ":" & Environment.GetEnvironmentVariable("PATH"))
                     d.Open(d.Document("kniha", "Text"))
                     Assert.Equal("Calibre OK", d.Main.Label15.Text)
                     d.Main.Button13.PerformClick()
                     Assert.Equal({d.Docs, "kniha.epub"}, File.ReadAllLines(editor & ".log"))
                     File.Delete(editor & ".log")
                     d.Main.Button11.PerformClick()
                     Assert.Equal({d.Docs, "kniha.epub"}, File.ReadAllLines(editor & ".log"))
                 End Sub)
    End Sub
End Class
