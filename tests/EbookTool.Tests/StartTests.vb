''' <summary>
''' Covers what the main window does on opening: marking helper programs as found or missing,
''' restoring options from etool/config.xml, taking the document chosen in Form1, and making etool
''' with its default files on a first start. Helper paths picked through Button1, Button2 and
''' Button8 must be written to their ini files and still hold after a restart, while a cancelled
''' pick changes nothing.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub LoadMarksHelpersRestoresOptionsAndTakesTheDocument()
        Desk.Run(Sub(d)
                     Dim document As String = d.Document("kniha", "Text")
                     ' A cover_image option set to "true" is expected to come back as a ticked
                     ' CheckBox1.
                     File.WriteAllText(Path.Combine(d.Etool, "config.xml"), "<config>" & vbLf & " <option name=""cover_image"" value=""true"" />" & vbLf & "</config>")
                     d.Open(document)
                     Assert.Equal("Java OK", d.Main.Label1.Text)
                     Assert.Equal("Office OK", d.Main.Label2.Text)
                     Assert.True(d.Main.RadioButton20.Enabled)
                     Assert.Equal("Word OK", d.Main.Label14.Text)
                     Assert.True(d.Main.RadioButton19.Checked)
                     Assert.True(d.Main.CheckBox1.Checked)
                     Assert.Equal(document, d.Main.Label3.Text)
                     Assert.True(d.Main.Button4.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub FirstStartMakesEtoolWithItsFilesAndAsksForADocument()
        Desk.Run(Sub(d)
                     ' Run was given helpers:=False, so no etool folder exists yet, and no
                     ' document is chosen.
                     d.Open()
                     For Each name As String In {"config.xml", "java.ini", "ofiice.ini", "sigil.ini", "xtrance.ini", "style_c1.css", "style_c2.css"}
                         Assert.True(File.Exists(Path.Combine(d.Etool, name)), name)
                     Next
                     Assert.Equal("Java nenalezena", d.Main.Label1.Text)
                     Assert.Equal("Soubor nevybrán", d.Main.Label3.Text)
                     Assert.False(d.Main.Button4.Enabled)
                 End Sub, helpers:=False)
    End Sub

    <Fact>
    Public Sub PickedHelpersAreSavedMarkedAndKeptOverARestart()
        Desk.Run(Sub(d)
                     Dim java As String = d.Recorder("java"), office As String = d.Recorder("soffice"), sigil As String = d.Recorder("sigil")
                     ' Emptying both ini files makes java and soffice count as missing, so their
                     ' pick buttons are shown.
                     File.WriteAllText(Path.Combine(d.Etool, "java.ini"), "")
                     File.WriteAllText(Path.Combine(d.Etool, "ofiice.ini"), "")
                     d.Open()
                     ' Each answer is queued before its button so the file dialog the button opens
                     ' gets that path.
                     d.Answers.Enqueue(java)
                     d.Main.Button1.PerformClick()
                     d.Answers.Enqueue(office)
                     d.Main.Button2.PerformClick()
                     d.Answers.Enqueue(sigil)
                     d.Main.Button8.PerformClick()
                     Assert.Equal({"Java OK", "Office OK", "Sigil OK"}, {d.Main.Label1.Text, d.Main.Label2.Text, d.Main.Label11.Text})
                     Assert.False(d.Main.Button1.Visible Or d.Main.Button2.Visible Or d.Main.Button8.Visible)
                     ' The ini holds the bare path, with no line ending added.
                     Assert.Equal(sigil, File.ReadAllText(Path.Combine(d.Etool, "sigil.ini")))
                     ' Restart builds a new Form2 that can only know the helpers from the ini
                     ' files just written.
                     d.Restart()
                     Assert.Equal({"Java OK", "Office OK", "Sigil OK"}, {d.Main.Label1.Text, d.Main.Label2.Text, d.Main.Label11.Text})
                     Assert.True(d.Main.RadioButton20.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ACancelledPickLeavesTheIniFileAndTheLabel()
        Desk.Run(Sub(d)
                     File.WriteAllText(Path.Combine(d.Etool, "java.ini"), "")
                     d.Open()
                     ' Nothing is queued, so the clock cancels the file dialog.
                     d.Main.Button1.PerformClick()
                     Assert.Equal("", File.ReadAllText(Path.Combine(d.Etool, "java.ini")))
                     Assert.Equal("Java nenalezena", d.Main.Label1.Text)
                     Assert.True(d.Main.Button1.Visible)
                 End Sub)
    End Sub

    <Fact>
    Public Sub WithoutEbookEditTheCalibreChainStaysOff()
        Desk.Run(Sub(d)
                     Dim document As String = d.Document("kniha", "Text")
                     ' The document is made first because Document runs soffice through the real
                     ' PATH; Root holds no ebook-edit, so afterwards it cannot be found.
                     Environment.SetEnvironmentVariable("PATH", d.Root)
                     d.Open(document)
                     Assert.NotEqual("Calibre OK", d.Main.Label15.Text)
                     Assert.False(d.Main.Button13.Enabled)
                     ' Button16 still builds the epub, as in MetadataTests, so it stays enabled.
                     Assert.True(d.Main.Button16.Enabled)
                 End Sub)
    End Sub
End Class
