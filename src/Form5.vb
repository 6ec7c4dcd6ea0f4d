''' <summary>
''' Shown after a conversion when CheckBox10 is ticked: takes the new EPUB's stylesheet out into the
''' temp folder tmp0110301, where Form2.Fontuvozov adjusts its fonts, stores it back and closes this
''' dialog.
''' </summary>
Public Class Form5

    Private Sub Form5_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Refresh()
        Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(Form1.Label1.Text)
            ' With formatting ignored writer2latex writes no stylesheet, and there is nothing to adjust.
            If zip("OEBPS/styles/styles1.css") Is Nothing Then
                Close()
                Return
            End If
            zip("OEBPS/styles/styles1.css").Extract(System.IO.Path.GetTempPath() & "tmp0110301", Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)
        End Using
        Form2.Fontuvozov()
    End Sub
End Class
