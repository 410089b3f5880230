''' <summary>
''' Shows an SQL statement in an editable box next to its target ODBC string, and runs it when the
''' user confirms. Callers use the overloaded ShowDialog, which stores an optional open connection
''' in DestConn and fills the text box and label before showing the form modally. The run handler
''' reads those values back. It sends the statement through DataBase.Execute or an ADODB connection,
''' reports success, can move the wizard to its run step, and closes the form. On error the form
''' stays open.
''' </summary>
Public Class FormCreate
    Public DestConn As ADODB.Connection = Nothing

    Public Overloads Function ShowDialog(ByVal SqlS As String, ByVal OdbcS As String, ByRef odbcConn As ADODB.Connection) As System.Windows.Forms.DialogResult

        ' The connection is kept in the field because the run handler needs it later. ByRef does
        ' not matter here because the parameter is never reassigned.
        DestConn = odbcConn
        RichTextBoxSQLString.Text = SqlS
        LabelODBC.Text = "ODBC: " & OdbcS

        Return MyBase.ShowDialog()

    End Function

    ' Cancel SQL
    Private Sub ButtonQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonQuit.Click

        Me.Close()

    End Sub

    ' RUN SQL
    Private Sub ButtonRunSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRunSQL.Click

        Try
            ' ShowDialog shows the ODBC string behind the display prefix "ODBC: ".
            Dim odbc As String = If(LabelODBC.Text.StartsWith("ODBC: "), LabelODBC.Text.Substring(6), LabelODBC.Text)
            ' The shared DataBase path is used only when the label's string equals
            ' ConnectionString and no caller connection was passed. If either condition fails, an
            ' ADODB connection is used.
            If ConnectionString = odbc AndAlso IsNothing(DestConn) Then
                DataBase.Execute(RichTextBoxSQLString.Text)
            Else
                Dim OdbcConn As New ADODB.Connection
                OdbcConn.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                If IsNothing(DestConn) Then
                    OdbcConn.Open(odbc)
                Else
                    ' This replaces the new object, so the client cursor setting above applies
                    ' only to connections opened here.
                    OdbcConn = DestConn
                End If

                ' Only a connection opened here is closed, also when the SQL fails; a passed-in
                ' DestConn stays open for its caller.
                Try
                    OdbcConn.Execute(RichTextBoxSQLString.Text)
                Finally
                    If IsNothing(DestConn) Then
                        OdbcConn.Close()
                    End If
                End Try
            End If

            ' Both execution paths reach this line only if Execute did not throw.
            BMsgBox(CStr(LanguageMsgBox(LocalSettings.CurrentLanguagePack)("FormCreateTableCreated")), MsgBoxStyle.OkOnly, Nothing, True, LogTypes.LogTypInformation)

            If FormStart.DefaultWizard.Visible Then
                ' The wizard advances only from the table-creation step, so an open wizard at any
                ' other step keeps its state.
                If FormStart.DefaultWizard.CurrentStep = FormWizard.Steps.CreateDestinationTable Then

                    ' set state of Button
                    FormStart.DefaultWizard.CurrentStep = FormWizard.Steps.Run
                    FormStart.DefaultWizard.ButtonMITATIXRun.Enabled = True

                End If
            End If

            Me.Close()
        Catch ex As Exception
            ' Close is skipped here, so the user can edit the SQL and run it again.
            BMsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
            ReportException(ex, True)
        End Try


    End Sub

    ' Shortcut-Key for HELP
    Private Sub FormCreate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            OpenHelp(Me.Name)
        End If
    End Sub

    ' Call HELP
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        OpenHelp(Me.Name)
    End Sub

    Private Sub FormCreate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadLanguage(Me)

    End Sub

    Private Sub FormCreate_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' For example, a form 600 by 400 gives a text box of 560 by 296.
        RichTextBoxSQLString.Size = New System.Drawing.Size(Size.Width - 40, Size.Height - 104)

        LabelODBC.Location = New System.Drawing.Point(12, Size.Height - 89)
        ButtonRunSQL.Location = New System.Drawing.Point(12, Size.Height - 73)
        ' With width 600, the button's left edge is at 600 - 75 - 26 = 499.
        ButtonQuit.Location = New System.Drawing.Point(Size.Width - 75 - 26, Size.Height - 73)

    End Sub

    Private Sub FormCreate_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeBegin

    End Sub

    Private Sub FormCreate_FormClosing(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FormClosing

    End Sub

End Class
