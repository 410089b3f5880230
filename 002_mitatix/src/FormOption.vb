''' <summary>
''' Shows the program's local settings in an options dialog and writes them back. On load, each
''' control is filled from LocalSettings, and blank date formats are replaced with defaults. On
''' save, the controls are copied into LocalSettings and persisted with SaveSettings. The chosen
''' language is then reapplied to every open form and to FormStart's language combo. If the
''' connection string text changed, the database is closed and reopened with the new string, and
''' FormStart refreshes its data. Small help icons open topic-specific help, and their visibility
''' follows a shared flag.
''' </summary>
Public Class FormOption

    ''' <summary>
    ''' Starts from the stored ShowHelp setting. Once F1 or the main help icon sets it True, the
    ''' icons stay visible while this form is open, whatever the checkbox says.
    ''' </summary>
    Private helpIsVisibleLocal As Boolean = LocalSettings.ShowHelp

    Private Sub ComboBoxSelectLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxSelectLanguage.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' With show False (the default), this only reapplies the current flag. With show True, it
    ''' forces the flag on. Nothing here ever turns it off.
    ''' </summary>
    Private Sub ShowHelp(Optional show As Boolean = False)
        If show Then helpIsVisibleLocal = True
        PictureBox2.Visible = helpIsVisibleLocal
        PictureBox3.Visible = helpIsVisibleLocal
        PictureBox4.Visible = helpIsVisibleLocal
        PictureBox5.Visible = helpIsVisibleLocal
        PictureBox6.Visible = helpIsVisibleLocal
        PictureBox7.Visible = helpIsVisibleLocal
        PictureBox8.Visible = helpIsVisibleLocal
    End Sub
    Private Sub FormOption_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        LoadLanguage(Me)

        'DisplayHints
        ToolTip1.SetToolTip(comboDisplay, translate("TooltipDisplay"))

        ShowHelp()

        ' The same index is written back as the pack number on save, so the combo's item order
        ' must match the language pack numbering.
        ComboBoxSelectLanguage.SelectedIndex = LocalSettings.CurrentLanguagePack

        CheckBoxLog.Checked = LocalSettings.Log
        CheckBoxAutologin.Checked = LocalSettings.AutoLogin

        ' Only 0 (open locally) and 1 (open in browser) are mapped. Any other stored value leaves
        ' both radio buttons as designed.
        If LocalSettings.helpoption_open = 0 Then
            RadioButtonOpenLocal.Checked = True
        Else
            If LocalSettings.helpoption_open = 1 Then
                RadioButtonOpenInBrowser.Checked = True
            End If
        End If


        TextBoxConnectionsString.Text = LocalSettings.ConnectionString
        ' Also copied to the ConnectionString variable declared outside this class, so it starts
        ' out equal to the stored value.
        ConnectionString = LocalSettings.ConnectionString
        TextBoxDATEFormat.Text = LocalSettings.DateFormat
        TextBoxSDATEFormat.Text = LocalSettings.DateSFormat
        CheckBoxNco.Checked = LocalSettings.UseNco
        CheckBoxCloseCommandLine.Checked = LocalSettings.CloseCommandline

        ComboBoxDebugLevel.Text = CStr(LocalSettings.DebugLevel)
        ' The debug level is shown only while logging is on. CheckBoxLog_CheckedChanged keeps it
        ' in step after load.
        ComboBoxDebugLevel.Visible = LocalSettings.Log
        lblLogLevel.Visible = LocalSettings.Log

        chkBoxHelpIcons.Checked = LocalSettings.ShowHelp

        ' Nothing or empty stored formats fall back to these defaults. Saving without edits then
        ' writes the defaults into LocalSettings.
        If Nz(TextBoxDATEFormat.Text) = "" Then
            TextBoxDATEFormat.Text = "dd.MM.yyyy"
        End If
        If Nz(TextBoxSDATEFormat.Text) = "" Then
            TextBoxSDATEFormat.Text = "yyyyMMdd"
        End If

        comboDisplay.Text = LocalSettings.Display


    End Sub

    Private Sub FormOption_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            OpenHelp(Me.Name)
            ShowHelp(show:=True)
        End If

        If e.KeyCode = Keys.F12 Then
            ' F12 only enables the local-help option. Nothing in this class disables it again.
            RadioButtonOpenLocal.Enabled = True
        End If

    End Sub

    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click

        ' This must be captured before the stored string is overwritten below, or it would always
        ' be False. Equals is case-sensitive, so "Server=A" versus "server=A" counts as a change.
        Dim ConnectionStringChanged As Boolean = Not LocalSettings.ConnectionString.Equals(TextBoxConnectionsString.Text)

        LocalSettings.CurrentLanguagePack = ComboBoxSelectLanguage.SelectedIndex
        LocalSettings.Log = CheckBoxLog.Checked
        LocalSettings.AutoLogin = CheckBoxAutologin.Checked
        LocalSettings.ConnectionString = TextBoxConnectionsString.Text
        LocalSettings.DateFormat = TextBoxDATEFormat.Text
        LocalSettings.DateSFormat = TextBoxSDATEFormat.Text
        LocalSettings.UseNco = CheckBoxNco.Checked
        LocalSettings.CloseCommandline = CheckBoxCloseCommandLine.Checked
        LocalSettings.ShowHelp = chkBoxHelpIcons.Checked
        ' If neither radio button is checked, helpoption_open keeps its previous value.
        If RadioButtonOpenLocal.Checked Then
            LocalSettings.helpoption_open = 0

        Else
            If RadioButtonOpenInBrowser.Checked Then
                LocalSettings.helpoption_open = 1
            End If
        End If


        'Sprache auf allen Forms ändern
        For Each frm As System.Windows.Forms.Form In My.Application.OpenForms
            ' This covers every open form, including this one and FormStart, so the new language
            ' shows immediately.
            LoadLanguage(frm)
        Next
        FormStart.ComboLanguage.SelectedIndex = ComboBoxSelectLanguage.SelectedIndex


        ' Both Nothing and an empty string store "-display".
        If IsNothing(comboDisplay.Text) Then
            LocalSettings.Display = "-display"
        Else
            If comboDisplay.Text = "" Then
                LocalSettings.Display = "-display"
            Else
                LocalSettings.Display = comboDisplay.Text
            End If
        End If

        ' The items are 1 to 5, but the text can be edited; text that is not a number keeps the
        ' current level.
        If IsNumeric(ComboBoxDebugLevel.Text) Then LocalSettings.DebugLevel = CInt(ComboBoxDebugLevel.Text)

        ' Settings are persisted before the connection test, so a connection string that fails to
        ' connect is still saved.
        LocalSettings.SaveSettings()

        Try
            ' The language is applied to FormStart directly as well, whether or not it was among
            ' the open forms. Any error is ignored.
            LoadLanguage(FormStart)
        Catch ex As Exception

        End Try


        'Hinweis: jede Sprache muss aber mind. noch in Normalisiert vorhanden sein
        '  bzw. manchmal auch in der original exe sprache
        '-> sonst besteht die komplette Funktionalität nicht
        If ConnectionStringChanged Then
            'verbindungsversuch mit altem connectionString abbrechen
            Try
                ' Close errors are swallowed so that the reopen below is always attempted, even
                ' when no connection was open.
                DataBase.Close()
            Catch ex As Exception

            End Try

            Try
                'neuen connectionString testen
                DataBase.Open(LocalSettings.ConnectionString)
                ' dbConnected turns True only after Open returns. If DbVersionCheck then throws,
                ' the Catch still marks the database as disconnected.
                dbConnected = True
                LogEntry("Connected to Database successfully, Settings File Path: """ & LocalSettings.getSettingsFilePath() & """", LogTypes.LogTypInformation, True, "", "")

                DbVersionCheck()

            Catch ex As Exception
                dbConnected = False
                ReportException(ex, False)
                LMsgBox("Error when connecting to database. Please change the Connection String.", LogTypes.LogTypeError)

            End Try

            ' This runs after both success and failure, so FormStart reflects the current
            ' connection state.
            FormStart.RefreshData(FormStart.RefreshDataType.Both)

        End If

        ' The dialog closes even after a connection error, once the message box has been
        ' dismissed.
        Me.Close()


    End Sub


    Private Sub btnDSN_Click(sender As Object, e As EventArgs) Handles btnDSN.Click

        FormODBCData.SetContext("D", "mitatix database")
        FormODBCData.Show()

    End Sub

    Private Sub CheckBoxLog_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxLog.CheckedChanged
        ComboBoxDebugLevel.Visible = CheckBoxLog.Checked
        lblLogLevel.Visible = CheckBoxLog.Checked
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        OpenHelp(Me.Name)
        ShowHelp(show:=True)
    End Sub

    ''' <summary>
    ''' Each icon appends a topic to the form name, for example "FormOption" &amp; "log" gives
    ''' "FormOptionlog", which is the help key for that topic.
    ''' </summary>
    Private Sub PictureBox7_Click(sender As Object, e As EventArgs) Handles PictureBox7.Click
        OpenHelp(Me.Name & "background")
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        OpenHelp(Me.Name & "log")
    End Sub

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        OpenHelp(Me.Name & "DotNetConnect")
    End Sub

    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click
        OpenHelp(Me.Name & "autologin")
    End Sub


    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        OpenHelp(Me.Name & "connectstring")
    End Sub

    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6.Click
        OpenHelp(Me.Name & "dateformat")
    End Sub

    Private Sub PictureBox8_Click(sender As Object, e As EventArgs) Handles PictureBox8.Click
        OpenHelp(Me.Name & "helpoption")
    End Sub

    Private Sub LabelDotNetCon_Click(sender As Object, e As EventArgs) Handles LabelDotNetCon.Click

    End Sub

    Private Sub CheckBoxNco_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxNco.CheckedChanged
        If Me.CheckBoxNco.Checked = True Then
            ' This only runs when the box is checked. Unchecking it does nothing.
            InformOnMissingNco(True)
        End If
    End Sub
End Class
