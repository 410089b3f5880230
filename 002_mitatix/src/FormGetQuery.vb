' Lets the user choose a user group, a query from that group's catalog and an optional variant,
' then passes them to FormGetQueryInformation. Each combo box reloads its list whenever it gains
' focus, either through NCoModule or through the catalog classes depending on
' LocalSettings.UseNco, always passing the workspace text. Picking a query writes its group into
' the group box while doTrigger is False, so the group's change handler keeps the query. Editing
' the group otherwise clears the query and variant boxes, and Next stays disabled until both query
' and group have text.
Imports System.Drawing.Drawing2D
Imports ADODB
Public Class FormGetQuery

    Private pClsQueryCatalog As New clsQueryCatalog
    ''' <summary>
    ''' Filled in the same order as ComboBoxQueryName's items, so the box's SelectedIndex also
    ''' indexes this list.
    ''' </summary>
    Private queryCatalog As New List(Of clsQueryCatalog.QueryCatalog)
    Private pClsUserGroupCatalog As New clsUsergroupCatalog
    Private userGroupCatalog As New List(Of String)
    Private pClsQueryCatalogVariants As New clsQueryCatalogVariant
    Private queryVariants As New List(Of String)
    ''' <summary>
    ''' While False, ComboBoxUserGroup_TextChanged leaves the query box alone; the variant box is
    ''' still cleared.
    ''' </summary>
    Public doTrigger As Boolean = True

    ''' <summary>
    ''' Owner-drawn item painting that also shows the highlighted item's full text as a tooltip.
    ''' </summary>
    Private Sub ComboBoxQueryName_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBoxQueryName.DrawItem

        ' Index -1 (an empty list or no selection) has no item to draw.
        If e.Index < 0 Then Return
        Dim sText As String = ComboBoxQueryName.GetItemText(ComboBoxQueryName.Items(e.Index))

        e.DrawBackground()
        Using br As New SolidBrush(e.ForeColor)
            e.Graphics.DrawString(sText, e.Font, br, e.Bounds)
        End Using

        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            ' The tooltip point is the cursor's screen position minus the form and combo
            ' locations, e.g. cursor (500,300), form (100,100), combo (20,40) gives (380,160).
            ToolTip1.Show(sText, ComboBoxQueryName, Cursor.Position - Location - ComboBoxQueryName.Location)
        End If

        e.DrawFocusRectangle()

    End Sub

    Private Sub ComboBoxQueryName_Enter(sender As Object, e As System.EventArgs) Handles ComboBoxQueryName.Enter
        'Fill catalog
        ComboBoxQueryName.Items.Clear()
        queryCatalog.Clear()

        If LocalSettings.UseNco Then
            ' Only the first space-separated token of the group text is sent, e.g. "ZGRP Sales"
            ' sends "ZGRP"; an empty box sends "" because Split returns one empty element.
            If NCoModule.NcoQueryCatalog(NCoModule.NCoDest, "",
                                         ComboBoxUserGroup.Text.Split(" "c)(0),
                                         "", queryCatalog, comboWORKSPACE.Text) Then
                For i = 0 To queryCatalog.Count - 1
                    ' Items read "Query - text"; later code recovers the query name by taking the
                    ' first space-separated token.
                    ComboBoxQueryName.Items.Add(queryCatalog(i).Query & " - " & queryCatalog(i).qText)
                Next
            End If
        Else
            If pClsQueryCatalog.GetCatalog("",
                                       ComboBoxUserGroup.Text.Split(" "c)(0),
                                       "", queryCatalog, comboWORKSPACE.Text) Then
                For i = 0 To queryCatalog.Count - 1
                    ComboBoxQueryName.Items.Add(queryCatalog(i).Query & " - " & queryCatalog(i).qText)
                Next
            End If
        End If

    End Sub

    Private Sub ComboBoxUserGroup_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBoxUserGroup.DrawItem

        ' Index -1 (an empty list or no selection) has no item to draw.
        If e.Index < 0 Then Return
        Dim sText As String = ComboBoxUserGroup.GetItemText(ComboBoxUserGroup.Items(e.Index))

        e.DrawBackground()
        Using br As New SolidBrush(e.ForeColor)
            e.Graphics.DrawString(sText, e.Font, br, e.Bounds)
        End Using

        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            ToolTip2.Show(sText, ComboBoxUserGroup, Cursor.Position - Location - ComboBoxUserGroup.Location)
        End If

        e.DrawFocusRectangle()

    End Sub

    Private Sub ComboBoxUserGroup_Enter(sender As Object, e As System.EventArgs) Handles ComboBoxUserGroup.Enter
        'Fill catalog
        ComboBoxUserGroup.Items.Clear()
        userGroupCatalog.Clear()

        If LocalSettings.UseNco Then
            ' On the NCo path the remote function name is passed in as a literal.
            If NCoModule.NcoUsergroupCatalog(NCoModule.NCoDest,
                                             "RSAQ_REMOTE_USERGROUP_CATALOG",
                                             userGroupCatalog, comboWORKSPACE.Text) Then
                For i = 0 To userGroupCatalog.Count - 1
                    ComboBoxUserGroup.Items.Add(userGroupCatalog(i))
                Next
            End If
        Else
            If pClsUserGroupCatalog.GetUserGroups(userGroupCatalog, comboWORKSPACE.Text) Then
                For i = 0 To userGroupCatalog.Count - 1
                    ComboBoxUserGroup.Items.Add(userGroupCatalog(i))
                Next
            End If
        End If

    End Sub

    Private Sub ComboBoxQueryName_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBoxQueryName.SelectedIndexChanged
        'Fill Usergroup
        doTrigger = False
        ' The group box receives the Num of the selected catalog entry; ComboBox_TextChanged still
        ' runs and updates the Next button.
        ComboBoxUserGroup.Text = queryCatalog.Item(ComboBoxQueryName.SelectedIndex).Num
        doTrigger = True
        ' Variants belong to the previous query, so they are dropped and reloaded on the next
        ' Enter.
        ComboBoxVariant.Text = ""
        ComboBoxVariant.Items.Clear()
        ToolTip1.Hide(Me)
    End Sub

    Private Sub ComboBoxVariant_Enter(sender As Object, e As System.EventArgs) Handles ComboBoxVariant.Enter
        ComboBoxVariant.Items.Clear()
        queryVariants.Clear()
        If LocalSettings.UseNco Then
            ' The query name is the first token of the display text, while the group text is
            ' passed whole, unlike the catalog lookups.
            If NCoModule.NcoQueryCatalogVariant(NCoModule.NCoDest, ComboBoxQueryName.Text.Split(" "c)(0), ComboBoxUserGroup.Text, queryVariants, comboWORKSPACE.Text) Then
                For i = 0 To queryVariants.Count - 1
                    ComboBoxVariant.Items.Add(queryVariants(i))
                Next
            End If
        Else
            If pClsQueryCatalogVariants.GetVariants(ComboBoxQueryName.Text.Split(" "c)(0), ComboBoxUserGroup.Text, queryVariants, comboWORKSPACE.Text) Then
                For i = 0 To queryVariants.Count - 1
                    ComboBoxVariant.Items.Add(queryVariants(i))
                Next
            End If
        End If

    End Sub

    Private Sub ComboBoxVariant_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBoxVariant.SelectedIndexChanged

    End Sub

    Private Sub ComboBoxVariant_TabStopChanged(sender As Object, e As System.EventArgs) Handles ComboBoxVariant.TabStopChanged

    End Sub

    ''' <summary>
    ''' Shared with ComboBoxUserGroup_TextChanged for the group box, so a group change both clears
    ''' dependent boxes and re-evaluates this gate.
    ''' </summary>
    Private Sub ComboBox_TextChanged(sender As Object, e As System.EventArgs) Handles ComboBoxQueryName.TextChanged, ComboBoxUserGroup.TextChanged
        'Next mit TextChanged aktivieren, sobald UserGroup und QueryName ausgefüllt sind.
        If ComboBoxQueryName.Text.Length > 0 And ComboBoxUserGroup.Text.Length > 0 Then
            ComboBoxVariant.Enabled = True
            ButtonNext.Enabled = True
        Else
            ComboBoxVariant.Enabled = False
            ButtonNext.Enabled = False
        End If
    End Sub

    Private Sub ComboBoxUserGroup_TextChanged(sender As Object, e As System.EventArgs) Handles ComboBoxUserGroup.TextChanged
        ' A user-driven group change invalidates the loaded query list, so the query is cleared
        ' and must be chosen again.
        If doTrigger Then
            'da keine Catalog geladen wird.
            'Also QueryName löschen und zum Neueintrag zwingen, um pot. Fehler zu vermeiden.
            ComboBoxQueryName.Items.Clear()
            ComboBoxQueryName.Text = ""
            ' A group picked from the list moves focus, which raises the query box's Enter handler
            ' and reloads the catalog for the new group; while the group is typed, focus stays.
            If ComboBoxUserGroup.SelectedIndex > -1 Then ComboBoxQueryName.Focus()
        End If
        ' Runs even when doTrigger is False, so any group change, including one made by selecting
        ' a query, empties the variant box.
        ComboBoxVariant.Items.Clear()
        ComboBoxVariant.Text = ""
    End Sub

    'Weiter
    Private Sub ButtonNext_Click(sender As Object, e As System.EventArgs) Handles ButtonNext.Click
        ' The display strings are cut back to their first token; the variant text is passed
        ' unchanged.
        FormGetQueryInformation.QueryName = ComboBoxQueryName.Text.Split(" "c)(0)
        FormGetQueryInformation.UserGroup = ComboBoxUserGroup.Text.Split(" "c)(0)
        FormGetQueryInformation.QueryVariant = ComboBoxVariant.Text
        FormGetQueryInformation.flagWORKSPACE = comboWORKSPACE.Text
        FormGetQueryInformation.Show()
        ' The next form is shown before this one closes, so the chosen values are already set when
        ' it opens.
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Applies the localized texts to this form's controls.
        Language.LoadLanguage(Me)
        ComboBoxUserGroup.Focus()
    End Sub

    Private Sub FormGetQuery_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ' F1 opens the help topic keyed by this form's name, the same topic that PictureBox1
            ' opens.
            OpenHelp(Me.Name)
        End If
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        OpenHelp(Me.Name)
    End Sub
End Class
