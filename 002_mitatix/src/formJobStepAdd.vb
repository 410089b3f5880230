''' <summary>
''' Lets the user pick a job step. The type combo maps to steptype "T", "Q" or "C", and each change
''' refills the name combo from the links or query table, or with a fixed "notepad" entry. The
''' caller reads the public stepname and steptype after the form closes. Add copies the selected
''' name, and Cancel clears both fields to empty strings.
''' </summary>
Public Class formJobStepAdd

    ''' <summary>
    ''' Closing the window without using a button leaves stepname Nothing, while steptype keeps the
    ''' last choice.
    ''' </summary>
    Public stepname As String
    Public steptype As String

    Private Sub formJobStepAdd_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            OpenHelp(Name)
        End If
    End Sub

    Private Sub formJobStepAdd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBoxType.Items.Clear()
        ComboBoxType.Items.Add(translate("Table"))
        ComboBoxType.Items.Add(translate("Query"))
        ComboBoxType.Items.Add(translate("Command"))
        ComboBoxType.SelectedIndex = 0
        ' steptype is set to match index 0 before the names are loaded.
        steptype = "T"
        LoadCboStepNames()
    End Sub

    Private Sub ComboBoxType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxType.SelectedIndexChanged

        If ComboBoxType.SelectedIndex = 0 Then
            steptype = "T"
        ElseIf ComboBoxType.SelectedIndex = 1 Then
            steptype = "Q"
        ElseIf ComboBoxType.SelectedIndex = 2 Then
            steptype = "C"
        End If

        LoadCboStepNames()
    End Sub

    Private Sub ComboBoxStepName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxStepName.SelectedIndexChanged

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        stepname = ""
        steptype = ""
        Close()
    End Sub

    Private Sub LoadCboStepNames()
        Dim r As New ADODB.Recordset
        Try

            ' For "C" no query is opened, so the recordset is read and closed only in the other
            ' branch.
            r.ActiveConnection = DataBase
            If steptype = "T" Then
                r.Open("select * from links order by linkname")
            ElseIf steptype = "Q" Then
                r.Open("select * from query order by queryname")
            ElseIf steptype = "C" Then

            End If

            ComboBoxStepName.Items.Clear()
            If steptype = "C" Then
                ComboBoxStepName.Items.Add("notepad")
            Else
                ' Only rows with active true are listed. An empty recordset leaves the list empty.
                If Not r.EOF Then r.MoveFirst()
                Do While r.EOF = False
                    ' CBool on a NULL active value throws, which aborts the fill and is reported
                    ' by the Catch below.
                    If CBool(r.Fields("active").Value) = True Then
                        If steptype = "T" Then
                            ComboBoxStepName.Items.Add(r.Fields("linkname").Value)
                        ElseIf steptype = "Q" Then
                            ComboBoxStepName.Items.Add(r.Fields("queryname").Value)
                        End If

                    End If
                    r.MoveNext()
                Loop
                r.Close()
            End If
            ' An empty list leaves nothing selected.
            If ComboBoxStepName.Items.Count > 0 Then ComboBoxStepName.SelectedIndex = 0
            ComboBoxStepName.Refresh()
        Catch ex As Exception
            ReportException(ex, False)
        End Try
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' SelectedItem is Nothing when the list is empty, so stepname then comes back Nothing.
        stepname = ComboBoxStepName.SelectedItem
        Close()
    End Sub

End Class
