Imports ADODB

Public Class formConnections
    ''' <summary>
    ''' Reassigned on every refill, so it holds whatever connsap result was loaded most recently.
    ''' </summary>
    Dim rs As New ADODB.Recordset
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Me.Close()
    End Sub

    Private Sub formConnections_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Language.loadlanguage(Me)

        reFillDataGridViewWithRecordset()
    End Sub

    Sub reFillDataGridViewWithRecordset()
        Dim sql As String
        ' Column order matters: the delete and password handlers read the connection id from cell
        ' 0, so id must stay the first selected column.
        sql = "select id, destination, client, applicationserver, sysnum,  suser, sappassword, snc, snc_name, snc_quality from connsap"
        rs = DataBase.Execute(sql)
        FillDataGridViewWithRecordset(DataGridViewConnections, rs, False, False)
        DataGridViewConnections.Refresh()
    End Sub

    Private Sub ButtonDeletePassword_Click(sender As Object, e As EventArgs) Handles ButtonDeletePassword.Click
        If DataGridViewConnections.SelectedRows.Count = 0 Then
            LMsgBox("No Connection marked")
            Exit Sub
        End If
        ' Each selected row only has its password blanked, so the order does not matter, and the
        ' grid is reloaded once afterwards to show the cleared values.
        For i As Integer = 0 To DataGridViewConnections.SelectedRows.Count - 1
            DeletePassword(DataGridViewConnections.SelectedRows(i))
        Next i
        reFillDataGridViewWithRecordset()
    End Sub

    Private Sub ButtonDeleteConnection_Click(sender As Object, e As EventArgs) Handles ButtonDeleteConnection.Click
        If DataGridViewConnections.SelectedRows.Count = 0 Then
            LMsgBox("No Connection marked")
            Exit Sub
        End If
        ' Runs backwards because removing a grid row also drops it from SelectedRows, and counting
        ' down keeps the lower indices valid as the collection shrinks.
        For i As Integer = DataGridViewConnections.SelectedRows.Count - 1 To 0 Step -1
            DeleteEntry(DataGridViewConnections.SelectedRows(i))
            DataGridViewConnections.Rows.RemoveAt(DataGridViewConnections.SelectedRows(i).Index)
        Next i
        ' Every selected row is removed from the grid whatever the answer, so reloading from
        ' connsap brings back rows that were declined or protected.
        reFillDataGridViewWithRecordset()
    End Sub

    Private Sub DeleteEntry(row As DataGridViewRow)
        Dim sql As String = "DELETE FROM connsap WHERE id = " & CLng(row.Cells(0).Value) & ";"
        ' The row with id 1 is protected: the method returns before asking, so no DELETE runs for
        ' it.
        If row.Cells(0).Value = "1" Then
            LMsgBox("First Entry connot be deleted")
            Exit Sub
        End If
        ' Confirmation is asked per row, so three selected rows prompt three times.
        If BMsgBox(translate("Do you really want to delete? Table & Query definitions may become inconsistent!"), MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
            DataBase.Execute(sql)
        End If
    End Sub

    Private Sub DeletePassword(row As DataGridViewRow)
        ' Blanks only the stored password and keeps the connection row itself.
        Dim sql As String = "Update connsap set sappassword = ''  WHERE id = " & CLng(row.Cells(0).Value) & ";"
        DataBase.Execute(sql)
    End Sub

    Private Sub ButtonNewPassword_Click(sender As Object, e As EventArgs) Handles ButtonNewPassword.Click
        ' Exactly one row is required, so the loop below opens a single FormSavePassword for that
        ' row's id.
        If DataGridViewConnections.SelectedRows.Count <> 1 Then
            LMsgBox("Mark one Connection")
            Exit Sub
        End If
        For i As Integer = 0 To DataGridViewConnections.SelectedRows.Count - 1
            Dim fsp As New FormSavePassword(CInt(DataGridViewConnections.SelectedRows(i).Cells(0).Value))
            fsp.ShowDialog(Nothing, 0)
        Next i
        reFillDataGridViewWithRecordset()
    End Sub

    Private Sub formConnections_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            OpenHelp(Me.Name)
        End If
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        OpenHelp(Me.Name)
    End Sub
End Class
