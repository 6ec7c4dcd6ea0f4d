''' <summary>
''' Shown after a conversion when CheckBox10 is ticked: takes the new EPUB's stylesheet out into the
''' temp folder tmp0110301, where Form2.Fontuvozov adjusts its fonts, stores it back and closes this
''' dialog.
''' </summary>
Public Class Form5

    Private Sub Form5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Runs once the dialog is on screen, each time it is shown.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Stop()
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
