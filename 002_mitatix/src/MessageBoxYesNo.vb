' Shows a text in a dialog whose height grows with its line count, and returns the button that was
' pressed. ShowDialog stores YesNo in yn before the form is shown, so the Load handler can pick
' the Yes/No or OK/Cancel pair and preset returnValue to No or Cancel. The Yes and OK handlers
' overwrite returnValue; the No and Cancel handlers just close the form.
Imports System.Windows.Forms

''' <summary>
''' MessageBox with YES and NO Button
''' </summary>
Public Class MessageBoxYesNo
    Private returnValue As DialogResult
    Private yn As Boolean = True

    Public Overloads Function ShowDialog(text As String, HeaderText As String, YesNo As Boolean) As DialogResult
        yn = YesNo

        If IsNothing(text) Then
            text = ""
        End If
        If IsNothing(HeaderText) Then
            HeaderText = ""
        End If

        RichTextBoxText.Text = text
        ' GetLineFromCharIndex at the end of the text gives a zero-based index, hence the +1.
        ' Three lines give 124 + 3 * 15 = 169.
        Dim lines As Integer = RichTextBoxText.GetLineFromCharIndex(text.Length) + 1
        Me.Height = 124 + lines * 15
        Me.Text = HeaderText

        ' In background mode nothing is shown, and the positive answer for the chosen button pair
        ' is returned at once.
        If mitatix.Background = False Then
            Me.ShowDialog()
        Else
            If yn Then
                Return DialogResult.Yes
            Else
                Return DialogResult.OK
            End If
        End If

        Return returnValue
    End Function

    Private Sub MessageBoxYesNo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadLanguage(Me)

        If yn Then
            ButtonYes.Visible = True
            ButtonNo.Visible = True
            ButtonCancel.Visible = False
            ButtonOk.Visible = False
            returnValue = DialogResult.No
        Else
            ButtonYes.Visible = False
            ButtonNo.Visible = False
            ButtonCancel.Visible = True
            ButtonOk.Visible = True
            returnValue = DialogResult.Cancel
        End If
    End Sub

    Private Sub ButtonYes_Click(sender As Object, e As EventArgs) Handles ButtonYes.Click
        returnValue = DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub ButtonOk_Click(sender As Object, e As EventArgs) Handles ButtonOk.Click
        returnValue = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonNo_Click(sender As Object, e As EventArgs) Handles ButtonNo.Click
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub
End Class
