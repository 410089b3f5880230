Partial Public Class FormData

    ''' <summary>
    ''' Update Destination Table (wired in New). A link writes the page read on load, then reads and
    ''' writes its further pages; Update_Dest runs sql1 with the first page and sql2 with the last.
    ''' </summary>
    Private Sub ButtonUpdate_Click(sender As Object, e As EventArgs)
        If FormStart.isUnregistered Then
            LMsgBox("DataTransmissionBlocked", LogTypes.LogTypWarning)
            Return
        End If
        Cursor = Cursors.WaitCursor
        Try
            If callInformation.callType = CallType.Query Then
                If RedeemQuery(callInformation.QueryName, callInformation.ODBC, DataGridView) <> "" Then Return
            Else
                ' A run that went past the first page starts again from it.
                If StepNumber > 0 Then
                    StepNumber = 0
                    CallReadTable(callInformation.tableName, DataGridView)
                End If
                If Not isOk Then Return
                Do
                    Dim flag As LinkStepTypeEnum = LinkStepTypeEnum.Middle
                    If TotalStepNumber <= 1 Then
                        flag = LinkStepTypeEnum.Only
                    ElseIf StepNumber = 0 Then
                        flag = LinkStepTypeEnum.First
                    ElseIf StepNumber + 1 = TotalStepNumber Then
                        flag = LinkStepTypeEnum.Last
                    End If
                    If Update_Dest(iName, DataTable, "", flag) <> "" Then Return
                    If StepNumber + 1 >= TotalStepNumber Then Exit Do
                    StepNumber += 1
                    CallReadTable(callInformation.tableName, DataGridView)
                Loop
            End If
            BMsgBox(translate("FormDataRunFinishedBody"), MsgBoxStyle.OkOnly, translate("FormDataRunFinishedHead"))
            With FormStart.DefaultWizard
                If .Visible AndAlso .CurrentStep = FormWizard.Steps.Run Then
                    .CurrentStep = FormWizard.Steps.Finished
                    .ButtonFinished.Enabled = True
                    .TextBoxTableCall.Text = """" & Application.ExecutablePath & """ -link " & iName.ToUpper & " -display true"
                End If
            End With
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
