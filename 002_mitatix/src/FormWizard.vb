''' <summary>
''' Runs a step-by-step wizard that sets up one link: logon, fetching and editing a table structure,
''' creating the destination table and reading the data. Each later button handler scans the main
''' form's grid for the row whose first column equals LinkName, then opens FormStructure, calls
''' CreateTable or opens a FormData window for that row. The current step lives in cstep. The logon,
''' load and create-table handlers move it forward and enable the next button. LinkName,
''' DestinationTable and TableConStr have to be set from outside before the later buttons are used.
''' </summary>
Public Class FormWizard

    Public LinkName As String = ""
    Public DestinationTable As String = ""
    Public TableConStr As String = Nothing
    ''' <summary>
    ''' Starts at Logon. FormWizard_Load moves it straight to GetTableStructure when a connection
    ''' already exists.
    ''' </summary>
    Private cstep As Steps = Steps.Logon

    Public Enum Steps
        Logon
        GetTableStructure
        EditTableStructure
        CreateDestinationTable
        Run
        Finished
    End Enum

    Public Property CurrentStep() As Steps
        Get
            Return cstep
        End Get
        Set(ByVal value As Steps)
            cstep = value
        End Set
    End Property

    Private Sub ButtonLogon_Click(sender As Object, e As EventArgs) Handles ButtonLogon.Click
        ' With NCo, the return value of SAPlogin is ignored and success is read from
        ' NCoModule.NCoDestConnected. Otherwise SAPlogin's Boolean result decides. On either path,
        ' success moves the step to GetTableStructure and enables that button.
        If LocalSettings.UseNco = True Then
            FormStart.SAPlogin()
            If (NCoModule.NCoDestConnected = True) Then
                CurrentStep = Steps.GetTableStructure
                ButtonGetTableStructure.Enabled = True
            Else
                BMsgBox(LanguageMsgBox(CurrentLanguagePack).Item("FormWizardLogonFailed"))
            End If
        Else
            If FormStart.SAPlogin() = True Then
                CurrentStep = Steps.GetTableStructure
                ButtonGetTableStructure.Enabled = True
            Else
                BMsgBox(LanguageMsgBox(CurrentLanguagePack).Item("FormWizardLogonFailed"))
            End If
        End If
    End Sub

    Private Sub ButtonGetTableStructure_Click(sender As Object, e As EventArgs) Handles ButtonGetTableStructure.Click
        FormGetStructure.Show()
        ' The text box is cleared each time the button is pressed, so a form that is shown again
        ' starts empty.
        FormGetStructure.TextBoxGetStructure.Text = String.Empty
    End Sub

    Private Sub ButtonEditTableStructure_Click(sender As Object, e As EventArgs) Handles ButtonEditTableStructure.Click
        ' Makes the grid row whose first column equals LinkName the current cell and deselects
        ' the rest, so FormStructure opens on that row. If no row matches, the current cell is
        ' left where it was.
        For i As Integer = 0 To FormStart.DataGridViewDarstellung.RowCount - 1
            If FormStart.DataGridViewDarstellung.Item(0, i).Value.ToString = LinkName Then
                FormStart.DataGridViewDarstellung.CurrentCell = FormStart.DataGridViewDarstellung.Rows.Item(i).Cells.Item(0)
            Else
                FormStart.DataGridViewDarstellung.Rows(i).Selected = False
            End If
        Next
        FormStructure.Show(Nothing, False)
    End Sub

    Private Sub FormWizard_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            OpenHelp(Name)
        End If
    End Sub

    Private Sub FormWizard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Language.LoadLanguage(Me)
        ' Runs after the language strings are applied. It writes cstep directly, which has the
        ' same effect as going through CurrentStep.
        If (SAPConnected()) Then
            cstep = Steps.GetTableStructure
            ButtonGetTableStructure.Enabled = True
        End If
    End Sub

    Private Sub ButtonCreateDestinationTable_Click(sender As Object, e As EventArgs) Handles ButtonCreateDestinationTable.Click
        ' checkTableExist reports the result as a colour. LightSalmon is treated as "table
        ' missing" and any other colour as "table present". When the table is present, the step
        ' moves to Run only if the wizard is already at CreateDestinationTable, a step this class
        ' never sets itself.
        If Not checkTableExist(DestinationTable, TableConStr) = Color.LightSalmon Then
            Language.LMsgBox("Table already exists.")
            If (CurrentStep = Steps.CreateDestinationTable) Then
                CurrentStep = Steps.Run
                ' These buttons are enabled on FormStart.DefaultWizard rather than on Me, so the
                ' change shows on this form only when it is that instance.
                FormStart.DefaultWizard.ButtonMITATIXRun.Enabled = True
                FormStart.DefaultWizard.ButtonCreateDestinationTable.Enabled = True
            End If
        Else
            ' Only the first matching row is used. Exit For ends the loop there, so rows after the
            ' match keep their selection.
            For i As Integer = 0 To FormStart.DataGridViewDarstellung.RowCount - 1
                If FormStart.DataGridViewDarstellung.Item(0, i).Value.ToString = LinkName Then
                    FormStart.DataGridViewDarstellung.CurrentCell = FormStart.DataGridViewDarstellung.Rows.Item(i).Cells.Item(0)
                    Dim iName As String
                    Dim iTabName As String
                    Dim iODBC As String
                    ' Grid columns are link name, destination table and destination ODBC, in that order.
                    iName = CStr(FormStart.DataGridViewDarstellung.Rows(i).Cells(0).Value)
                    iTabName = CStr(FormStart.DataGridViewDarstellung.Rows(i).Cells(1).Value)
                    iODBC = CStr(FormStart.DataGridViewDarstellung.Rows(i).Cells(2).Value)
                    ' The table name and ODBC come from the grid row, not from the
                    ' DestinationTable and TableConStr fields. The step is not advanced on this
                    ' path.
                    CreateTable(iName, iTabName, iODBC)
                    Exit For
                Else
                    FormStart.DataGridViewDarstellung.Rows(i).Selected = False
                End If
            Next
        End If
    End Sub

    Private Sub ButtonMITATIXRun_Click(sender As Object, e As EventArgs) Handles ButtonMITATIXRun.Click
        For i As Integer = 0 To FormStart.DataGridViewDarstellung.RowCount - 1
            If FormStart.DataGridViewDarstellung.Item(0, i).Value.ToString = LinkName Then
                FormStart.DataGridViewDarstellung.CurrentCell = FormStart.DataGridViewDarstellung.Rows.Item(i).Cells.Item(0)
            Else
                FormStart.DataGridViewDarstellung.Rows(i).Selected = False
            End If
        Next
        Try
            ' After the loop, the matching row is current. The FormData values are read from
            ' CurrentRow, not from LinkName.
            If FormStart.DataGridViewDarstellung.SelectedCells.Count > 0 Then
                ' tableName is filled from column 0, the same link-name cell used for iName, while
                ' ODBC comes from column 2.
                Dim frmData As New FormData With {
                    .Tag = New FormData.CallSpecification With {.callType = FormData.CallType.ReadTable, .tableName = CStr(FormStart.DataGridViewDarstellung.CurrentRow.Cells(0).Value), .ODBC = CStr(FormStart.DataGridViewDarstellung.CurrentRow.Cells(2).Value)},
                    .iName = CStr(FormStart.DataGridViewDarstellung.CurrentRow.Cells(0).Value)
                }
                frmData.Show()
                frmData.Focus()
            Else
                BMsgBox(LanguageMsgBox(CurrentLanguagePack).Item("FormStartSelectLink"))
            End If
        Catch ex As Exception
            ' Any exception while building or showing FormData is reported with the False flag and
            ' not passed on.
            ReportException(ex, False)
        End Try
    End Sub

    Private Sub ButtonFinished_Click(sender As Object, e As EventArgs) Handles ButtonFinished.Click
        Me.Close()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Clicking the picture opens the same help page as pressing F1.
        OpenHelp(Name)
    End Sub


End Class
