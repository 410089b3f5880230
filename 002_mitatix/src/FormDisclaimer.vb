''' <summary>
''' Shows a disclaimer fetched from the URL in the settings and records whether the user accepts it.
''' On load, the form applies language strings, then LoadDisclaimer downloads the page, keeps the
''' HTML between two marker divs, repairs character sequences and shows the result in the embedded
''' browser. Accepting saves the choice and closes the form, while declining ends the application.
''' </summary>
Public Class FormDisclaimer

    Sub LoadDisclaimer()
        Dim disclaimer_url As String = My.MySettings.Default.disclaimerURL

        Try
            Dim disclaimerHTML As String
            Using client As New System.Net.WebClient()
                disclaimerHTML = client.DownloadString(disclaimer_url)
            End Using

            Dim context_start As String = "<div id=""docustart"">Â </div>"
            Dim context_end As String = "<div id=""docustop"">Â </div>"

            ' If the start marker is missing, Split returns one element and index 1 throws, so the
            ' catch shows the full page instead.
            Dim dcontent As String = Split(Split(disclaimerHTML, context_start)(1), context_end)(0)

            ' Maps multi-character sequences in the downloaded text to German umlauts, ß and
            ' quotation marks.
            dcontent = Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(dcontent, "Ã¤", "ä"), "Ã¶", "ö"), "Ã¼", "ü"), "Ãœ", "Ü"), "Â", ""), "â€ž", "„"), "â€œ", """"), "ÃŸ", "ß"), "â€", """")

            ' Prepends a doctype and a German html tag so the fragment renders as a page.
            WebBrowser1.DocumentText = "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Strict//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-strict.dtd\"">" & "<html xmlns=""http://www.w3.org/1999/xhtml"" xml:lang=""de-de"" lang=""de-de"" >" & dcontent

        Catch ex As Exception
            ' Any download or extraction failure falls back to loading the page directly.
            WebBrowser1.Navigate(disclaimer_url)
        End Try

        Me.BringToFront()
        WebBrowser1.Focus()
    End Sub

    Private Sub FormDisclaimer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Language.LoadLanguage(Me)
        LoadDisclaimer()
    End Sub

    Private Sub btnAccept_Click(sender As Object, e As EventArgs) Handles btnAccept.Click
        My.MySettings.Default.terms = "accept"
        ' Saving keeps the acceptance for later runs.
        My.MySettings.Default.Save()
        Me.Close()
    End Sub

    Private Sub btnDecline_Click(sender As Object, e As EventArgs) Handles btnDecline.Click
        My.MySettings.Default.terms = "decline"
        End
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted

    End Sub
End Class
