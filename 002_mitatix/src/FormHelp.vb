Imports System.Net
Public Class FormHelp

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted

    End Sub

    Public Sub LoadHelp(HelpString As String)
        Try
            Dim wClient As New WebClient

            ' A download failure or a page without the start marker ends in the Catch, which
            ' navigates the browser to the same address instead.
            Dim strHelpContentsWholePage As String = wClient.DownloadString(HelpString)

            Dim strStart As String = "<div id=""docustart"">Â" & ChrW(160) & "</div>"
            Dim strStop As String = "<div id=""docustop"">Â" & ChrW(160) & "</div>"
            ' Splitting on the start marker and then the stop marker keeps only the text between
            ' their first occurrences; without a start marker a(1) does not exist and throws.
            Dim a As String() = Split(strHelpContentsWholePage, strStart)
            Dim b As String() = Split(a(1), strStop)
            Dim strHelpContents As String = b(0)
            strHelpContents = Replace(strHelpContents, "Ã¤", "ä")
            strHelpContents = Replace(strHelpContents, "Ã¶", "ö")
            strHelpContents = Replace(strHelpContents, "Ã¼", "ü")
            strHelpContents = Replace(strHelpContents, "Ãœ", "Ü")
            strHelpContents = Replace(strHelpContents, "Â", "")
            strHelpContents = Replace(strHelpContents, "â€ž", "„")
            strHelpContents = Replace(strHelpContents, "â€œ", """")
            strHelpContents = Replace(strHelpContents, "ÃŸ", "ß")
            strHelpContents = Replace(strHelpContents, "â€™", "’")
            strHelpContents = Replace(strHelpContents, "â€" & ChrW(&H201C), "–")
            strHelpContents = Replace(strHelpContents, "â€¦", "…")

            ' This shorter sequence is a prefix of several sequences replaced above, so it must
            ' run last or it would break them before they could match.
            strHelpContents = Replace(strHelpContents, "â€", """")

            ' The extracted fragment gets an XHTML doctype and an opening html tag and is shown as
            ' in-memory document text rather than as the fetched page.
            WebBrowser1.DocumentText = "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Strict//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-strict.dtd\""><html xmlns=""http://www.w3.org/1999/xhtml"" xml:lang=""de-de"" lang=""de-de"" >" & strHelpContents

        Catch ex As Exception
            WebBrowser1.Navigate(HelpString)
        End Try
        Me.BringToFront()
        WebBrowser1.Focus()
    End Sub

    Private Sub FormHelp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Language.loadlanguage(Me)

    End Sub
End Class
