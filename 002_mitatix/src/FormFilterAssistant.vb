''' <summary>
''' Builds a filter expression from rows of controls the user adds, and writes it into a text box on
''' FormStructure. Each row has an operator list, a field box filled from FormStructure's grid, a
''' value box, a label showing the operator and a delete button. Every row except the first also has
''' an and/or box above it. SetControls adds or removes rows at the end, Button_Click deletes a row
''' by moving the texts below it up, and ButtonSave_Click reads the rows by name to build the text.
''' The parallel lists and anzahlcontrolrows must stay equal to the number of rows on screen.
''' </summary>
Public Class FormFilterAssistant
    ''' <summary>
    ''' Intended row count. SetControls compares it with comboboxes.Count, so callers set it before
    ''' calling.
    ''' </summary>
    Dim anzahlcontrolrows As Integer
    Dim comboboxes As New List(Of ComboBox)
    Dim andorboxes As New List(Of ComboBox)
    Dim textboxes As New List(Of ComboBox)
    Dim textboxes2 As New List(Of ComboBox)
    Dim labels As New List(Of Label)
    Dim buttons As New List(Of Button)
    ''' <summary>
    ''' The order matters: indices 0 to 5 are comparisons written as "field op 'value'", and 6 to 8
    ''' are functions written as "op(field,'value')". The checks "SelectedIndex &lt;= 5" in
    ''' OperatorComboBox_SelectedIndexChanged and ButtonSave_Click rely on this split.
    ''' </summary>
    Dim items() As String = {"eq", "ne", "le", "lt", "ge", "gt", "substringof", "startswith", "endswith"}
    Dim andor() As String = {"and", "or"}

    WithEvents comboboxwithevents As New ComboBox

    Private Sub ButtonAktualisieren_Click(sender As Object, e As EventArgs) Handles ButtonAktualisieren.Click

        ' Text that is not a number gives 0, which SetControls turns down like any count below 1.
        Integer.TryParse(TextBoxAnzahl.Text, anzahlcontrolrows)
        SetControls(anzahlcontrolrows)


    End Sub

    'comboboxes.Count = ermitteln, wieviele Controls schon da sind
    Sub SetControls(anzahlcontrols As Integer)

        If anzahlcontrols > 0 Then

            Dim previouscontrolrows = comboboxes.Count
            ' The difference is taken from the field, not the parameter. Rows are only ever added
            ' or removed at the end, so existing rows keep their names and their entered values.
            Dim differenz = anzahlcontrolrows - previouscontrolrows

            'wenn Differenz größer 0 dann hinzufügen         
            If differenz > 0 Then
                For index = 0 To differenz - 1

                    Dim dynamicComboBox As New ComboBox()
                    ' Rows are found by control name, not by list position. Save, the delete
                    ' handler and OperatorComboBox_SelectedIndexChanged build or parse "ComboBox" plus
                    ' the row number, so names must run from 0 to count - 1 without gaps.
                    dynamicComboBox.Name = "ComboBox" + (index + previouscontrolrows).ToString
                    ' Row n sits at y = 50 + 50n, and its and/or box sits at y = 25 + 50n, halfway
                    ' above it. For example, row 2 is at y 150 and its and/or box at y 125.
                    dynamicComboBox.Location = New Point(12, 50 + 50 * (index + previouscontrolrows))
                    dynamicComboBox.Size = New System.Drawing.Size(75, 20)
                    dynamicComboBox.DropDownStyle = ComboBoxStyle.DropDownList
                    For indexitems = 0 To items.Length - 1
                        dynamicComboBox.Items.Add(items(indexitems))
                    Next
                    dynamicComboBox.SelectedIndex = 0
                    AddHandler dynamicComboBox.SelectedIndexChanged, AddressOf OperatorComboBox_SelectedIndexChanged
                    Me.Controls.Add(dynamicComboBox)
                    comboboxes.Add(dynamicComboBox)

                    Dim dynamicTextBox As New ComboBox()
                    dynamicTextBox.Name = "TextBox" + (index + previouscontrolrows).ToString
                    dynamicTextBox.Location = New Point(94, 50 + 50 * (index + previouscontrolrows))
                    dynamicTextBox.Size = New System.Drawing.Size(100, 20)
                    Dim rowresult = 0
                    ' The field box lists the value in column 2 of each row of
                    ' FormStructure.DataGridView1. Its default DropDown style also lets the user
                    ' type a field name.
                    For rowresult = 0 To FormStructure.DataGridView1.RowCount - 1
                        dynamicTextBox.Items.Add(FormStructure.DataGridView1.Rows(rowresult).Cells(2).Value.ToString)
                    Next
                    Me.Controls.Add(dynamicTextBox)
                    textboxes.Add(dynamicTextBox)

                    Dim dynamicTextBox2 As New ComboBox()
                    ' The value box repeats the row number after "_", so row 3 is named "TextBox3_3"
                    ' and row 1's value box never shares a name with row 11's field box.
                    dynamicTextBox2.Name = "TextBox" + (index + previouscontrolrows).ToString + "_" + (index + previouscontrolrows).ToString
                    dynamicTextBox2.Location = New Point(224, 50 + 50 * (index + previouscontrolrows))
                    dynamicTextBox2.Size = New System.Drawing.Size(100, 20)
                    ' These fixed tokens are offered as choices. The value box stays editable, so
                    ' any other value can be typed instead.
                    dynamicTextBox2.Items.Add("#SDATE")
                    dynamicTextBox2.Items.Add("#(SDATE-30)")
                    dynamicTextBox2.Items.Add("#YEAR")
                    dynamicTextBox2.Items.Add("#(YEAR-1)")
                    dynamicTextBox2.Items.Add("#SMYEAR")
                    dynamicTextBox2.Items.Add("#(SMYEAR-1)")
                    dynamicTextBox2.Items.Add("#DATE")
                    dynamicTextBox2.Items.Add("#(DATE-30)")
                    Me.Controls.Add(dynamicTextBox2)
                    textboxes2.Add(dynamicTextBox2)

                    Dim dynamicLabel As New Label()
                    dynamicLabel.Name = "Label" + (index + previouscontrolrows).ToString
                    dynamicLabel.Location = New Point(200, 50 + 50 * (index + previouscontrolrows))
                    dynamicLabel.Size = New System.Drawing.Size(20, 20)
                    ' Starts as "eq" to match SelectedIndex 0 of the operator list set above.
                    dynamicLabel.Text = "eq"
                    Me.Controls.Add(dynamicLabel)
                    labels.Add(dynamicLabel)

                    ' The sum is zero only for row 0, so only the first row gets no and/or box. As
                    ' a result, andorboxes holds one fewer entry than the other lists, and row n's
                    ' box is at list position n - 1.
                    If previouscontrolrows + index Then
                        'Or/and nur ab dem zweitem control hinzufügen
                        Dim dynamicComboBoxAndOr As New ComboBox()
                        dynamicComboBoxAndOr.Name = "ComboBoxAndOr" + (index + previouscontrolrows).ToString
                        dynamicComboBoxAndOr.Location = New Point(12, 25 + 50 * (index + previouscontrolrows))
                        dynamicComboBoxAndOr.Size = New System.Drawing.Size(50, 20)
                        dynamicComboBoxAndOr.DropDownStyle = ComboBoxStyle.DropDownList
                        For indexandor = 0 To andor.Length - 1
                            dynamicComboBoxAndOr.Items.Add(andor(indexandor))
                        Next
                        dynamicComboBoxAndOr.SelectedIndex = 0
                        Me.Controls.Add(dynamicComboBoxAndOr)
                        andorboxes.Add(dynamicComboBoxAndOr)

                    End If

                    Dim dynamicButton As New Button()
                    dynamicButton.Name = "Button" + (index + previouscontrolrows).ToString
                    dynamicButton.Location = New Point(340, 50 + 50 * (index + previouscontrolrows))
                    dynamicButton.Size = New System.Drawing.Size(80, 20)
                    dynamicButton.Text = "Zeile löschen"
                    AddHandler dynamicButton.Click, AddressOf Button_Click
                    Me.Controls.Add(dynamicButton)
                    buttons.Add(dynamicButton)

                Next
                ' Height grows 50 pixels per row. For example, 3 rows give 74 + 150 = 224. The
                ' add-row button moves to the spot where the next and/or box would go.
                Me.Size = New Size(440, 74 + 50 * anzahlcontrolrows)
                ButtonNeueReihe.Location = New Point(340, 25 + 50 * anzahlcontrolrows)

            ElseIf differenz < 0 Then

                Dim differenzabsolut As Integer = Math.Abs(differenz)

                ' Rows are removed from the highest number downward, so each name being looked up
                ' still exists. Names of lower rows stay unchanged.
                For index = comboboxes.Count - 1 To comboboxes.Count - differenzabsolut Step -1

                    Me.Controls.Remove(Me.Controls("ComboBox" + index.ToString))
                    comboboxes.Remove(comboboxes(index))
                    Me.Controls.Remove(Me.Controls("TextBox" + index.ToString))
                    textboxes.Remove(textboxes(index))
                    Me.Controls.Remove(Me.Controls("TextBox" + index.ToString + "_" + index.ToString))
                    textboxes2.Remove(textboxes2(index))
                    Me.Controls.Remove(Me.Controls("Label" + index.ToString))
                    labels.Remove(labels(index))
                    Me.Controls.Remove(Me.Controls("ComboBoxAndOr" + index.ToString))
                    ' Row index maps to andorboxes position index - 1. Row 0 is never removed here
                    ' because at least one row always remains.
                    andorboxes.Remove(andorboxes(index - 1))
                    Me.Controls.Remove(Me.Controls("Button" + index.ToString))
                    buttons.Remove(buttons(index))
                    Me.Size = New Size(440, 74 + 50 * anzahlcontrolrows)
                    ButtonNeueReihe.Location = New Point(340, 25 + 50 * anzahlcontrolrows)

                Next

            End If

            ' With only one row left, its delete button is disabled, so the form always keeps at
            ' least one row. Once a second row exists, the button is enabled again.
            If buttons.Count > 1 Then
                Me.Controls("Button0").Enabled = True
            ElseIf buttons.Count = 1 Then
                Me.Controls("Button0").Enabled = False
            End If

        Else

            ' A count below 1 changes no controls; the count box is reset to 1 and the count
            ' goes back to the rows there are.
            BMsgBox("Die Mindestanzahl von Abfragen ist 1", MsgBoxStyle.OkOnly, Nothing)
            TextBoxAnzahl.Text = 1.ToString
            anzahlcontrolrows = comboboxes.Count

        End If


    End Sub

    Private Sub OperatorComboBox_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)

        Dim auswahlbox As ComboBox = CType(sender, ComboBox)
        ' The row number is taken back out of the control's name. For example, "ComboBox4" gives
        ' 4, which picks "Label4".
        Dim nummerstr = Replace(auswahlbox.Name, "ComboBox", "")
        Dim nummer As Integer = CInt(nummerstr)
        ' Comparison operators show their own name between the field and value boxes. The function
        ' operators show "," because they are saved as op(field,'value').
        If auswahlbox.SelectedIndex <= 5 Then
            Me.Controls("Label" + nummer.ToString).Text = auswahlbox.Items(auswahlbox.SelectedIndex)
        Else
            Me.Controls("Label" + nummer.ToString).Text = ","
        End If

    End Sub

    Private Sub FormFilterAssistant_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The field is set before the call because SetControls computes the number of rows to add
        ' from it.
        anzahlcontrolrows = 1
        SetControls(1)

    End Sub

    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click

        Dim zusammengeschrieben As New Text.StringBuilder
        ' Rows are read by name from 0 to anzahlcontrolrows - 1, so the field must match the
        ' number of rows on screen.
        For index = 0 To anzahlcontrolrows - 1

            Dim combobox = CType(Me.Controls("ComboBox" + index.ToString), ComboBox)
            Dim textbox = CType(Me.Controls("TextBox" + index.ToString), ComboBox)
            Dim textbox2 = CType(Me.Controls("TextBox" + index.ToString + "_" + index.ToString), ComboBox)

            ' Row with field "Name", operator "eq" and value "A" gives Name eq 'A'. With
            ' "startswith", the same row gives startswith(Name,'A').
            If combobox.SelectedIndex <= 5 Then
                'eq, ne,  ..
                zusammengeschrieben.Append(textbox.Text + " " + combobox.Text + " " + "'" + textbox2.Text + "'")

            Else
                'substringof, startswith, endswith
                zusammengeschrieben.Append(combobox.Text + "(" + textbox.Text + "," + "'" + textbox2.Text + "'" + ")")

            End If

            If index <> anzahlcontrolrows - 1 Then

                'wenn letztes Control nicht, dann führe AndOr-Combobox aus
                Dim andorbox = CType(Me.Controls("ComboBoxAndOr" + (index + 1).ToString), ComboBox)
                zusammengeschrieben.Append(" §CR§" + andorbox.Text + " ")

            End If

        Next

        ' The built text replaces whatever the target text box held before.
        FormStructure.TextBoxSAPFilter.Text = zusammengeschrieben.ToString


        Me.Close()

    End Sub

    Private Sub Button_Click(sender As Object, e As EventArgs)

        Dim buttonclicked = CType(sender, Button)
        ' The row number comes from the button name through implicit string-to-Integer conversion,
        ' so "Button2" gives 2.
        Dim number As Integer = buttonclicked.Name.Replace("Button", "")
        'Löscht item von Listen
        If number <= comboboxes.Count - 1 Then
            Dim loeschreihe = number
            'Alles verschieben
            For reihe = number To comboboxes.Count - 2
                Me.Controls("ComboBox" + reihe.ToString).Text = Me.Controls("ComboBox" + (reihe + 1).ToString).Text
                Me.Controls("TextBox" + reihe.ToString).Text = Me.Controls("TextBox" + (reihe + 1).ToString).Text
                Me.Controls("TextBox" + reihe.ToString + "_" + reihe.ToString).Text = Me.Controls("TextBox" + (reihe + 1).ToString + "_" + (reihe + 1).ToString).Text
                Me.Controls("Label" + reihe.ToString).Text = Me.Controls("Label" + (reihe + 1).ToString).Text
            Next
            'erkennnen von letzter Reihe
            Dim index = comboboxes.Count - 1
            Me.Controls.Remove(Me.Controls("ComboBox" + index.ToString))
            comboboxes.Remove(comboboxes(index))
            Me.Controls.Remove(Me.Controls("TextBox" + index.ToString))
            textboxes.Remove(textboxes(index))
            Me.Controls.Remove(Me.Controls("TextBox" + index.ToString + "_" + index.ToString))
            textboxes2.Remove(textboxes2(index))
            Me.Controls.Remove(Me.Controls("Label" + index.ToString))
            labels.Remove(labels(index))
            Me.Controls.Remove(Me.Controls("Button" + index.ToString))
            buttons.Remove(buttons(index))
            Me.Controls.Remove(Me.Controls("ComboBoxAndOr" + index.ToString))
            ' Same offset as in SetControls: row index maps to andorboxes position index - 1. This
            ' is never reached with index 0, because the only row's button is disabled.
            andorboxes.Remove(andorboxes(index - 1))
            If buttons.Count = 1 Then
                Me.Controls("Button0").Enabled = False
            End If
            Me.Size = New Size(440, 74 + 50 * comboboxes.Count)
            ButtonNeueReihe.Location = New Point(340, 25 + 50 * comboboxes.Count)
            ' The count box and the field are both set to the new row count, so a later refresh or
            ' save works on the rows that remain.
            TextBoxAnzahl.Text = comboboxes.Count.ToString
            anzahlcontrolrows -= 1

        End If


    End Sub

    Private Sub ButtonNeueReihe_Click(sender As Object, e As EventArgs) Handles ButtonNeueReihe.Click


        anzahlcontrolrows += 1
        ' Raising the count by one makes SetControls add exactly one row at the end.
        SetControls(anzahlcontrolrows)

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        OpenHelp(Me.Name)
    End Sub
End Class
