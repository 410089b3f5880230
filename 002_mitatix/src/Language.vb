' Holds the English and German captions and message texts of the program and applies them to open
' forms and message dialogs at run time. InitiateLanguage fills a pair of Hashtables per form,
' slot 0 for English and slot 1 for German, keyed by control or menu item Name, plus one shared
' pair for message boxes. It has to run before any lookup, because until then every slot is
' Nothing. LoadLanguage picks a pair by the form's Name and sets the caption from the MainText
' key, then renames the main menu through nameSubItem and walks the control tree through the two
' namecontrol overloads, reading the slot given by the shared CurrentLanguagePack. LoadLanguage2
' does the same lookup in a flatter way, and LMsgBox translates a message key through the shared
' pair, shows it unless a background run hides it, and logs it.
Imports ADODB
Imports System.IO


Module Language
    ''' <summary>
    ''' Each form table is declared with upper bound 1, so it has two slots that line up with the
    ''' LanguagePack values: slot 0 holds the English Hashtable and slot 1 the German one. The slots
    ''' stay Nothing until InitiateLanguage assigns a new Hashtable to each. A lookup made before
    ''' that fails with a null reference instead of returning the Nothing that a missing key gives.
    ''' </summary>
    Public LanguageDialogFormSchedulerAdmin(1) As Hashtable
    Public LanguageFormAbout(1) As Hashtable
    Public LanguageFormActivation(1) As Hashtable
    Public LanguageFormAddSchedule(1) As Hashtable
    Public LanguageFormCommandLine(1) As Hashtable
    Public LanguageFormCreate(1) As Hashtable
    Public LanguageFormCreateQuery(1) As Hashtable
    Public LanguageFormData(1) As Hashtable
    Public LanguageFormEditSchedule(1) As Hashtable
    Public LanguageFormEditTrigger(1) As Hashtable
    Public LanguageFormFilterAssistent(1) As Hashtable
    Public LanguageFormGetQuery(1) As Hashtable
    Public LanguageFormGetQueryInformation(1) As Hashtable
    Public LanguageFormGetStructure(1) As Hashtable
    Public LanguageFormHelp(1) As Hashtable
    Public LanguageFormLog(1) As Hashtable
    Public LanguageFormManualRegistration(1) As Hashtable
    Public LanguageFormNoActivation(1) As Hashtable
    Public LanguageFormNoKey(1) As Hashtable
    Public LanguageFormODBCData(1) As Hashtable
    Public LanguageFormOption(1) As Hashtable
    Public LanguageFormQueryFilterAssistent(1) As Hashtable
    Public LanguageFormQueryStructure(1) As Hashtable
    Public LanguageFormRequestTestAccount(1) As Hashtable
    Public LanguageFormSavePassword(1) As Hashtable
    Public LanguageFormSchedulerOverview(1) As Hashtable
    Public LanguageFormSQLTable(1) As Hashtable
    Public LanguageFormStart(1) As Hashtable
    Public LanguageFormStructure(1) As Hashtable
    Public LanguageFormSAPNcoLogin(1) As Hashtable
    Public LanguageMessageBoxYesNo(1) As Hashtable
    Public LanguageFormWizard(1) As Hashtable
    Public LanguageFormJobChain(1) As Hashtable
    Public LanguageformConnections(1) As Hashtable
    Public LanguageFormChangeSAPCon(1) As Hashtable

    ''' <summary>
    ''' Unlike the form tables, this pair is not tied to a form and is read by LMsgBox. Its keys are
    ''' message identifiers, either short names such as LicenseSuspended or whole English sentences.
    ''' Keys are matched exactly, including leading and trailing spaces and punctuation, so "Step "
    ''' and " out of " are separate fragments that a caller joins itself.
    ''' </summary>
    Public LanguageMsgBox(1) As Hashtable
    ''' <summary>
    ''' The numeric values equal the array slots used everywhere in this module: EN = 0 picks the
    ''' first Hashtable of a pair and DE = 1 the second. A third language would need a third slot in
    ''' every array and a third block per form in InitiateLanguage, because each array stops at
    ''' index 1.
    ''' </summary>
    Public Enum LanguagePack
        EN = 0
        DE = 1
    End Enum

    ''' <summary>
    ''' Translates one open form in place, using the slot chosen by CurrentLanguagePack. It runs
    ''' three stages in order: caption, main menu, then control tree. They fail independently,
    ''' because a missing key or an exception in one stage is logged through debug_print and the
    ''' next stage still runs. Only properties of the passed form are written and the reference
    ''' itself is never reassigned, so the caller sees the new texts on the same instance.
    ''' </summary>
    Public Sub LoadLanguage(ByRef formcontent As Form)
        Dim GetFromLanguage() As Hashtable = Nothing

        ' LANGUAGE - Auswahl der Variable in Abhängigkeit des Formnamens
        Select Case formcontent.Name
            ' Each Case label is compared with the form's Name property, and the match has to be
            ' exact. A form whose Name equals no label falls to Case Else and is left
            ' untranslated. Some labels and the arrays they select are spelled differently, for
            ' example "FormFilterAssistant" selects LanguageFormFilterAssistent, so renaming only
            ' one side breaks the pairing.
            Case "DialogFormSchedulerAdmin"
                GetFromLanguage = LanguageDialogFormSchedulerAdmin
            Case "FormAbout"
                GetFromLanguage = LanguageFormAbout
            Case "FormActivation"
                GetFromLanguage = LanguageFormActivation
            Case "FormAddSchedule"
                GetFromLanguage = LanguageFormAddSchedule
            Case "FormCommandLine"
                GetFromLanguage = LanguageFormCommandLine
            Case "FormCreate"
                GetFromLanguage = LanguageFormCreate
            Case "FormCreateQuery"
                GetFromLanguage = LanguageFormCreateQuery
            Case "FormData"
                GetFromLanguage = LanguageFormData
            Case "FormEditSchedule"
                GetFromLanguage = LanguageFormEditSchedule
            Case "FormEditTrigger"
                GetFromLanguage = LanguageFormEditTrigger
            Case "FormFilterAssistant"
                GetFromLanguage = LanguageFormFilterAssistent
            Case "FormGetQuery"
                GetFromLanguage = LanguageFormGetQuery
            Case "FormGetQueryInformation"
                GetFromLanguage = LanguageFormGetQueryInformation
            Case "FormGetStructure"
                GetFromLanguage = LanguageFormGetStructure
            Case "FormHelp"
                GetFromLanguage = LanguageFormHelp
            Case "FormLog"
                GetFromLanguage = LanguageFormLog
            Case "FormManualRegistration"
                GetFromLanguage = LanguageFormManualRegistration
            Case "FormNoActivation"
                GetFromLanguage = LanguageFormNoActivation
            Case "FormNoKey"
                GetFromLanguage = LanguageFormNoKey
            Case "FormODBCData"
                GetFromLanguage = LanguageFormODBCData
            Case "FormOption"
                GetFromLanguage = LanguageFormOption
            Case "FormQueryFilterAssistant"
                GetFromLanguage = LanguageFormQueryFilterAssistent
            Case "FormQueryStructure"
                GetFromLanguage = LanguageFormQueryStructure
            Case "FormRequestTestAccount"
                GetFromLanguage = LanguageFormRequestTestAccount
            Case "FormSavePassword"
                GetFromLanguage = LanguageFormSavePassword
            Case "FormSchedulerOverview"
                GetFromLanguage = LanguageFormSchedulerOverview
            Case "FormSQLTable"
                GetFromLanguage = LanguageFormSQLTable
            Case "FormStart"
                GetFromLanguage = LanguageFormStart
            Case "FormStructure"
                GetFromLanguage = LanguageFormStructure
            Case "FormWizard"
                GetFromLanguage = LanguageFormWizard
            Case "FormJobChain"
                GetFromLanguage = LanguageFormJobChain
            Case "formConnections"
                GetFromLanguage = LanguageformConnections
            Case "FormSAPNcoLogin"
                GetFromLanguage = LanguageFormSAPNcoLogin
            Case "MessageBoxYesNo"
                GetFromLanguage = LanguageMessageBoxYesNo
            Case "FormChangeSAPCon"
                GetFromLanguage = LanguageFormChangeSAPCon
            ' Leaving GetFromLanguage as Nothing is what triggers the early exit below. A form
            ' with an unknown name is left unchanged.
            Case Else
                GetFromLanguage = Nothing
        End Select

        ' An unknown form is logged once and skipped without an exception reaching the caller. A
        ' new form therefore needs both a Case label above and a table pair filled in
        ' InitiateLanguage before it is translated.
        If IsNothing(GetFromLanguage) Then
            ' The log line carries the form's Name, which is the value that has to be added as a
            ' Case label. The "S" flag is the same one passed by every debug_print call in this
            ' module.
            debug_print("Sprache(" & formcontent.Name & "::Form fehlt", "S")
            Exit Sub
        End If

        ' ##################################################################################
        ' MainText
        ' ##################################################################################
        Try
            ' Hashtable.Item returns Nothing for a missing key rather than throwing, so a table
            ' without MainText reaches the next test with Nothing. An exception here comes from
            ' the slot itself, for example when InitiateLanguage has not run yet, and lands in the
            ' Catch.
            Dim content As Object = GetFromLanguage(CurrentLanguagePack).Item("MainText")
            ' content is an Object compared with a String, so the comparison is late bound and
            ' Nothing counts as equal to an empty string. A missing MainText and an empty one
            ' therefore both leave the designer caption in place, without a log line. Tables such
            ' as LanguageFormSAPNcoLogin and LanguageFormChangeSAPCon, which have no MainText,
            ' rely on this.
            If content <> "" Then
                formcontent.Text = content
            End If
        Catch ex As Exception
            ' This catch logs only the form name and the stage, without ex.Message, unlike the
            ' menu stage below.
            debug_print("Sprache(Form::" & formcontent.Name & "::MainText)", "S")
        End Try


        ' ##################################################################################
        ' Menu-Strip
        ' ##################################################################################
        Try
            ' An exception while renaming menu items is logged here, so the menu stays partly
            ' translated. The control walk below still runs.
            If Not IsNothing(formcontent.MainMenuStrip) Then
                ' Menu items are ToolStripItems, not Controls, so the control walk below never
                ' reaches them. They are renamed only through the MainMenuStrip property. A menu
                ' strip on the form that is not set as MainMenuStrip keeps its designer item
                ' texts, even though the strip itself is visited as a control.
                nameSubItem(formcontent.MainMenuStrip.Items, GetFromLanguage)
            End If
        Catch ex As Exception
            ' Because ex.Message is appended, the log shows the cause, for example a null
            ' reference when the chosen pack slot was never filled.
            debug_print("Sprache(Form::" & formcontent.Name & "::MenuStrip) " & ex.Message, "S")
        End Try

        ' ##################################################################################
        ' Contain-Elements (like MenuStrip and TabControl)
        ' ##################################################################################
        ' Depth controls for reading menustrip inside of submenustrip
        namecontrol(formcontent.Controls, GetFromLanguage, 0)

    End Sub

    ''' <summary>
    ''' Renames one level of a menu and recurses into the drop-down of each ToolStripMenuItem, so a
    ''' single call on MainMenuStrip.Items reaches nested menu items at any depth. A key that is
    ''' present always overwrites Text, even with an empty string, unlike namecontrol, which skips
    ''' empty values. There is no Try here, so an exception propagates to LoadLanguage, which logs
    ''' it and abandons the rest of the menu.
    ''' </summary>
    Public Sub nameSubItem(ByRef mainmenuitems As ToolStripItemCollection, ByRef pack() As Hashtable)
        ' Only the menu items of this collection are walked here. A separator or other
        ' ToolStripItem is skipped, and the loop below still names it.
        For Each item As ToolStripMenuItem In mainmenuitems.OfType(Of ToolStripMenuItem)()
            ' Presence is tested through the Nothing that Hashtable.Item returns for a missing
            ' key. A key mapped to "" passes this test and blanks the item's text.
            If Not IsNothing(pack(CurrentLanguagePack).Item(item.Name)) Then
                item.Text = CStr(pack(CurrentLanguagePack).Item(item.Name))
            Else
                debug_print("Sprache(ToolStrip::" & item.Name & "::Eintrag fehlt)", "S")
            End If
            ' Recursion happens only here, inside the menu-item loop, so only ToolStripMenuItems
            ' open a deeper level. Example: for File > Quit, this call renames File and the nested
            ' call on File's DropDownItems renames Quit. That nested call's second loop then
            ' renames Quit again with the same value.
            nameSubItem(item.DropDownItems, pack)
        Next
        ' This second pass covers every item of the same collection, menu items included. Each
        ' menu item is therefore looked up twice, and a missing key is logged twice. Separators
        ' and other ToolStripItem types are renamed only here and are never descended into.
        For Each item As ToolStripItem In mainmenuitems
            If Not IsNothing(pack(CurrentLanguagePack).Item(item.Name)) Then
                item.Text = CStr(pack(CurrentLanguagePack).Item(item.Name))
            Else
                debug_print("Sprache(ToolStrip::" & item.Name & "::Eintrag fehlt)", "S")
            End If
        Next

    End Sub

    ' Depth controls for reading menustrip inside of submenustrip
    Public Sub namecontrol(ByRef cont As Control.ControlCollection, ByRef pack() As Hashtable, ByVal deepness As Integer)
        Dim i As Integer
        ' Each child is passed on with the same deepness, because the caller has already raised
        ' the value for this level. A form's own Controls start at 0.
        For i = 0 To cont.Count - 1
            namecontrol(cont(i), pack, deepness)
        Next
    End Sub

    ''' <summary>
    ''' Translates one control, then its descendants. A control whose depth is below 5 has its
    ''' children walked at depth + 1, so starting from a form's Controls at 0, controls at depths 0
    ''' through 5 (six levels) are renamed and anything nested deeper keeps its designer text. A
    ''' control with an empty Name is skipped together with all of its children, because the descent
    ''' sits inside the Name test.
    ''' </summary>
    Public Sub namecontrol(ByRef cont As Control, ByRef pack() As Hashtable, ByVal deepness As Integer)
        ' The control has to sit on a form: FindForm's result is dereferenced before the Try, only
        ' to label the log lines, so it must not be Nothing here.
        Dim formname As String = cont.FindForm.Name

        If cont.Name <> "" Then

            Try
                ' A key mapped to "" counts as present. It passes this test, is then skipped by
                ' the empty test below, and so suppresses the missing-entry log while keeping the
                ' designer text. This is why the tables list many text boxes, grids and picture
                ' boxes with "".
                If Not IsNothing(pack(CurrentLanguagePack).Item(cont.Name)) Then
                    Dim contenttext As String = CStr(pack(CurrentLanguagePack).Item(cont.Name))
                    ' Only a non-empty value replaces Text. A single space is non-empty, so
                    ' entries holding " " do replace the control's text with a space.
                    If contenttext <> "" Then
                        cont.Text = contenttext
                    End If
                Else
                    ' The control's current Text is logged with the form name and control name,
                    ' separated by semicolons. It is the untranslated text that stays on screen.
                    debug_print("Sprache;" & formname & ";" & cont.Name & ";Eintrag fehlt - Wert;" & cont.Text & ";)", "S")
                End If
            Catch ex As Exception
                ' If no Entry exists, just continue with next
                debug_print("Sprache(" & formname & "::" & cont.Name & "::Eintrag fehlt)", "S")
            End Try

            ' Example: a Panel at depth 4 walks its children at depth 5. A child at 5 is renamed,
            ' but 5 < 5 fails, so that child's own children are never visited. The limit applies
            ' whether or not the control itself had a table entry.
            If deepness < 5 Then
                namecontrol(cont.Controls, pack, deepness + 1)
            End If

            ' GetType Is GetType(TabControl) is an exact type test, so a class derived from
            ' TabControl does not enter this branch and gets only the ordinary descent above.
            If cont.GetType Is GetType(TabControl) Then
                If deepness < 5 Then

                    ' A TabControl's Controls are its TabPages, so the descent above already
                    ' renamed the pages at depth + 1 and their contents at depth + 2. This pass
                    ' walks each page's contents again at the TabControl's own depth. For a
                    ' TabControl at depth 4, the pages are renamed at 5 but their contents are
                    ' reached only through this pass. Contents that were already reached are
                    ' renamed a second time with the same value.
                    With DirectCast(cont, TabControl)
                        For i As Integer = 0 To .TabPages.Count - 1
                            namecontrol(.TabPages(i).Controls, pack, deepness)
                        Next
                    End With
                End If
            End If
        End If
    End Sub



    ' Load the selected Language pack
    Public Sub LoadLanguage2(ByRef formcontent As Form)
        ' Translates a form over a smaller set of names than LoadLanguage. It sets the caption,
        ' renames only the form's direct child controls, and covers two levels of MainMenuStrip,
        ' so nested containers, tab page contents and deeper menus keep their designer texts. Any
        ' key that is present overwrites Text, even an empty one, and an unknown form name throws
        ' instead of being logged.
        Dim GetFromLanguage() As Hashtable = Nothing

        ' LANGUAGE - Auswahl der Variable in Abhängigkeit des Formnamens
        Select Case formcontent.Name
            ' This list leaves out several forms that LoadLanguage knows, for example
            ' FormCreateQuery, FormGetQuery, FormQueryStructure, FormJobChain, FormSAPNcoLogin and
            ' MessageBoxYesNo. Such a form reaches Case Else below.
            Case "FormAbout"
                GetFromLanguage = LanguageFormAbout
            Case "FormActivation"
                GetFromLanguage = LanguageFormActivation
            Case "FormAddSchedule"
                GetFromLanguage = LanguageFormAddSchedule
            Case "FormCommandLine"
                GetFromLanguage = LanguageFormCommandLine
            Case "FormCreate"
                GetFromLanguage = LanguageFormCreate
            Case "FormData"
                GetFromLanguage = LanguageFormData
            Case "FormEditSchedule"
                GetFromLanguage = LanguageFormEditSchedule
            Case "FormEditTrigger"
                GetFromLanguage = LanguageFormEditTrigger
            Case "FormGetStructure"
                GetFromLanguage = LanguageFormGetStructure
            Case "FormHelp"
                GetFromLanguage = LanguageFormHelp
            Case "FormLog"
                GetFromLanguage = LanguageFormLog
            Case "FormManualRegistration"
                GetFromLanguage = LanguageFormManualRegistration
            Case "FormNoActivation"
                GetFromLanguage = LanguageFormNoActivation
            Case "FormNoKey"
                GetFromLanguage = LanguageFormNoKey
            Case "FormODBCData"
                GetFromLanguage = LanguageFormODBCData
            Case "FormOption"
                GetFromLanguage = LanguageFormOption
            Case "FormRequestTestAccount"
                GetFromLanguage = LanguageFormRequestTestAccount
            Case "FormSavePassword"
                GetFromLanguage = LanguageFormSavePassword
            Case "FormSchedulerOverview"
                GetFromLanguage = LanguageFormSchedulerOverview
            Case "FormSQLTable"
                GetFromLanguage = LanguageFormSQLTable
            Case "FormStart"
                GetFromLanguage = LanguageFormStart
            Case "FormStructure"
                GetFromLanguage = LanguageFormStructure
            Case "FormWizard"
                GetFromLanguage = LanguageFormWizard
            Case Else
                ' The exception carries no form name and is not caught in this method, so the
                ' caller receives it before any text on the form has changed.
                Throw New Exception("Error while selecting languagepackage")
        End Select


        Try
            ' A missing MainText is logged here, while LoadLanguage stays silent about it. A
            ' present "" clears the caption.
            If Not IsNothing(GetFromLanguage(CurrentLanguagePack).Item("MainText")) Then
                formcontent.Text = CStr(GetFromLanguage(CurrentLanguagePack).Item("MainText"))
            Else
                debug_print("Sprachpaketfehler (" & formcontent.Name & ",MainText): Eintrag fehlt", "S")
            End If
        Catch ex As Exception
            debug_print("Sprachpaketfehler (" & formcontent.Name & ",MainText): Eintrag fehlt", "S")
        End Try

        ' For Each over formcontent.Controls visits only the form's direct children. The Try is
        ' per control, so one failing lookup does not stop the loop.
        For Each contrl As Control In formcontent.Controls
            Try
                ' The presence test alone decides whether Text is written, so entries holding ""
                ' clear the control on this path. For example, TextBoxAnzahlTage on FormLog is
                ' emptied here, while LoadLanguage would leave its designer default.
                If Not IsNothing(GetFromLanguage(CurrentLanguagePack).Item(contrl.Name)) Then
                    contrl.Text = CStr(GetFromLanguage(CurrentLanguagePack).Item(contrl.Name))
                Else
                    debug_print("Sprachpaketfehler (" & formcontent.Name & ",contrl):" & contrl.Name, "S")
                End If
            Catch ex As Exception
                debug_print("Sprachpaketfehler (" & formcontent.Name & ",contrl):" & contrl.Name, "S")
            End Try

        Next

        ' A form without a MainMenuStrip ends here, after the control loop above has already run.
        If IsNothing(formcontent.MainMenuStrip) Then
            Exit Sub
        End If

        ' The loop variables are typed ToolStripMenuItem, so this pass expects the top level and
        ' each first drop-down level of the main menu to hold only menu items.
        For Each contrl As ToolStripMenuItem In formcontent.MainMenuStrip.Items
            Try
                If Not IsNothing(GetFromLanguage(CurrentLanguagePack).Item(contrl.Name)) Then
                    contrl.Text = CStr(GetFromLanguage(CurrentLanguagePack).Item(contrl.Name))
                    ' A drop-down is read only when its parent item had an entry, so an item
                    ' without a key is logged and its children keep their designer texts. Nothing
                    ' below this second level is visited.
                    For Each subcontrl As ToolStripMenuItem In contrl.DropDownItems
                        If Not IsNothing(GetFromLanguage(CurrentLanguagePack).Item(subcontrl.Name)) Then
                            subcontrl.Text = CStr(GetFromLanguage(CurrentLanguagePack).Item(subcontrl.Name))
                        Else
                            debug_print("Sprachpaketfehler (" & formcontent.Name & ",subtoolstrip):" & subcontrl.Name, "S")
                        End If
                    Next
                Else
                    debug_print("Sprachpaketfehler (" & formcontent.Name & ",toolstrip):" & contrl.Name, "S")
                End If
            Catch ex As Exception
                debug_print("Sprachpaketfehler (" & formcontent.Name & "):" & contrl.Name, "S")
            End Try
        Next
    End Sub

    ' Bind the Text to the selected Language
    Public Sub InitiateLanguage()
        ' ##################################################################################
        ' Form frmDialogSchedulerAdmin
        ' ##################################################################################
        LanguageDialogFormSchedulerAdmin(0) = New Hashtable
        ' InitiateLanguage assigns a new Hashtable to every slot, so calling it again replaces the
        ' old tables with freshly built ones, including values computed at build time such as
        ' Application.ProductVersion. Within one Hashtable each key may appear only once.
        ' Hashtable.Add throws on a duplicate, which would end the Sub and leave every table after
        ' that point at its previous value, or Nothing on a first call.
        With LanguageDialogFormSchedulerAdmin(0)
            .Add("MainText", "Require Administrator Privileges")
            ' lblText and the two buttons are keyed by control Name. The walk in LoadLanguage
            ' reaches them only while each sits within six levels of the form's Controls and every
            ' container on the way has a Name.
            .Add("lblText", "MITATIX requires Administrator Privileges to schedule tasks")
            .Add("ButtonStartAdmin", "Start MITATIX as Admin")
            .Add("ButtonWinScheduler", "Start Windows Scheduler")
        End With
        LanguageDialogFormSchedulerAdmin(1) = New Hashtable
        With LanguageDialogFormSchedulerAdmin(1)
            .Add("MainText", "Adminrechte benötigt")
            .Add("lblText", "MITATIX benötigt Admin-Rechte zur Job-Einplanung.")
            .Add("ButtonStartAdmin", "Starte MITATIX als Admin")
            .Add("ButtonWinScheduler", "Starte Windows Scheduler")
        End With

        ' ##################################################################################
        ' Form FormAbout
        ' ##################################################################################
        LanguageFormAbout(0) = New Hashtable
        With LanguageFormAbout(0)
            .Add("ButtonOK", "OK")
            .Add("ButtonWizard", "Wizard")
            .Add("LabelContent", "Extract data from SAP tables and queries into ODBC tables. Define the data extraction action interactivly and schedule as job.")
            .Add("LabelVersion", "Version " & Application.ProductVersion.ToString())
            .Add("LabelTitle", "Table 3 Copy")
            .Add("LabelSubTitle", "Easy and automatic SAP data extraction into ODBC tables")
            ' The result of mitatix_parameter is captured at build time. A parameter changed later
            ' only shows up after InitiateLanguage is called again.
            .Add("ButtonSupport", "Support: " & mitatix_parameter("MAILTOSUPPORT", "support@vendor.example"))
            .Add("LinkLabelTELMEDOR", "www.vendor.example")
            .Add("LabelTrademark", "SAP and R/3 are trademarks or registered trademarks of SAP AG in Germany and in several other countries all over the world.")
            .Add("MainText", "Information")
            .Add("LabelText", "License" & vbCrLf & "Valid to:")
            ' txtValid and txtLicense map to "", so LoadLanguage logs no missing entry for them
            ' and leaves whatever text they currently hold.
            .Add("txtValid", "")
            .Add("txtLicense", "")
            .Add("LabelTestVersion", "Test Version")
        End With
        LanguageFormAbout(1) = New Hashtable
        With LanguageFormAbout(1)
            .Add("ButtonOK", "OK")
            .Add("ButtonWizard", "Wizard")
            ' The German LabelContent is three lines joined with vbCrLf and differs in wording
            ' from the English one. The two slots are written independently, and nothing in one is
            ' derived from the other.
            .Add("LabelContent", "Datenextraktor für SAP-Tabellen und Queries" & vbCrLf &
                "mit Speicherung in ODBC Tabellen" & vbCrLf & "SAP GUI muss installiert sein." & vbCrLf &
                "Siehe 'Disclaimer'")
            .Add("LabelVersion", "Version " & Application.ProductVersion.ToString())
            .Add("LabelTitle", "t 3 c p")
            .Add("LabelSubTitle", "Automatischer SAP-Data-Download direkt in ODBC Tabellen")
            .Add("ButtonSupport", "Support: " & mitatix_parameter("MAILTOSUPPORT", "support@vendor.example"))
            .Add("LinkLabelTELMEDOR", "www.vendor.example")
            .Add("LabelTrademark", "SAP and R/3 are trademarks or registered trademarks of SAP AG in Germany and in several other countries all over the world.")
            .Add("MainText", "Information")
            .Add("LabelText", "Lizenz" & vbCrLf & "Gültig bis:")
            .Add("txtValid", "")
            .Add("txtLicense", "")
            .Add("LabelTestVersion", "Test-Version")
        End With

        ' ##################################################################################
        ' Form frmActivation
        ' ##################################################################################
        LanguageFormActivation(0) = New Hashtable
        With LanguageFormActivation(0)
            ' Besides control names, this table holds keys such as ProductActivated, Runtime,
            ' UnlimitedRuntime and LicenseDeleted that match no control key pattern used by the
            ' walk. namecontrol asks only for control Names, so these values are read only by a
            ' direct lookup in LanguageFormActivation.
            .Add("MainText", "Activation")
            ' Hashtable compares string keys exactly and case-sensitively, umlauts included. A
            ' control named ButtonLizenzlöschen must carry the same ö here, or it logs a missing
            ' entry.
            .Add("ButtonLizenzlöschen", "Delete License")
            .Add("ButtonManuellAktivieren", "Activate manually")
            .Add("Picturebox1", "")
            .Add("LabelAktivierungstextSuccess", "This Product is activated.")
            .Add("LabelAktivierungstextFailure", "Product activation failed. Please try again.")
            .Add("LabelAktivierungstext", "")
            .Add("LabelPassword", "Password:")
            .Add("LabelKunde", "Customer:")
            .Add("TextBoxPassword", "")
            .Add("TextBoxKunde", "")
            .Add("ButtonAktivieren", "Activate")
            .Add("LabelKeyInformation", "")
            .Add("ProductActivated", "This product is now activated.")
            .Add("ProductNotActivated", "This product is not activated.")
            ' Runtime, CGA and FullVersion end with ": ", so a value placed directly after one of
            ' them is separated by a colon and a space.
            .Add("Runtime", "Runtime: ")
            .Add("UnlimitedRuntime", "Unlimited Runtime")
            .Add("CGA", "CGA: ")
            .Add("FullVersion", "Full version: ")
            .Add("ActivationFailed", "Product activation failed. Please check the data you entered.")
            .Add("LicenseDeleted", "License successfully deleted. The program will close now.")
            .Add("ButtonRequestTestAccount", "Request Testaccount")
            .Add("PictureBoxArrow", "")
            .Add("btnOrder", "Purchase MITATIX")
        End With
        LanguageFormActivation(1) = New Hashtable
        With LanguageFormActivation(1)
            .Add("MainText", "Aktivierung")
            .Add("ButtonLizenzlöschen", "Lizenz löschen")
            .Add("ButtonManuellAktivieren", "Manuell aktivieren")
            .Add("Picturebox1", "")
            .Add("LabelAktivierungstextSuccess", "Dieses Produkt ist aktiviert.")
            .Add("LabelAktivierungstextFailure", "Die Aktivierung ist fehlgeschlagen, bitte versuchen Sie es erneut.")
            .Add("LabelAktivierungstext", "")
            .Add("LabelPassword", "Passwort:")
            .Add("LabelKunde", "Kunde:")
            .Add("TextBoxPassword", "")
            .Add("TextBoxKunde", "")
            .Add("ButtonAktivieren", "Aktivieren")
            .Add("LabelKeyInformation", "")
            .Add("ProductActivated", "Dieses Produkt ist nun aktiviert.")
            .Add("ProductNotActivated", "Dieses Produkt ist nicht aktiviert.")
            .Add("Runtime", "Laufzeit: ")
            .Add("UnlimitedRuntime", "Unbegrenzte Laufzeit")
            .Add("CGA", "CGA: ")
            .Add("FullVersion", "Vollversion: ")
            .Add("ActivationFailed", "Aktivierung fehlgeschlagen. Bitte überprüfen Sie die eingegebenen Daten.")
            .Add("LicenseDeleted", "Lizenz erfolgreich gelöscht. Das Programm wird nun beendet.")
            .Add("ButtonRequestTestAccount", "Testaccount anfordern")
            .Add("PictureBoxArrow", "")
            .Add("btnOrder", "MITATIX bestellen")
        End With

        ' ##################################################################################
        ' Form frmAddSchedule
        ' ##################################################################################
        LanguageFormAddSchedule(0) = New Hashtable
        ' The two slots are looked up independently and need not hold the same keys. A control
        ' keyed only in the German block below logs a missing entry under English and keeps its
        ' designer text, and TabControl1, keyed only here, does the same under German.
        With LanguageFormAddSchedule(0)
            .Add("MainText", "Add Schedule")
            .Add("ButtonSave", "Save")
            .Add("ButtonCancel", "Cancel")
            .Add("TabControl1", "")

        End With
        LanguageFormAddSchedule(1) = New Hashtable
        With LanguageFormAddSchedule(1)
            .Add("MainText", "Schedule hinzufügen")
            .Add("ButtonSave", "Save")
            .Add("ButtonCancel", "Cancel")
            .Add("TabControlGeneral", "")
            .Add("ComboBox1", "")
            .Add("ComboBoxLinks", "")
            .Add("TextBoxDescription", "")
            .Add("TextBoxAuthor", "")
            .Add("TextBoxTaskName", "")
            .Add("LabelTaskName", "Task-Name:")
            .Add("LabelAuthor", "Autor:")
            .Add("LabelDescription", "Beschreibung:")
            .Add("TabPageTriggers", "Bedingungen")
        End With

        ' ##################################################################################
        ' Form frmCommandLine
        ' ##################################################################################
        LanguageFormCommandLine(0) = New Hashtable
        ' DataGridView1 and RichTextBox1 map to "" in both packs. LoadLanguage counts them as
        ' present and skips the write, so their contents are untouched.
        With LanguageFormCommandLine(0)
            .Add("MainText", "Command line Call")
            .Add("DataGridView1", "")
            .Add("RichTextBox1", "")
        End With
        LanguageFormCommandLine(1) = New Hashtable
        With LanguageFormCommandLine(1)
            .Add("MainText", "Kommandozeilenaufruf")
            .Add("DataGridView1", "")
            .Add("RichTextBox1", "")
        End With

        ' ##################################################################################
        ' Form frmCreate
        ' ##################################################################################
        LanguageFormCreate(0) = New Hashtable
        ' The button keys must equal the button Names on the form. ButtonQuit and ButtonRunSQL are
        ' the only controls translated here besides the caption.
        With LanguageFormCreate(0)
            .Add("MainText", "Create Table")
            .Add("ButtonQuit", "Quit")
            .Add("ButtonRunSQL", "Execute SQL command")
        End With
        LanguageFormCreate(1) = New Hashtable
        With LanguageFormCreate(1)
            .Add("MainText", "Tabelle erstellen")
            .Add("ButtonQuit", "Schließen")
            .Add("ButtonRunSQL", "SQL-Befehl ausführen")
        End With

        ' ##################################################################################
        ' Form frmCreateQuery
        ' ##################################################################################
        LanguageFormCreateQuery(0) = New Hashtable
        ' Only MainText is listed, so with LoadLanguage the caption is translated while every
        ' named control on this form logs a missing entry and keeps its designer text.
        With LanguageFormCreateQuery(0)
            .Add("MainText", "Create Destination Table")
        End With
        LanguageFormCreateQuery(1) = New Hashtable
        With LanguageFormCreateQuery(1)
            .Add("MainText", "Zieltabelle erstellen")
        End With

        ' ##################################################################################
        ' Form frmData
        ' ##################################################################################
        LanguageFormData(0) = New Hashtable
        With LanguageFormData(0)
            .Add("MainText", "Transfer Data")
            .Add("ButtonQuit", "Quit")
            .Add("ButtonUpdate", "Update Destination Table")
            .Add("LabelODBC", "ODBC Destination:")
            ' DataGridView maps to a single space, which is not empty, so LoadLanguage does set
            ' the grid's Text to " " rather than skipping it.
            .Add("DataGridView", " ")
        End With
        LanguageFormData(1) = New Hashtable
        With LanguageFormData(1)
            .Add("MainText", "Daten übertragen")
            .Add("ButtonQuit", "Schließen")
            .Add("ButtonUpdate", "Zieltabelle aktualisieren")
            .Add("LabelODBC", "ODBC Ziel:")
            .Add("DataGridView", " ")
        End With

        ' ##################################################################################
        ' Form frmEditSchedule
        ' ##################################################################################
        LanguageFormEditSchedule(0) = New Hashtable
        ' Both slots hold the same four keys, with TabControl1 as an empty placeholder that
        ' suppresses its missing-entry log. The pages inside it have no keys, so their tab
        ' captions log missing entries.
        With LanguageFormEditSchedule(0)
            .Add("MainText", "Edit Schedule")
            .Add("ButtonSave", "Save")
            .Add("ButtonCancel", "Cancel")
            .Add("TabControl1", "")

        End With
        LanguageFormEditSchedule(1) = New Hashtable
        With LanguageFormEditSchedule(1)
            .Add("MainText", "Schedule editieren")
            .Add("ButtonSave", "Speichern")
            .Add("ButtonCancel", "Abbrechen")
            .Add("TabControl1", "")

        End With

        ' ##################################################################################
        ' Form frmEditTrigger
        ' ##################################################################################
        LanguageFormEditTrigger(0) = New Hashtable
        ' Keys follow a pattern of control type, tab page name, then field, for example
        ' CheckBoxTabPageWeeklyMonday, so each page's controls have their own entries even where
        ' the texts repeat. These controls sit inside TabControl1's pages, which the TabControl
        ' branch of namecontrol reaches.
        With LanguageFormEditTrigger(0)
            .Add("MainText", "Edit Trigger")
            .Add("TabControl1", "")
            .Add("CheckBoxTabPageLoginDelay", "Delay (for Vista and higher)")
            ' vbCrLf splits the check box text into two lines. The same value is stored under each
            ' page's StartBoundary and EndBoundary key, because every control needs its own entry.
            .Add("CheckBoxTabPageLoginStartBoundary", "Active from: " & vbCrLf & "unchecked: unlimited")
            .Add("CheckBoxTabPageLoginEndBoundary", "Active until: " & vbCrLf & "unchecked: unlimited")
            .Add("CheckBoxTabPageLoginRepeat", "Repeat:")
            .Add("LabelTabPageLoginInterval", "Interval (in minutes):")
            .Add("LabelTabPageLoginDuration", "Duration (in minutes):")
            .Add("ButtonTabPageLoginSave", "Save")
            .Add("LabelTabPageWeeklyWeekDays", "Weekday Days")
            .Add("CheckBoxTabPageWeeklyMonday", "Monday")
            .Add("CheckBoxTabPageWeeklyTuesday", "Tuesday")
            ' The order of Add calls has no effect, because Hashtable keeps no insertion order and
            ' lookups go by key only. Listing Thursday before Wednesday here changes nothing.
            .Add("CheckBoxTabPageWeeklyThursday", "Thursday")
            .Add("CheckBoxTabPageWeeklyWednesday", "Wednesday")
            .Add("CheckBoxTabPageWeeklyFriday", "Friday")
            .Add("CheckBoxTabPageWeeklySaturday", "Saturday")
            .Add("CheckBoxTabPageWeeklySunday", "Sunday")
            .Add("CheckBoxTabPageWeeklyStartBoundary", "Active from: " & vbCrLf & "unchecked: unlimited")
            .Add("CheckBoxTabPageWeeklyEndBoundary", "Active until: " & vbCrLf & "unchecked: unlimited")
            .Add("LabelTabPageWeeklyStarttime", "Start time: (HH:MM:SS)")
            .Add("CheckBoxTabPageWeeklyRepeat", "Repeat:")
            .Add("LabelTabPageWeeklyInterval", "Interval (in minutes):")
            .Add("LabelTabPageWeeklyDuration", "Duration (in minutes):")
            .Add("ButtonTabPageWeeklySave", "Save")
            .Add("LabelTabPageMonthlyDays", "Days:")
            .Add("CheckBoxTabPageMonthlyStartBoundary", "Active from: " & vbCrLf & "unchecked: unlimited")
            .Add("CheckBoxTabPageMonthlyEndBoundary", "Active until: " & vbCrLf & "unchecked: unlimited")
            .Add("LabelTabPageMonthlyStarttime", "Start time: (HH:MM:SS)")
            .Add("CheckBoxTabPageMonthlyRepeat", "Repeat:")
            .Add("LabelTabPageMonthlyInterval", "Interval (in minutes):")
            .Add("LabelTabPageMonthlyDuration", "Duration (in minutes):")
            .Add("ButtonTabPageMonthlySave", "Save")
            .Add("LabelTabPageDailyDayInterval", "Day-interval:")
            .Add("CheckBoxTabPageDailyStartBoundary", "Active from: " & vbCrLf & "unchecked: unlimited")
            .Add("CheckBoxTabPageDailyEndBoundary", "Active until: " & vbCrLf & "unchecked: unlimited")
            .Add("LabelTabPageDailyStarttime", "Start time: (HH:MM:SS)")
            .Add("CheckBoxTabPageDailyRepeat", "Repeat:")
            .Add("LabelTabPageDailyInterval", "Interval (in minutes):")
            .Add("LabelTabPageDailyDuration", "Duration (in minutes):")
            .Add("ButtonTabPageDailySave", "Save")
            .Add("LabelTabPageTimeStartBoundary", "Date:")
            .Add("LabelTabPageTimeStarttime", "Start time: (HH:MM:SS)")
            .Add("CheckBoxTabPageTimeRepeat", "Repeat:")
            .Add("LabelTabPageTimeInterval", "Interval (in minutes):")
            .Add("LabelTabPageTimeDuration", "Duration (in minutes):")
            .Add("ButtonTabPageTimeSave", "Save")
            .Add("CheckBoxTabPageIdleStartBoundary", "Active from: " & vbCrLf & "unchecked: unlimited")
            .Add("CheckBoxTabPageIdleEndBoundary", "Active until: " & vbCrLf & "unchecked: unlimited")
            .Add("CheckBoxTabPageIdleRepeat", "Repeat:")
            .Add("LabelTabPageIdleInterval", "Interval (in minutes):")
            .Add("LabelTabPageIdleDuration", "Duration (in minutes):")
            .Add("ButtonTabPageIdleSave", "Save")

        End With
        LanguageFormEditTrigger(1) = New Hashtable
        With LanguageFormEditTrigger(1)
            .Add("MainText", "Auslöser editieren")
            .Add("TabControl1", "")
            .Add("CheckBoxTabPageLoginDelay", "Verzögerung (für Vista und höher)")
            .Add("CheckBoxTabPageLoginStartBoundary", "Aktiv von: " & vbCrLf & "ungecheckt: Immer gültig")
            .Add("CheckBoxTabPageLoginEndBoundary", "Aktiv bis: " & vbCrLf & "ungecheckt: Immer gültig")
            .Add("CheckBoxTabPageLoginRepeat", "Wiederholen:")
            .Add("LabelTabPageLoginInterval", "Interval (in Minuten):")
            .Add("LabelTabPageLoginDuration", "Dauer (in Minuten):")
            .Add("ButtonTabPageLoginSave", "Speichern")
            .Add("LabelTabPageWeeklyWeekDays", "Wochentage")
            .Add("CheckBoxTabPageWeeklyMonday", "Montag")
            .Add("CheckBoxTabPageWeeklyTuesday", "Dienstag")
            .Add("CheckBoxTabPageWeeklyWednesday", "Mittwoch")
            .Add("CheckBoxTabPageWeeklyThursday", "Donnerstag")
            .Add("CheckBoxTabPageWeeklyFriday", "Freitag")
            .Add("CheckBoxTabPageWeeklySaturday", "Samstag")
            .Add("CheckBoxTabPageWeeklySunday", "Sonntag")
            .Add("CheckBoxTabPageWeeklyStartBoundary", "Aktiv von: " & vbCrLf & "ungecheckt: Immer gültig")
            .Add("CheckBoxTabPageWeeklyEndBoundary", "Aktiv bis: " & vbCrLf & "ungecheckt: Immer gültig")
            .Add("LabelTabPageWeeklyStarttime", "Startzeit: (HH:MM:SS)")
            .Add("CheckBoxTabPageWeeklyRepeat", "Wiederholen:")
            .Add("LabelTabPageWeeklyInterval", "Interval (in Minuten):")
            .Add("LabelTabPageWeeklyDuration", "Dauer (in Minuten):")
            .Add("ButtonTabPageWeeklySave", "Speichern")
            .Add("LabelTabPageMonthlyDays", "Tage:")
            .Add("CheckBoxTabPageMonthlyStartBoundary", "Aktiv von: " & vbCrLf & "ungecheckt: Immer gültig")
            .Add("CheckBoxTabPageMonthlyEndBoundary", "Aktiv bis: " & vbCrLf & "ungecheckt: Immer gültig")
            .Add("LabelTabPageMonthlyStarttime", "Startzeit: (HH:MM:SS)")
            .Add("CheckBoxTabPageMonthlyRepeat", "Wiederholen:")
            .Add("LabelTabPageMonthlyInterval", "Interval (in Minuten):")
            .Add("LabelTabPageMonthlyDuration", "Dauer (in Minuten):")
            .Add("ButtonTabPageMonthlySave", "Speichern")
            .Add("LabelTabPageDailyDayInterval", "Tages-Interval:")
            .Add("CheckBoxTabPageDailyStartBoundary", "Aktiv von: " & vbCrLf & "ungecheckt: Immer gültig")
            .Add("CheckBoxTabPageDailyEndBoundary", "Aktiv bis: " & vbCrLf & "ungecheckt: Immer gültig")
            .Add("LabelTabPageDailyStarttime", "Startzeit: (HH:MM:SS)")
            .Add("CheckBoxTabPageDailyRepeat", "Wiederholen:")
            .Add("LabelTabPageDailyInterval", "Interval (in Minuten):")
            .Add("LabelTabPageDailyDuration", "Dauer (in Minuten):")
            .Add("ButtonTabPageDailySave", "Speichern")
            .Add("LabelTabPageTimeStartBoundary", "Datum:")
            .Add("LabelTabPageTimeStarttime", "Startzeit: (HH:MM:SS)")
            .Add("CheckBoxTabPageTimeRepeat", "Wiederholen:")
            .Add("LabelTabPageTimeInterval", "Interval (in Minuten):")
            .Add("LabelTabPageTimeDuration", "Dauer (in Minuten):")
            .Add("ButtonTabPageTimeSave", "Speichern")
            .Add("CheckBoxTabPageIdleStartBoundary", "Aktiv von: " & vbCrLf & "ungecheckt: Immer gültig")
            .Add("CheckBoxTabPageIdleEndBoundary", "Aktiv bis: " & vbCrLf & "ungecheckt: Immer gültig")
            .Add("CheckBoxTabPageIdleRepeat", "Wiederholen:")
            .Add("LabelTabPageIdleInterval", "Interval (in Minuten):")
            .Add("LabelTabPageIdleDuration", "Dauer (in Minuten):")
            .Add("ButtonTabPageIdleSave", "Speichern")

        End With

        ' ##################################################################################
        ' Form frmFilterAssistant
        ' ##################################################################################
        LanguageFormFilterAssistent(0) = New Hashtable
        ' Both slots carry the same MainText, so this form's caption does not change with the
        ' language.
        With LanguageFormFilterAssistent(0)
            .Add("MainText", "Filter Assistent")

        End With
        LanguageFormFilterAssistent(1) = New Hashtable
        With LanguageFormFilterAssistent(1)
            .Add("MainText", "Filter Assistent")

        End With

        ' ##################################################################################
        ' Form frmGetQuery
        ' ##################################################################################
        LanguageFormGetQuery(0) = New Hashtable
        With LanguageFormGetQuery(0)
            .Add("MainText", "Get Query Information")
            .Add("ButtonCancel", "Cancel")
            ' ButtonNext has a different English and German text per slot. Only the key has to
            ' stay fixed, and the text under it may differ freely between packs.
            .Add("ButtonNext", "OK")
            .Add("lblVariant", "Variant")
        End With
        LanguageFormGetQuery(1) = New Hashtable
        With LanguageFormGetQuery(1)
            .Add("MainText", "Queryinformationen einlesen")
            .Add("ButtonCancel", "Abbruch")
            .Add("ButtonNext", "Weiter")
            .Add("lblVariant", "Variante")
        End With

        ' ##################################################################################
        ' Form frmGetQueryInformation
        ' ##################################################################################
        LanguageFormGetQueryInformation(0) = New Hashtable
        With LanguageFormGetQueryInformation(0)
            .Add("MainText", "Query Information")
            .Add("lblFields", "Fields")
            .Add("lblVariant", "Variant")
            .Add("ButtonCancel", "Cancel")
            .Add("ButtonNext", "Save")

        End With
        LanguageFormGetQueryInformation(1) = New Hashtable
        With LanguageFormGetQueryInformation(1)
            .Add("MainText", "Query Informationen")
            .Add("lblFields", "Felder")
            .Add("lblVariant", "Variante")
            .Add("ButtonCancel", "Abbruch")
            .Add("ButtonNext", "Anlegen")

        End With

        ' ##################################################################################
        ' Form frmManualRegistration
        ' ##################################################################################
        LanguageFormManualRegistration(0) = New Hashtable
        With LanguageFormManualRegistration(0)
            ' The label and text box keys keep the spellings used by the form's controls, Licence
            ' and Authenification included. Because the lookup is exact, correcting a spelling on
            ' only one side loses the text.
            .Add("MainText", "Manual Registration")
            .Add("LabelLicenceKey", "License Key:")
            .Add("LabelPersonalAuthenification", "Your personal authenification key:")
            .Add("TextBoxLicenceKey", "")
            .Add("TextBoxPersonalAuthenification", "")
            .Add("ButtonCheck", "Check key")
            .Add("LabelKunde", "Customer")
            .Add("LabelKundeName", "Customer Name")
        End With
        LanguageFormManualRegistration(1) = New Hashtable
        With LanguageFormManualRegistration(1)
            .Add("MainText", "Manuelle Registration")
            .Add("LabelLicenceKey", "Lizenzschlüssel:")
            .Add("LabelPersonalAuthenification", "Ihr persönlicher Authenifizierungsschlüssel:")
            .Add("TextBoxLicenceKey", "")
            .Add("TextBoxPersonalAuthenification", "")
            .Add("ButtonCheck", "Überprüfen")
            .Add("LabelKunde", "Kunde")
            .Add("LabelKundeName", "Kunde Name")
        End With

        ' ##################################################################################
        ' Form frmNoKey
        ' ##################################################################################
        LanguageFormNoKey(0) = New Hashtable
        ' Only the caption is translated for this form, in a shorter form without a With block.
        LanguageFormNoKey(0).Add("MainText", "No Productkey")
        LanguageFormNoKey(1) = New Hashtable
        LanguageFormNoKey(1).Add("MainText", "Kein Produktschlüssel")

        ' ##################################################################################
        ' Form frmODBCData
        ' ##################################################################################
        LanguageFormODBCData(0) = New Hashtable
        ' Neither pack has MainText, so LoadLanguage leaves the caption unchanged without a log
        ' line, while LoadLanguage2, which also knows FormODBCData, logs it as a missing entry.
        ' ComboBoxDSN is an empty placeholder, so a DSN already shown stays in place under
        ' LoadLanguage.
        With LanguageFormODBCData(0)
            .Add("ButtonCancel", "Cancel")
            .Add("ButtonOK", "OK")
            .Add("LabelDSN", "DSN:")
            .Add("ComboBoxDSN", "")

        End With
        LanguageFormODBCData(1) = New Hashtable
        With LanguageFormODBCData(1)
            .Add("ButtonCancel", "Abbrechen")
            .Add("ButtonOK", "OK")
            .Add("LabelDSN", "DSN:")
            .Add("ComboBoxDSN", "")

        End With

        ' ##################################################################################
        ' Form frmQueryFilterAssistant
        ' ##################################################################################
        LanguageFormQueryFilterAssistent(0) = New Hashtable
        LanguageFormQueryFilterAssistent(0).Add("MainText", "Query Filter Assistant")
        LanguageFormQueryFilterAssistent(1) = New Hashtable
        LanguageFormQueryFilterAssistent(1).Add("MainText", "Query Filter Assistent")

        ' ##################################################################################
        ' Form frmQueryStructure
        ' ##################################################################################
        LanguageFormQueryStructure(0) = New Hashtable
        ' TextBoxCommandline gets a fixed file name in both packs and is non-empty, so
        ' LoadLanguage overwrites whatever the box held when translation ran. A command line
        ' written into it before LoadLanguage is replaced, so it has to be filled in afterwards to
        ' survive.
        With LanguageFormQueryStructure(0)
            .Add("MainText", "Edit Query Structure")
            .Add("btnCreateLink", "Create a link on the desktop")
            .Add("LabelCommandline", "Call from command line")
            .Add("btnShowContent", "Show content")
            .Add("ButtonApply", "Apply")
            .Add("ButtonSaveandQuit", "Save and quit")
            .Add("ButtonRefresh", "Refresh")
            .Add("ButtonQuit", "Quit without saving")
            .Add("CheckBoxActive", "Active")
            .Add("CheckBoxCheckUpdate", "Decide whether to insert or update, reading table with key fields")
            .Add("TextBoxCommandline", "mitatix.exe")
            .Add("btnDeleteFrom", "delete table content before insert")
            .Add("LabelLinkName", "Query name:")
            .Add("LabelSourceTable", "Query:")
            .Add("ButtonDestODBC", "Dest. ODBC")
            .Add("LabelVariant", "Variant:")
            .Add("Button4", "Change")
            .Add("ButtonCreateTable", "Create table")
            ' DeleteAllDestinationToolStripMenuItem and AlleFelderEintragenToolStripMenuItem are
            ' ToolStripItem names. LoadLanguage reaches them only if they sit under the form's
            ' MainMenuStrip, because namecontrol never visits ToolStripItems.
            .Add("DeleteAllDestinationToolStripMenuItem", "Delete all destination fields")
            .Add("AlleFelderEintragenToolStripMenuItem", "Mark all fields as active")
            .Add("LabelRFCFunctionModule", "RFC function module")
            .Add("LabelDestinationTable", "Destination Table:")
            .Add("ButtonScheduleJob", "Schedule Task")
            .Add("LabelSQLbefore", "SQL before")
            .Add("LabelSQLafter", "SQL after")
            ' TabPageFieldList, TabPageSQLOptions and TabPageSAPOptions rename the tab pages
            ' themselves, which the walk reaches as children of their TabControl at one level
            ' deeper than it.
            .Add("TabPageFieldList", "Field List")
            .Add("TabPageSQLOptions", "SQL Options")
            .Add("TabPageSAPOptions", "SAP Options")
        End With
        LanguageFormQueryStructure(1) = New Hashtable
        With LanguageFormQueryStructure(1)
            .Add("MainText", "Query-Struktur editieren")
            .Add("btnCreateLink", "Verknüpfung auf Desktop erstellen")
            .Add("LabelCommandline", "Kommandozeile:")
            .Add("btnShowContent", "Inhalt anzeigen")
            .Add("ButtonApply", "Speichern")
            .Add("ButtonSaveandQuit", "Speichern + schließen")
            .Add("ButtonRefresh", "Aktualisieren")
            .Add("ButtonQuit", "Schließen ohne speichern")
            .Add("CheckBoxActive", "Aktiv")
            .Add("CheckBoxCheckUpdate", "Entweder Einfügen oder Aktualisieren, abhängig von den Schlüsselfeldern.")
            .Add("TextBoxCommandline", "mitatix.exe")
            .Add("btnDeleteFrom", "Lösche Tabellen-Inhalt vor dem Insert")
            .Add("LabelLinkName", "Query Name:")
            .Add("LabelSourceTable", "Query:")
            .Add("ButtonDestODBC", "Ziel ODBC")
            .Add("LabelVariant", "Variante:")
            .Add("Button4", "Ändern")
            .Add("ButtonCreateTable", "Tabelle erstellen")
            .Add("DeleteAllDestinationToolStripMenuItem", "Alle Zielfelder löschen")
            .Add("AlleFelderEintragenToolStripMenuItem", "Alle Felder eintragen")
            .Add("LabelRFCFunctionModule", "RFC Funktionsmodul")
            .Add("LabelDestinationTable", "Zieltabelle:")
            .Add("ButtonScheduleJob", "Task einplanen")
            .Add("LabelSQLbefore", "SQL vorher")
            .Add("LabelSQLafter", "SQL danach")
            .Add("TabPageFieldList", "Feld Liste")
            .Add("TabPageSQLOptions", "SQL Optionen")
            .Add("TabPageSAPOptions", "SAP Optionen")
        End With

        ' ##################################################################################
        ' Form frmRequestTestAccount
        ' ##################################################################################
        LanguageFormRequestTestAccount(0) = New Hashtable
        ' Input boxes, with the tx prefix, get empty placeholders so LoadLanguage leaves what the
        ' user or the form has put in them. The asterisk in LabelName and LabelEMail is part of
        ' the text in both packs, and LblRequested carries its legend.
        With LanguageFormRequestTestAccount(0)
            .Add("MainText", "Request Testaccount")
            .Add("txLand", "")
            .Add("LabelLand", "Country")
            .Add("txPLZ", "")
            .Add("LabelPLZ", "Post Code /  City")
            .Add("txOrt", "")
            .Add("ButtonSendRequest", "Request a (test) License Key online")
            .Add("LabelOR", "or")
            .Add("LabelStreet", "Address Street")
            .Add("txStreet", "")
            .Add("chkContactUs", "Please contact me by Email and/or Telephone")
            .Add("LabelTelefon", "Telephone")
            .Add("txTelefon", "")
            .Add("btnEMAIL", "Send EMail to request a (test) License Key")
            .Add("LabelEMail", "E-Mail*")
            .Add("txEMail", "")
            .Add("LabelName", "Name*")
            .Add("txName", "")
            .Add("LabelCompany", "Company")
            .Add("txCompany", "")
            .Add("LabelCOID", "Computer ID")
            .Add("txCOID", "")
            .Add("txComputername", "")
            .Add("LabelComputername", "PC name")
            .Add("LblRequested", "*=requested")
        End With
        LanguageFormRequestTestAccount(1) = New Hashtable
        With LanguageFormRequestTestAccount(1)
            .Add("MainText", "Testaccount anfordern")
            .Add("txLand", "")
            .Add("LabelLand", "Land")
            .Add("txPLZ", "")
            .Add("LabelPLZ", "PLZ /  Stadt")
            .Add("txOrt", "")
            .Add("ButtonSendRequest", "Testlizenz online anfordern")
            .Add("LabelOR", "oder")
            .Add("LabelStreet", "Adresse Straße")
            .Add("txStreet", "")
            .Add("chkContactUs", "Bitte kontaktieren Sie mich per EMail/Telefon")
            .Add("LabelTelefon", "Ihre Telefonnummer")
            .Add("txTelefon", "")
            .Add("btnEMAIL", "Testlizenz per EMail anfordern")
            .Add("LabelEMail", "E-Mail*")
            .Add("txEMail", "")
            .Add("LabelName", "Name*")
            .Add("txName", "")
            .Add("LabelCompany", "Unternehmen")
            .Add("txCompany", "")
            .Add("LabelCOID", "Computer ID")
            .Add("txCOID", "")
            .Add("txComputername", "")
            .Add("LabelComputername", "PC name")
            .Add("LblRequested", "*=Pflichtfeld")
        End With

        ' ##################################################################################
        ' Form frmSchedulerOverview
        ' ##################################################################################
        LanguageFormSchedulerOverview(0) = New Hashtable
        ' ListView1 is an empty placeholder. A ListView's items and column headers are not
        ' Controls, so the walk never touches their texts.
        With LanguageFormSchedulerOverview(0)
            .Add("MainText", "Scheduler Overview")
            .Add("ButtonMITATIXSchedulerfähigMachen", "Prepare MITATIX for scheduling")
            .Add("ButtonTaskAusführen", "Execute Task")
            .Add("ButtonTasksLöschen", "Delete Task")
            .Add("ButtonNeuenTaskErstellen", "Create new Task")
            .Add("ButtonTasksEditieren", "Edit task")
            .Add("ButtonTasksAuslesen", "List Tasks")
            .Add("ListView1", "")
            .Add("ButtonClose", "Close")
        End With
        LanguageFormSchedulerOverview(1) = New Hashtable
        With LanguageFormSchedulerOverview(1)
            .Add("MainText", "Scheduler-Übersicht")
            .Add("ButtonMITATIXSchedulerfähigMachen", "MITATIX Schedulerfähig machen")
            .Add("ButtonTaskAusführen", "Task ausführen")
            .Add("ButtonTasksLöschen", "Task löschen")
            .Add("ButtonNeuenTaskErstellen", "Neuer Task")
            .Add("ButtonTasksEditieren", "Task editieren")
            .Add("ButtonTasksAuslesen", "Tasks auslesen")
            .Add("ListView1", "")
            .Add("ButtonClose", "Schließen")
        End With

        ' ##################################################################################
        ' Form frmSQLTable
        ' ##################################################################################
        LanguageFormSQLTable(0) = New Hashtable
        ' The button keys map one-to-one to the SQL table form's buttons. TextBoxSQLStatement and
        ' DataGridView1 are placeholders, so an SQL statement already in the box stays there under
        ' LoadLanguage.
        With LanguageFormSQLTable(0)
            .Add("MainText", "SQL Table")
            .Add("TextBoxSQLStatement", "")
            .Add("ButtonSave", "Save")
            .Add("ButtonExecuteSQL", "Execute SQL")
            .Add("ButtonClose", "Close")
            .Add("ButtonRefresh", "Refresh")
            .Add("ButtonDelete", "Delete")
            .Add("ButtonChange", "Change")
            .Add("ButtonAdd", "Add")
            .Add("DataGridView1", "")

        End With
        LanguageFormSQLTable(1) = New Hashtable
        With LanguageFormSQLTable(1)
            .Add("MainText", "SQL Tabelle")
            .Add("TextBoxSQLStatement", "")
            .Add("ButtonSave", "Speichern")
            .Add("ButtonExecuteSQL", "SQL ausführen")
            .Add("ButtonClose", "Schließen")
            .Add("ButtonRefresh", "Neu lesen")
            .Add("ButtonDelete", "Löschen")
            .Add("ButtonChange", "Ändern")
            .Add("ButtonAdd", "Hinzufügen")
            .Add("DataGridView1", "")
        End With

        ' ##################################################################################
        ' Form frmGetStructure
        ' ##################################################################################
        LanguageFormGetStructure(0) = New Hashtable
        ' TextBoxGetStructure, TextBoxLinkName and TextBoxDestinationTable map to a single space
        ' in both packs. LoadLanguage therefore sets each of them to " ", and a value put there
        ' before translation is replaced.
        With LanguageFormGetStructure(0)
            .Add("MainText", "Transfer Structure")
            .Add("DataGridView1", "")
            .Add("ButtonQuit", "Quit")
            .Add("ButtonGetStructure", "Get Structure")
            .Add("TextBoxGetStructure", " ")
            .Add("ButtonCreateLink", "Create Link")
            .Add("LabelLinkName", "Link Name")
            .Add("LabelDestinationTable", "Destination Table")
            .Add("chkBoxLenCheck", "Length Check")
            .Add("TextBoxLinkName", " ")
            .Add("TextBoxDestinationTable", " ")
        End With
        LanguageFormGetStructure(1) = New Hashtable
        With LanguageFormGetStructure(1)
            .Add("MainText", "Struktur übertragen")
            .Add("DataGridView1", "")
            .Add("ButtonQuit", "Schließen")
            .Add("ButtonGetStructure", "Übertragen der Struktur")
            .Add("TextBoxGetStructure", " ")
            .Add("ButtonCreateLink", "Link erstellen")
            .Add("LabelLinkName", "Link Name")
            .Add("LabelDestinationTable", "Zieltabelle")
            .Add("chkBoxLenCheck", "Check Länge")
            .Add("TextBoxLinkName", " ")
            .Add("TextBoxDestinationTable", " ")
        End With

        ' ##################################################################################
        ' Form frmHelp
        ' ##################################################################################
        LanguageFormHelp(0) = New Hashtable
        ' WebBrowser1 is listed with "" so the walk finds an entry for it and writes nothing,
        ' leaving any loaded page untouched.
        With LanguageFormHelp(0)
            .Add("MainText", "Help")
            .Add("WebBrowser1", "")

        End With
        LanguageFormHelp(1) = New Hashtable
        With LanguageFormHelp(1)
            .Add("MainText", "Hilfe")
            .Add("WebBrowser1", "")

        End With

        ' ##################################################################################
        ' Form frmLog
        ' ##################################################################################
        LanguageFormLog(0) = New Hashtable
        ' TextBoxAnzahlTage is an empty placeholder, so its designer default survives
        ' LoadLanguage.
        With LanguageFormLog(0)
            .Add("MainText", "Log")
            .Add("ButtonSchließen", "Close")
            .Add("LabelAnzahlTage", "Amount of Days:")
            .Add("TextBoxAnzahlTage", "")
            .Add("ButtonEinträgeBestimmteZeit", "Remove all entries within specific time")
            .Add("ButtonEinträgeLetzteWoche", "Remove all entries within last week")
            .Add("ButtonAlleEinträgeLöschen", "Remove all entries")
            .Add("ButtonEintraglöschen", "Remove entry")
            .Add("DataGridView1", "")

        End With
        LanguageFormLog(1) = New Hashtable
        With LanguageFormLog(1)
            .Add("MainText", "Protokoll")
            .Add("ButtonSchließen", "Schließen")
            .Add("LabelAnzahlTage", "Anzahl der Tage:")
            .Add("TextBoxAnzahlTage", "")
            .Add("ButtonEinträgeBestimmteZeit", "Einträge vor bestimmter Zeit löschen")
            .Add("ButtonEinträgeLetzteWoche", "Einträge vor letzter Woche löschen")
            .Add("ButtonAlleEinträgeLöschen", "Alle Einträge löschen")
            .Add("ButtonEintraglöschen", "Eintrag löschen")
            .Add("DataGridView1", "")

        End With
        ' LabelSprache holds both language words in each pack, in swapped order, so the label
        ' names both languages whichever pack is active.
        LanguageFormNoActivation(0) = New Hashtable
        With LanguageFormNoActivation(0)
            .Add("MainText", "Activation")
            .Add("LabelSprache", "Sprache/Language:")
            .Add("ComboBoxSelectLanguage", "")
            .Add("ButtonLizenzschlüsselEingeben", "Enter license key")
            .Add("ButtonTestaccountAnfordern", "Request Test account")
            .Add("LabelPassword", "Password:")
            .Add("LabelKunde", "Customer:")
            .Add("TextBoxPassword", "")
            .Add("TextBoxKunde", "")
            .Add("ButtonActivate", "Activate")
            .Add("ButtonTesten", "Start Test directly")

        End With
        LanguageFormNoActivation(1) = New Hashtable
        With LanguageFormNoActivation(1)
            .Add("MainText", "Aktivieren")
            .Add("LabelSprache", "Language/Sprache:")
            .Add("ComboBoxSelectLanguage", "")
            .Add("ButtonLizenzschlüsselEingeben", "Lizenzschlüssel eingeben")
            .Add("ButtonTestaccountAnfordern", "Testaccount anfordern")
            .Add("LabelPassword", "Passwort:")
            .Add("LabelKunde", "Kunde:")
            .Add("TextBoxPassword", "")
            .Add("TextBoxKunde", "")
            .Add("ButtonActivate", "Aktivieren")
            .Add("ButtonTesten", "Test sofort starten")

        End With

        ' ##################################################################################
        ' Form frmOption
        ' ##################################################################################
        LanguageFormOption(0) = New Hashtable
        ' ComboBoxSelectLanguage is set to the code of the pack being applied, EN from slot 0 and
        ' DE from slot 1. After LoadLanguage, the combo's text therefore shows the active pack,
        ' and the codes match the LanguagePack member names.
        With LanguageFormOption(0)
            .Add("MainText", "Options")
            .Add("ComboBoxSelectLanguage", "EN")
            .Add("ButtonSave", "Save")
            .Add("TextBoxConnectionsString", "")
            .Add("LabelConnectionString", "Connection-String:")
            .Add("GroupBoxHelpOptions", "Display Help:")
            .Add("CheckBoxLog", "")
            .Add("LabelLog", "Log:")
            .Add("LabelLanguage", "Language:")
            .Add("RadioButtonOpenInBrowser", "Show in standard browser")
            .Add("RadioButtonOpenLocal", "Show within mitatix")
            .Add("labelDisplay", "Display in Command Line modus:")
            .Add("CheckBoxCloseCommandLine", "Close Command Line Display automatically")
        End With
        LanguageFormOption(1) = New Hashtable
        With LanguageFormOption(1)
            .Add("MainText", "Optionen")
            .Add("ComboBoxSelectLanguage", "DE")
            .Add("ButtonSave", "Speichern / Save")
            .Add("TextBoxConnectionsString", "")
            .Add("LabelConnectionString", "Connection-String:")
            .Add("GroupBoxHelpOptions", "Hilfe-Anzeige:")
            .Add("CheckBoxLog", "")
            .Add("LabelLog", "Log:")
            .Add("LabelLanguage", "Sprache:")
            .Add("RadioButtonOpenInBrowser", "Anzeige im Standard Browser")
            .Add("RadioButtonOpenLocal", "Anzeige in mitatix")
            .Add("labelDisplay", "Anzeige im Job/Direkt-Aufruf:")
            .Add("CheckBoxCloseCommandLine", "Job/Direkt-Aufruf Anzeigefenster automatisch schließen")
        End With

        ' ##################################################################################
        ' Form frmSavePassword
        ' ##################################################################################
        LanguageFormSavePassword(0) = New Hashtable
        ' TextBoxPasswort is an empty placeholder, so LoadLanguage never writes into the password
        ' box, while LoadLanguage2, which also knows FormSavePassword, clears it.
        With LanguageFormSavePassword(0)
            .Add("MainText", "Save Password")
            .Add("CheckBoxPasswortAnzeigen", "Show Password")
            .Add("CheckBoxPcVerschlüsselung", "PC specific encryption")
            .Add("TextBoxPasswort", "")
            .Add("LabelPasswortBestätigen", "Enter Password:")
            .Add("ButtonAbbrechen", "Quit")
            .Add("ButtonSpeichern", "Save")
        End With
        LanguageFormSavePassword(1) = New Hashtable
        With LanguageFormSavePassword(1)
            .Add("MainText", "Passwort speichern")
            .Add("CheckBoxPasswortAnzeigen", "Passwort anzeigen")
            .Add("CheckBoxPcVerschlüsselung", "PC-spezifisch verschlüsseln")
            .Add("TextBoxPasswort", "")
            .Add("LabelPasswortBestätigen", "Passwort bestätigen:")
            .Add("ButtonAbbrechen", "Abbrechen")
            .Add("ButtonSpeichern", "Speichern")
        End With

        ' ##################################################################################
        ' Form frmStart
        ' ##################################################################################
        LanguageFormStart(0) = New Hashtable
        ' Menu item names and control names of FormStart share this one table. nameSubItem looks
        ' up each menu item by Name here, so a menu item and a control with the same Name would
        ' get the same text.
        With LanguageFormStart(0)
            .Add("MainText", "mitatix overview")
            .Add("DataGridViewDarstellung", "Overview")
            ' MenuStrip1 is also a Control on the form, so the control walk sets the strip's own
            ' Text to this value, separately from its items.
            .Add("MenuStrip1", "MainMenuStrip")
            .Add("ButtonRun", "Extract Data")
            .Add("ButtonGetTableStructure", "Get Sap Table Structure")
            .Add("ButtonEditTableStructure", "Edit Table Structure")
            .Add("ButtonCreateDestinationTable", "Ceate Destination Table")
            .Add("ButtonR3Logon", "SAP Logon")
            .Add("ButtonRefresh", "Refresh")
            .Add("ButtonQuit", "Quit")
            .Add("FileToolStripMenuItem", "File")
            .Add("QuitToolStripMenuItem", "Quit")
            .Add("RunToolStripMenuItem", "Run")
            .Add("RunToolStripMenuItem1", "Run")
            .Add("JobChainToolStripMenuItem", "Job Chain")
            .Add("SchedulerToolStripMenuItem", "Scheduler")
            .Add("WizardToolStripMenuItem", "Wizard")
            .Add("StructureToolStripMenuItem", "Structure")
            .Add("GetToolStripMenuItem", "Get SAP Table Structure")
            .Add("EditTableStructureToolStripMenuItem", "Edit table structure")
            .Add("CreateDestinationTableToolStripMenuItem", "Create destination table")
            .Add("DeleteStructureToolStripMenuItem", "Delete the structure")
            .Add("SAPSystemToolStripMenuItem", "SAP")
            .Add("OptionsToolStripMenuItem", "Options")
            .Add("InfoToolStripMenuItem", "Info")
            .Add("LogonToolStripMenuItem", "Login")
            .Add("ClearPasswordToolStripMenuItem", "Password list")
            .Add("HelpToolStripMenuItem", "Help")
            .Add("AboutToolStripMenuItem", "About")
            .Add("LogToolStripMenuItem", "Show Logtable")
            .Add("RegistrationToolStripMenuItem", "Registration")
            .Add("NoActivationToolStripMenuItem", "No Activation")
            .Add("ProgrammordnerÖffnenToolStripMenuItem", "Open application directory")
            .Add("VerknüpfungZumProgrammorderErstellenToolStripMenuItem", "Create link to application directory")
            .Add("ExtrasToolStripMenuItem", "Extras")
            .Add("DatenordnerÖffnenToolStripMenuItem", "Open data folder")
            .Add("GetToolStripMenuItemQuery", "Get Query Structure")
            .Add("EditTableStructureToolStripMenuItemQuery", "Edit Query Structure")
            .Add("CreateDestinationTableToolStripMenuItemQuery", "Create Destination Table")
            .Add("ButtonCreateDestinationTable2", "Create Destination Table")
            .Add("ButtonEditStructure", "Edit Query Structure")
            ' TabControl1 is an empty placeholder, while TabPage1 and TabPage2 carry the tab
            ' captions. The grids on the pages are reached through the TabControl branch of
            ' namecontrol.
            .Add("TabControl1", "")
            .Add("TabPage1", "Tables")
            .Add("TabPage2", "Queries")
            .Add("DataGridViewQueries", "")
            .Add("ButtonGetQueryStructure", "Get Query Structure")
        End With
        LanguageFormStart(1) = New Hashtable
        With LanguageFormStart(1)
            .Add("MainText", "mitatix Übersicht")
            .Add("DataGridViewDarstellung", "Darstellung")
            .Add("MenuStrip1", "MainMenuStrip")
            .Add("ButtonRun", "Extrahiere Daten")
            .Add("ButtonGetTableStructure", "Neue Struktur übertragen")
            .Add("ButtonEditTableStructure", "Editieren der Tabellen-Struktur")
            .Add("ButtonCreateDestinationTable", "Erstellen der Empfangstabelle")
            .Add("ButtonR3Logon", "SAP Login")
            .Add("ButtonRefresh", "Aktualisieren")
            .Add("ButtonQuit", "Beenden")
            .Add("FileToolStripMenuItem", "Datei")
            .Add("QuitToolStripMenuItem", "Beenden")
            .Add("RunToolStripMenuItem", "Start")
            .Add("RunToolStripMenuItem1", "Herunterladen der Daten")
            .Add("JobChainToolStripMenuItem", "Job-Kette")
            .Add("SchedulerToolStripMenuItem", "Scheduler")
            .Add("WizardToolStripMenuItem", "Wizard")
            .Add("StructureToolStripMenuItem", "Struktur")
            .Add("GetToolStripMenuItem", "Neue Struktur übertragen")
            .Add("EditTableStructureToolStripMenuItem", "Editieren der Tabellen-Struktur")
            .Add("CreateDestinationTableToolStripMenuItem", "Erstellen der Empfangstabelle")
            .Add("DeleteStructureToolStripMenuItem", "Löschen der Struktur")
            .Add("SAPSystemToolStripMenuItem", "SAP")
            .Add("OptionsToolStripMenuItem", "Einstellungen")
            .Add("InfoToolStripMenuItem", "Info")
            .Add("LogonToolStripMenuItem", "Login")
            .Add("ClearPasswordToolStripMenuItem", "Passwort-Liste")
            .Add("HelpToolStripMenuItem", "Hilfe")
            .Add("AboutToolStripMenuItem", "Info")
            .Add("LogToolStripMenuItem", "Log-Tabelle anzeigen")
            .Add("RegistrationToolStripMenuItem", "Registration")
            .Add("NoActivationToolStripMenuItem", "Keine Aktivierung")
            .Add("ProgrammordnerÖffnenToolStripMenuItem", "Programmordner öffnen")
            .Add("VerknüpfungZumProgrammorderErstellenToolStripMenuItem", "Verknüpfung zum Programmorder erstellen")
            .Add("ExtrasToolStripMenuItem", "Extras")
            .Add("DatenordnerÖffnenToolStripMenuItem", "Datenordner öffnen")
            .Add("GetToolStripMenuItemQuery", "Query-Struktur übertragen")
            .Add("EditTableStructureToolStripMenuItemQuery", "Query-Struktur bearbeiten")
            .Add("CreateDestinationTableToolStripMenuItemQuery", "Zieltabelle erstellen")
            .Add("ButtonCreateDestinationTable2", "Erstellen der Empfangstabelle")
            .Add("ButtonEditStructure", "Editieren der Query-Struktur")
            .Add("TabControl1", "")
            .Add("TabPage1", "Tabellen")
            .Add("TabPage2", "Queries")
            .Add("DataGridViewQueries", "")
            .Add("ButtonGetQueryStructure", "Query-Struktur übertragen")
        End With

        ' ##################################################################################
        ' Form frmStructure
        ' ##################################################################################
        LanguageFormStructure(0) = New Hashtable
        ' The keys LabelHint, TextBoxCommandline, TextBoxAnzahlFields, TabControlOverview and
        ' MenuStrip1 hold a single space in English but "" in German. Under English, LoadLanguage
        ' replaces their text with a space. Under German, it leaves the designer text, so the two
        ' packs leave these controls in different states.
        With LanguageFormStructure(0)
            .Add("MainText", "edit structure")
            .Add("ButtonApply", "Apply")
            .Add("ButtonSaveandQuit", "Save and Quit")
            .Add("ButtonRefresh", "Refresh")
            .Add("CheckBoxActive", "Active")
            .Add("CheckBoxCheckUpdate", "Decide whether to insert or update, reading table with key fields")
            .Add("ButtonQuit", "Quit without saving")
            .Add("LabelCommandline", "Call from command line")
            .Add("btnCreateLink", "Create a link on the desktop")
            .Add("Button1", "Show content")
            .Add("LabelHint", " ")
            .Add("TextBoxCommandline", " ")
            .Add("TextBoxAnzahlFields", " ")
            .Add("TabControlOverview", " ")
            .Add("MenuStrip1", " ")
            .Add("FileToolStripMenuItem", "File")
            .Add("FieldsToolStripMenuItem", "Fields")
            .Add("OptionsToolStripMenuItem", "Options")
            .Add("QuitToolStripMenuItem", "Quit")
            .Add("DeleteAllDestinationToolStripMenuItem", "Delete all destination fields")
            .Add("AlleFelderEintragenToolStripMenuItem", "Mark all fields as active")
            .Add("FieldListToolStripMenuItem", "Field list")
            .Add("SQLOptionToolStripMenuItem", "SQL Options")
            .Add("SAPOptionsToolStripMenuItem", "SAP Options")
            .Add("ButtonCreateSQL", "Create table")
            .Add("TabPageFieldList", "Field List")
            .Add("TabPageSQLOptions", "SQL Options")
            .Add("TabPageSAPOptions", "SAP Options")
            .Add("ButtonScheduleJob", "Schedule Task")
            .Add("LabelDestinationTable", "Destination Table")
            .Add("LabelSQLbefore", "SQL before")
            .Add("LabelSQLafter", "SQL after")
            .Add("LabelUpdateMode", "Update Mode")
            .Add("LabelRFCFunctionModule", "RFC function module")
            .Add("LabelSystem", "System")
            .Add("LabelFilter", "Filter")
            .Add("ButtonShowTableContent", "Show table content")
            .Add("ButtonDeleteBefore", "delete table content before insert")
            ' LabelMaxRecords and LabelMaxRecords0 are two separate labels: the first names the
            ' field and the second holds the longer explanation about the 0 value.
            .Add("LabelMaxRecords", "Package")
            .Add("LabelMaxRecords0", "(max number of records for one package to avoid memory overflow, 0 for unlimited)")
        End With
        LanguageFormStructure(1) = New Hashtable
        With LanguageFormStructure(1)
            .Add("MainText", "Struktur bearbeiten")
            .Add("ButtonApply", "Speichern")
            .Add("ButtonSaveandQuit", "Speichern und Schließen")
            .Add("ButtonRefresh", "Aktualisieren")
            .Add("CheckBoxActive", "Aktiv")
            .Add("CheckBoxCheckUpdate", "Entweder Einfügen oder Aktualisieren, abhängig von den Schlüsselfeldern.")
            .Add("ButtonQuit", "Schließen ohne zu speichern")
            .Add("LabelCommandline", "Kommandozeile:")
            .Add("LabelHint", "")
            .Add("TextBoxCommandline", "")
            .Add("TextBoxAnzahlFields", "")
            .Add("TabControlOverview", "")
            .Add("MenuStrip1", "")
            .Add("FileToolStripMenuItem", "Datei")
            .Add("FieldsToolStripMenuItem", "Felder")
            .Add("OptionsToolStripMenuItem", "Optionen")
            .Add("Button1", "Inhalt anzeigen")
            .Add("QuitToolStripMenuItem", "Schließen")
            .Add("DeleteAllDestinationToolStripMenuItem", "Alle Zielfelder löschen")
            .Add("AlleFelderEintragenToolStripMenuItem", "Alle Felder eintragen")
            .Add("FieldListToolStripMenuItem", "Felderliste")
            .Add("SQLOptionToolStripMenuItem", "SQL Optionen")
            .Add("SAPOptionsToolStripMenuItem", "SAP Optionen")
            .Add("btnCreateLink", "Verknüpfung auf Desktop erstellen")
            .Add("ButtonCreateSQL", "Tabelle erstellen")
            .Add("TabPageFieldList", "Feld Liste")
            .Add("TabPageSQLOptions", "SQL Optionen")
            .Add("TabPageSAPOptions", "SAP Optionen")
            .Add("ButtonScheduleJob", "Task einplanen")
            .Add("LabelDestinationTable", "Zieltabelle")
            .Add("LabelSQLbefore", "SQL vorher")
            .Add("LabelSQLafter", "SQL nachher")
            .Add("LabelUpdateMode", "Update Modus")
            .Add("LabelRFCFunctionModule", "RFC Funktionsbaustein")
            .Add("LabelSystem", "System")
            .Add("LabelFilter", "Filter")
            .Add("ButtonShowTableContent", "Zeige Tabelleninhalt")
            .Add("ButtonDeleteBefore", "Tabelleninhalt vor dem Einfügen löschen")
            .Add("LabelMaxRecords", "Paketgröße")
            .Add("LabelMaxRecords0", "(Maximale Zahl von Datensätzen je Aufruf zur Vermeidung von Speicher-Problemen, 0 für unbegrenzt viele)")
        End With

        ' ##################################################################################
        ' Form FormSAPNcoLogin
        ' ##################################################################################
        LanguageFormSAPNcoLogin(0) = New Hashtable
        ' Neither pack has MainText, so the login form's caption keeps its designer text. Only the
        ' labels, the save check box and ButtonCancel are translated, and any other button logs a
        ' missing entry.
        With LanguageFormSAPNcoLogin(0)
            .Add("LabelBenutzerdaten", "Login Data")
            .Add("LabelMandant", "Client")
            .Add("LabelBenutzer", "User")
            .Add("LabelKennwort", "Password")
            .Add("LabelSprache", "Language")
            .Add("LabelHost", "Host")
            .Add("LabelSysnum", "System Nbr.")
            .Add("CheckBoxSave", "Save Data")
            .Add("ButtonCancel", "Cancel")
            .Add("LabelSystem", "Saved connections")
        End With
        LanguageFormSAPNcoLogin(1) = New Hashtable
        With LanguageFormSAPNcoLogin(1)
            .Add("LabelBenutzerdaten", "Benutzerdaten")
            .Add("LabelMandant", "Mandant")
            .Add("LabelBenutzer", "Benutzer")
            .Add("LabelKennwort", "Kennwort")
            .Add("LabelSprache", "Sprache")
            .Add("LabelHost", "Host")
            .Add("LabelSysnum", "Systemnummer")
            .Add("CheckBoxSave", "Daten speichern")
            .Add("ButtonCancel", "Abbrechen")
            .Add("LabelSystem", "Gespeicherte Verbindungen")
        End With

        ' ##################################################################################
        ' Form MessageBoxYesNo
        ' ##################################################################################
        LanguageMessageBoxYesNo(0) = New Hashtable
        ' ButtonOk uses a lower-case k. Keys are case-sensitive, so it matches only a control
        ' named exactly ButtonOk, and ButtonYes and ButtonNo must match just as exactly.
        With LanguageMessageBoxYesNo(0)
            .Add("ButtonYes", "Yes")
            .Add("ButtonNo", "No")
            .Add("ButtonOk", "OK")
            .Add("ButtonCancel", "Cancel")
        End With
        LanguageMessageBoxYesNo(1) = New Hashtable
        With LanguageMessageBoxYesNo(1)
            .Add("ButtonYes", "Ja")
            .Add("ButtonNo", "Nein")
            .Add("ButtonOk", "OK")
            .Add("ButtonCancel", "Abbrechen")
        End With

        ' ##################################################################################
        ' Form FormChangeSAPCon
        ' ##################################################################################
        LanguageFormChangeSAPCon(0) = New Hashtable
        ' LabelMainText is a control name, distinct from the MainText key that sets the caption.
        ' This table has no MainText, so the caption is not translated.
        With LanguageFormChangeSAPCon(0)
            .Add("LabelMainText", "SAP is already connected. Would you like to change the connection or save the password for Auto Login?")
            .Add("ButtonCancel", "Cancel")
            .Add("ButtonChangeConnection", "Change Connection")
            .Add("ButtonSavePassword", "Save Password")
        End With
        LanguageFormChangeSAPCon(1) = New Hashtable
        With LanguageFormChangeSAPCon(1)
            .Add("LabelMainText", "SAP ist bereits verbunden. Möchten Sie die Verbindung wechseln oder das Passwort für das automatischen Einloggen speichern?")
            .Add("ButtonCancel", "Abbrechen")
            .Add("ButtonChangeConnection", "Verbindung wechseln")
            .Add("ButtonSavePassword", "Passwort speichern")
        End With

        ' ##################################################################################
        ' Language MsgBoxes and other Messageboxes
        ' ##################################################################################
        LanguageMsgBox(0) = New Hashtable
        ' LMsgBox reads these entries with the exact string its caller passes. A key that is
        ' itself an English sentence maps to the same or a lightly corrected sentence, so a miss
        ' and a hit produce nearly the same English output.
        With LanguageMsgBox(0)
            .Add("LicenseSuspended", "Your License has been suspended.")
            .Add("LicenseWrong", "Your License is invalid.")
            .Add("LicenseCantConnect", "Unable to connect.")
            .Add("LicenseNoKey", "Product isn't actived.")
            .Add("LicenseUnknown", "An unknown error occurred.")
            .Add("FormCreateTableCreated", "Table successfully created.")
            .Add("FormDataRunFinishedBody", "Finished")
            .Add("FormDataRunFinishedHead", "Update Destination Table")
            .Add("FormStartSaveLoginData", "Save Login-Data for job/background processing?")
            .Add("FormStartConnectionError", "An error occurred while connecting!")
            .Add("FormStartSelectLink", "Please select a link.")
            .Add("FormStructureUnsavedData", "Quit without saving? Your unsaved data will be deleted.")
            .Add("FormStructureErrorWithLink", "Error with link ")
            .Add("FormWizardLogonFailed", "Logon failed.")
            .Add("clsRFCUnknownError", "An unknown error occurred.")
            .Add("clsRFCNotConnected", "Not connected to SAP. Logon first." & vbCrLf + "Use Button 'SAP Logon'.")
            .Add("SapUnknownError", "An unknown error occurred. Please try again.")
            .Add("DataTransmissionBlocked", "Unregistered version – data transmission is blocked!" & vbCrLf & _
                "Please register for a free test account now in order to obtain access to the data transmission function.")
            .Add("DeleteScheduledJob", "Do you want to delete this scheduled job")
            .Add("Destination table not defined, transmission cancelled!", "Destination table not defined, transmission cancelled!")
            .Add("Entry successfully created.", "Entry successfully created.")
            .Add("Please select a table and transferstructure", "Please select a table and transfer structure")
            .Add("MITATIX not registered", "MITATIX not registered")
            .Add("Table successfully created", "Table successfully created")
            .Add("Your telephone", "Your telephone")
            .Add("Your Name", "Your Name")
            .Add("Your Email", "Your Email")
            .Add("Please enter ", "Please enter ")
            .Add(", thank you.", ", thank you.")
            .Add("Error calling Email. Please contact send the request by email to register@telmedor.de with reference to the Computer ID ", "Error calling Email. Please send the request by email to register@vendor.example with reference to the Computer ID ")
            .Add("Your Account ", "Your Account ")
            .Add(" was requested. You will receive an Email soon with the Password.", " was requested. You will receive an Email soon with the Password.")
            .Add("Request failed: ", "Request failed: ")
            .Add("Filter successfully saved", "Filter successfully saved")
            .Add("Please select a table and transfer structure", "Please select a table and transfer structure")
            .Add("No fields defined!", "No fields defined!")
            .Add("This query is defined without a variant and without any filter criteria. Thus no data can be selected. Do you want to proceed?", "This query is defined without a variant and without any filter criteria. Thus no data can be selected. Do you want to proceed?")
            .Add("TooltipDisplay", "read -display parameter for commando line call. FALSE: run with commando line (-l or -q) always in background")
            .Add("ToolTipDoubleClick", "Double click on destination field")
            .Add("Select or enter table link", "Select or enter table link")
            .Add("Select or enter Query", "Select or enter Query")
            .Add("Daily,", "Daily,")
            .Add("Entry successfully updated.", "Entry successfully updated.")
            .Add("Not all fields were selcted", "Not all fields were selected")
            .Add("Period", "Period")
            ' The 512 in these messages is fixed text. Nothing in this module checks a length
            ' against it.
            .Add("Table with too many fields created. Max. length is 512. Length: ", "Table with too many fields created. Max. length is 512. Length: ")
            .Add("Table with too many fields updated! Max. length is 512. Length: ", "Table with too many fields updated! Max. length is 512. Length: ")
            .Add("Flag 'active' not set!", "Flag 'active' not set! This Query will not be executed in background / job.")
            .Add("This Link Name is already defined. Please use another name", "This Link Name is already defined. Please use another name")
            .Add("This Link Name is in use for a query already, please change", "This Link Name is in use for a query already, please change")
            .Add("Update existing entry?", "A Link or Query with this name already exists. Do you want to update the existing entry?")
            .Add("Password successfully saved", "Password successfully saved")
            .Add("Tabelle existiert nicht!", "Table doesnot exist!")
            .Add("Die SQL-Tabelle ist leer.", "Table is empty.")
            .Add("Kein ODBC gefunden, der Vorgang wird beendet!", "ODBC not found, stopped!")
            .Add("Diese SQL-Abfrage ist leer.", "SQL query is empty.")
            .Add("PlsSelectJob", "Please select a Job")
            .Add("Error when connecting to database. Please change the Connection String.", "Error when connecting to database. Please change the Connection String.")
            .Add("No connection to database, could not load tables.", "No connection to database, could not load tables.")
            .Add("The current SAP connection does not match the one set for this Link. Process will be cancelled. Either change the SAP connection by clicking the SAP Login button or change the SAP connection settings of the Link", "The current SAP connection does not match the one set for this Link. Process will be cancelled." & vbCrLf & _
                  "Either change the SAP connection by clicking the SAP Login button or change the SAP connection settings of the Link")
            .Add("The current SAP connection does not match the one set for this Query. Process will be cancelled. Either change the SAP connection by clicking the SAP Login button or change the SAP connection settings of the Query", "The current SAP connection does not match the one set for this Query. Process will be cancelled." & vbCrLf & _
                  "Either change the SAP connection by clicking the SAP Login button or change the SAP connection settings of the Query")
            .Add("Aktivierung erfolgreich!", "Activation successful.")
            .Add("Aktivierung fehlgeschlagen!", "Activation failed!")
            .Add("DeleteVerificationHeader", "Deleting verification")
            .Add("DeleteLinkVerification1", "Do you really want to delete the Table Structure '")
            .Add("DeleteLinkVerification2", "' and its associated data?")
            .Add("DeleteQueryVerification1", "Do you really want to delete the Query Structure '")
            .Add("DeleteQueryVerification2", "' and its associated data?")
            .Add("Step ", "Step ")
            .Add(" out of ", " out of ")
            ' "OutOf" and " out of " carry the same English text under two keys. The German slot
            ' has only OutOf, so a caller passing " out of " gets the key text itself under
            ' German.
            .Add("OutOf", " out of ")
            .Add("times", " times")
            .Add("occured", "Occured ")
            ' This key spans several lines joined with vbCrLf and must equal the caller's string
            ' character for character, line breaks included. Its value differs from the key only
            ' in the last line.
            .Add("Some tables are outdated. Please update the following tables: " & vbCrLf &
                "'fields' and 'queryfields': Add columns 'iskey' and 'senddefault' as text of length one." & vbCrLf &
                "'links' and 'query': Add column 'checkupdate' as text of length one" & vbCrLf &
                "or contact support mitatix@telmedor.biz",
                "Some tables are outdated. Please update the following tables: " & vbCrLf &
                "'fields' and 'queryfields': Add columns 'iskey' and 'senddefault' as text of length one." & vbCrLf &
                "'links' and 'query': Add column 'checkupdate' as text of length one" & vbCrLf &
                "or contact support mitatix@vendor.example")
            .Add("Table jobsteps is outdated. Please add column continueonerror as text of lenght 1", "Table jobsteps is outdated. Please add column continueonerror as text of lenght 1")
            .Add("Critical tables missing", "The following critical tables are missing:")
            .Add("functionality limited", "The functionality of the programm will be limited.")
            .Add("Some tables are outdated. Please update the following tables: ", "Some tables are outdated. Please update the following tables: ")
            .Add("Could not connect to Database, the process will be cancelled.", "Could not connect to Database, the process will be cancelled.")
            .Add("COULD NOT CONNECT", "Could not connect to Database, the process will be cancelled.")
            .Add("Could not connect to SAP, the process will be cancelled.", "Could not connect to SAP, the process will be cancelled.")
            .Add("Please connect with SAP.", "Please connect with SAP.")
            .Add("Error when reading settings file. Application will be closed. If the error persists, please delete the file '", "Error when reading settings file. Application will be closed. If the error persists, please delete the file '")
            .Add("Wrong password, please enter the correct password.", "Wrong password, please enter the correct password.")
            .Add("Wrong password. You have entered a wrong password too many times, the password was not saved.", "Wrong password. You have entered a wrong password too many times, the password was not saved.")
            .Add("Error while trying to execute SAP function '", "Error while trying to execute SAP function '")
            .Add("Add the column(s)", "Add the column(s) ")
            .Add("ColumnAsDatatype", "ColumnAsDatatype") 'special case as we seperate the string. It is not used anywhere
            ' The part after MissingColumnDataType is a data type name: integer, text, bit,
            ' longtext or datetime. A key built as that prefix plus a lower-case type name matches
            ' these entries, and any other type name misses and falls back to the key text in
            ' LMsgBox.
            .Add("MissingColumnDataTypeinteger", "as integer") '... so we can't use underscores
            .Add("MissingColumnDataTypetext", "as text")
            .Add("MissingColumnDataTypebit", "as Checkbox/bit")
            .Add("MissingColumnDataTypelongtext", "as long text")
            .Add("MissingColumnDataTypedatetime", "as date with time")
            .Add("MissingColumnLength", " of length ")
            ' MissingColumnEnd is "." in English but " hinzu." in German, so the closing fragment
            ' carries part of the German sentence. It has to be appended last for the German text
            ' to read correctly.
            .Add("MissingColumnEnd", ".")
            .Add("or contact support mitatix@telmedor.biz", "or contact support mitatix@vendor.example")
            .Add("MissingColumnTitle", "Database Columns missing")
            .Add("Chain ", "Chain ")
            .Add("Link ", "Link ")
            .Add("Query ", "Query ")
            .Add(" started step ", " started step ")
            .Add(": Link", ": Link")
            .Add(": Query", ": Query")
            .Add("Unknown step Type in step ", "Unknown step Type in step ")
            .Add(" in chain ", " in chain ")
            .Add("Error on step ", "Error on step ")
            .Add(", step parameter continueOnError is false, chain was canceled.", ", step parameter continueOnError is false, chain was canceled.")
            .Add(" steps was started", " steps was started")
            .Add(" with ", " with ")
            .Add(" finished, ", " finished, ")
            .Add(" steps completed successfully.", " steps completed successfully.")
            .Add("No active job step defined, chain ", "No active job step defined, chain ")
            .Add(" was cancelled.", " was cancelled.")
            .Add(" finished successfully.", " finished successfully.")
            .Add("Parameter active is false for query ", "Parameter active is false for query ")
            .Add("Parameter active is false for link ", "Parameter active is false for link ")
            .Add(", update was canceled", ", update was canceled")
            .Add("Link not found '", "Link not found '")
            .Add("Link created!", "Link created.")
            .Add(", the process will be cancelled", ", the process will be cancelled")
            .Add("Could not connect to database with Connection String '", "Could not connect to database with Connection String '")
            .Add("Table ", "Table ")
            .Add(" could not be found", " could not be found")
            .Add("Could not connect to database. ", "Could not connect to database. ")
            .Add("Connected successfully, please confirm the password to save it.", "Connected successfully, please confirm the password to save it.")
            .Add("Connected successfully", "Connected successfully")
            .Add("Table already exists.", "Table already exists.")
            .Add("Please install SAP GUI first or change setting 'Use .NET Connector' to true.", "Please install SAP GUI first or change setting 'Use .NET Connector' to true.")
            .Add("Couldn't save Login Information", "Could not save Login Information.")
            .Add("Number of characters returned for each record by the SAP function. The function can not return more than 512 characters for each record.", "Number of characters returned for each record by the SAP function. The function can not return more than 512 characters for each record.")
            .Add("To create the table all changes have to be saved. Save and continue?", "To create the table all changes have to be saved. Save and continue?")
            .Add("Chain Call Simulation finished.", "Chain Call Simulation finished.")
            .Add("Chain Call Simulation Start.", "Chain Call Simulation Start.")
            ' The three UpdateMode keys give display names for the update modes. They are not tied
            ' to any control, so they are reached only by a direct lookup.
            .Add("UpdateModeDefault", "Default")
            .Add("UpdateModeUseExistingIndexes", "Use only existing Indexes")
            .Add("UpdateModeCreateIndexes", "Create and use Indexes")
            .Add("SaveSapDataHeader", "Save Data")
        End With
        ' The German slot has keys that the English one lacks, for example "Number of records: "
        ' and the registration hint at its end, and lacks some that the English one has. A key
        ' missing from the active slot falls back in LMsgBox to the key text itself, which for
        ' these sentence keys is English.
        LanguageMsgBox(1) = New Hashtable
        With LanguageMsgBox(1)
            .Add("LicenseSuspended", "Ihre Lizenz ist deaktiviert worden.")
            .Add("LicenseWrong", "Ihre Lizenz ist ungültig.")
            .Add("LicenseCantConnect", "Es konnte keine Verbindung hergestellt werden.")
            .Add("LicenseNoKey", "Es ist keine Lizenz vorhanden.")
            .Add("LicenseUnknown", "Ihre Lizenz konnte aus einem unbekannten Grund nicht überprüft werden.")
            .Add("FormCreateTableCreated", "Tabelle erfolgreich erstellt.")
            .Add("FormDataRunFinishedBody", "Update abgeschlossen.")
            .Add("FormDataRunFinishedHead", "Zieltabelle aktualisiert.")
            .Add("FormStartSaveLoginData", "Login-Daten für Job- bzw. Direkt-Aufruf speichern?")
            .Add("FormStartConnectionError", "Ein Fehler ist während des Verbindungsaufbaus aufgetreten.")
            .Add("FormStartSelectLink", "Bitte wählen Sie einen Link aus.")
            .Add("FormStructureUnsavedData", "Schließen ohne zu speichern? Ihre ungesicherten Daten werden gelöscht.")
            .Add("FormStructureErrorWithLink", "Fehler mit dem Link ")
            .Add("FormWizardLogonFailed", "Login fehlgeschlagen.")
            .Add("clsRFCUnknownError", "Ein unbekannter Fehler ist aufgetreten.")
            .Add("clsRFCNotConnected", "Nicht mit SAP verbunden. Bitte loggen Sie sich zuerst ein." & vbCrLf + "Benutzen Sie den 'SAP Logon'-Button.")
            .Add("SapUnknownError", "Ein unbekannter Fehler ist aufgetreten. Bitte versuchen Sie es erneut.")
            .Add("DataTransmissionBlocked", "Unregistrierte Version - Datenübertragung gesperrt!" & vbCrLf & _
               "Sie können sofort einen kostenlosen Testaccount anfordern, um Zugriff auf die Übertragung zu erhalten!")
            .Add("DeleteScheduledJob", "Möchten Sie diesen Job wirklich löschen?")
            .Add("Destination table not defined, transmission cancelled!", "Zieltabelle ist nicht festgelegt, Übertragung wurde abgebrochen!")
            .Add("Entry successfully created.", "Eintrag erfolgreich erstellt.")
            .Add("Please select a table and transferstructure", "Bitte selektieren Sie eine Tabelle und Struktur")
            .Add("MITATIX not registered", "MITATIX ist nicht registriert")
            .Add("Table successfully created", "Die Tabelle wurde erstellt")
            .Add("Your telephone", "Ihre Telefon-Nummer")
            .Add("Your Name", "Ihr Name")
            .Add("Your Email", "Ihre Email")
            .Add("Please enter ", "Bitte geben Sie ein: ")
            .Add(", thank you.", ", vielen Dank.")
            .Add("Error calling Email. Please contact send the request by email to register@telmedor.de with reference to the Computer ID ", "Fehler beim Email-Aufruf. Bitte senden Sie die Anfrage per Email an register@vendor.example unter Angabe der Computer ID.")
            .Add("Your Account ", "Ihr Account ")
            .Add(" was requested. You will receive an Email soon with the Password.", " wurde angefordert. Sie werden bald ein Email mit dem Passwort erhalten.")
            .Add("Request failed: ", "Anfrage misslungen: ")
            .Add("Filter successfully saved", "Filter gespeichert")
            .Add("Please select a table and transfer structure", "Bitte wählen Sie eine Tabelle bzw. Struktur")
            .Add("No fields defined!", "Es wurden keine Felder definiert!")
            .Add("This query is defined without a variant and without any filter criteria. Thus no data can be selected. Do you want to proceed?", "Diese Query-Abfrage enthält weder Filtereinstellungen noch eine Variante, daher wird sie keine Daten zurückliefern. Möchten sie die Abfrage dennoch fortsetzen?")
            .Add("Error when connecting to database. Please change the Connection String.", "Fehler beim Verbinden mit der Datenbank, bitte den Connection-String ändern.")
            .Add("No connection to database, could not load tables.", "Keine Verbindung zur Datenbank, die Tabellen konnten nicht geladen werden.")
            .Add("Number of characters returned for each record by the SAP function. The function can not return more than 512 characters for each record.", "Anzahl der pro Datensatz von der SAP Funktion übergebenen Schriftzeichen. Die Funktion kann nicht mehr als 512 Zeichen übergeben.")
            .Add("TooltipDisplay", "-display liest Parameter bei Direkt-Aufruf (-l or -q). FALSE:  Direktaufruf ohne Anzeige")
            .Add("ToolTipDoubleClick", "Doppelklick auf Destination-Feld")
            .Add("Select or enter table link", "Link eingeben oder auswählen")
            .Add("Select or enter Query", "Query eingeben oder auswählen")
            .Add("Daily,", "Täglich,")
            .Add("Entry successfully updated.", "Eintrag erfolgreich aktualisiert.")
            .Add("Not all fields were selcted", "Nicht alle Felder wurden selektiert")
            .Add("Period", "Periode")
            .Add("Table with too many fields. Max. length is 512. Length:", "Tabelle mit zuvielen Feldern. Max. Länge ist 512. Länge:")
            .Add("Table with too many fields created. Max. length is 512. Length: ", "Tabelle mit zuvielen Feldern erstellt. Max. Länge ist 512. Länge: ")
            .Add("Table with too many fields updated! Max. length is 512. Length: ", "Tabelle mit zuvielen Feldern aktualisiert. Max. Länge ist 512. Länge: ")
            .Add("Flag 'active' not set!", "Flag 'active' ist nicht gesetzt! Diese Abfrage wird nicht im Hintergrund bzw. als Job ausgeführt")
            .Add("This Link Name is already defined. Please use another name", "Dieser Link-Name ist bereits definiert. Bitte einen anderen Namen nutzen")
            .Add("This Link Name is in use for a query already, please change", "Dieser Link-Name ist bereits für ein Query definiert, bitte ändern")
            .Add("Update existing entry?", "Ein Link oder eine Query mit diesem namen existiert bereits. Wollen Sie den bestehenden Eintrag aktualisieren?")
            .Add("Password successfully saved", "Das Passwort wurde erfolgreich gespeichert")
            .Add("Tabelle existiert nicht!", "Tabelle existiert nicht!")
            .Add("Die SQL-Tabelle ist leer.", "Die Tabelle ist leer.")
            .Add("Kein ODBC gefunden, der Vorgang wird beendet!", "Kein ODBC gefunden, der Vorgang wird beendet!")
            .Add("Diese SQL-Abfrage ist leer.", "Diese SQL-Abfrage ist leer.")
            .Add("PlsSelectJob", "Bitte selektieren Sie einen Job")
            .Add("Aktivierung erfolgreich!", "Aktivierung erfolgreich!")
            .Add("Aktivierung fehlgeschlagen!", "Aktivierung fehlgeschlagen!")
            .Add("DeleteVerificationHeader", "Löschen bestätigen")
            .Add("DeleteLinkVerification1", "Wollen Sie die Tabellen-Struktur '")
            .Add("DeleteLinkVerification2", "' und zugehörige Daten wirklich löschen?")
            .Add("DeleteQueryVerification1", "Wollen Sie die Query-Struktur '")
            .Add("DeleteQueryVerification2", "' und zugehörige Daten wirklich löschen?")
            .Add("Step ", "Schritt ")
            .Add("OutOf", " von ")
            .Add("times", " Mal")
            .Add("occured", "Aufgetreten ")
            .Add("Some tables are outdated. Please update the following tables: " & vbCrLf &
                "'fields' and 'queryfields': Add columns 'iskey' and 'senddefault' as text of length one." & vbCrLf &
                "'links' and 'query': Add column 'checkupdate' as text of length one" & vbCrLf &
                "or contact support mitatix@telmedor.biz",
                "Die Datenbank ist veraltet. Bitte ändern Sie die folgenden Tabellen: " & vbCrLf &
                "'fields' und 'queryfields': Fügen Sie die Spalten 'iskey' und 'senddefault' als Text der Länge 1 hinzu" & vbCrLf &
                "'links' und 'query': Fügen Sie die Spalte 'checkupdate' als Text der Länge 1 hinzu" & vbCrLf &
                "oder Kontaktieren Sie den Support mitatix@vendor.example")
            .Add("Table jobsteps is outdated. Please add column continueonerror as text of lenght 1", "Die Tabelle 'jobsteps' ist veraltet. Bitte fügen Sie die Spalte 'continueonerror' als Text der Länge 1 hinzu.")
            .Add("Some tables are outdated. Please update the following tables: ", "Einige Tabellen sind nicht mehr aktuell. Bitte die folgenden Tabellen ändern: ")
            .Add("Please connect with SAP.", "Bitte mit SAP verbinden.")
            .Add("Could not connect to Database, the process will be cancelled.", "Konnte keine Verbindung zur Datenbank herstellen, der Vorgang wird beendet.")
            .Add("COULD NOT CONNECT", "Konnte keine Verbindung zur Datenbank herstellen, der Vorgang wird beendet.")
            .Add("Critical tables missing", "Die folgenden kritischen Tabellen fehlen:")
            .Add("functionality limited", "Die Funktionalität des Programms wird eingeschränkt sein.")
            .Add("Could not connect to SAP, the process will be cancelled.", "Konnte keine Verbindung zum SAP herstellen, der Vorgang wird beendet.")
            .Add("Error when reading settings file. Application will be closed. If the error persists, please delete the file '", "Fehler beim lesen der Einstellungsdatei, das Programm wird geschlossen. Wenn der Fehler weiterhin besteht löschen Sie die Datei '")
            .Add("Wrong password, please enter the correct password.", "Falsches Passwort, bitte Passwort erneut bestätigen.")
            .Add("Wrong password. You have entered a wrong password too many times, the password was not saved.", "Falsches Passwort. Es wurde zu häufig ein falsches Passwort eingegeben, das Passwort wurde nicht gespeichert.")
            .Add("Error while trying to execute SAP function '", "Fehler beim Ausführen der SAP Funktion '")
            .Add("The current SAP connection does not match the one set for this Link. Process will be cancelled. Either change the SAP connection by clicking the SAP Login button or change the SAP connection settings of the Link", "Die aktuelle SAP Verbindung entspricht nicht der für diesen Link eingestellten. Der Vorgang wird abgebrochen." & vbCrLf & _
                  "Wechseln Sie entweder die SAP Verbindung indem Sie auf die SAP Login Taste klicken oder ändern Sie die SAP Verbindungseinstellungen des Links")
            .Add("The current SAP connection does not match the one set for this Query. Process will be cancelled. Either change the SAP connection by clicking the SAP Login button or change the SAP connection settings of the Query", "Die aktuelle SAP Verbindung entspricht nicht der für diesen Query eingestellten. Der Vorgang wird abgebrochen." & vbCrLf & _
                  "Wechseln Sie entweder die SAP Verbindung indem Sie auf die SAP Login Taste klicken oder ändern Sie die SAP Verbindungseinstellungen der Query")
            .Add("Add the column(s)", "Fügen Sie die Spalte(n) ")
            .Add("ColumnAsDatatype", "ColumnAsDatatype") 'special case as we seperate the string. It is not used anywhere
            .Add("MissingColumnDataTypeinteger", "als ganze Zahl") '... so we can't use underscores
            .Add("MissingColumnDataTypetext", "als Text")
            .Add("MissingColumnDataTypebit", "als Checkbox/bit")
            .Add("MissingColumnDataTypelongtext", "als langer Text")
            .Add("MissingColumnDataTypedatetime", "als Datum mit Uhrzeit")
            .Add("MissingColumnLength", " der Länge ")
            .Add("MissingColumnEnd", " hinzu.")
            .Add("or contact support mitatix@telmedor.biz", "oder Kontaktieren Sie den Support mitatix@vendor.example")
            .Add("MissingColumnTitle", "Datenbank Spalten fehlen")
            .Add("Chain ", "Kette ")
            .Add("Link ", "Link ")
            .Add("Query ", "Query ")
            .Add(" started step ", " beginnt Schritt ")
            .Add(": Link", ": Link")
            .Add(": Query", ": Query")
            .Add("Unknown step Type in step ", "Unbekannter Schritttyp in Schritt ")
            .Add(" in chain ", " in der Kette ")
            .Add("Error on step ", "Fehler in Schritt ")
            .Add(", step parameter continueOnError is false, chain was canceled.", ", Schrittparameter continueonerror ist falsch, Kette wird abgebrochen.")
            .Add(" steps was started", " Schritten wurde gestartet")
            .Add(" with ", " mit ")
            .Add(" finished, ", " beendet, ")
            .Add(" steps completed successfully.", " Schritte erfolgreich durchgeführt.")
            .Add("No active job step defined, chain ", "Es sind keine aktiven Scritte vorhanden, Kette ")
            .Add(" was cancelled.", " wird abgebrochen.")
            .Add(" finished successfully.", " wurde erfolgreich durchgeführt.")
            .Add("Parameter active is false for query ", "Der parameter active ist falsch für die Query ")
            .Add("Parameter active is false for link ", "Der parameter active ist falsch für den Link ")
            .Add(", update was canceled", ", Datenübertragung wurde abgebrochen.")
            .Add("Link not found '", "Link nicht gefunden '")
            .Add("Link created!", "Verknüpfung erstellt.")
            ' This German key starts with a quote, while the English key of this message does not.
            ' Each slot is searched with the caller's exact string, so a given caller matches only
            ' one of the two forms.
            .Add("', the process will be cancelled", "' hergestellt werden, der Vorgang wird abgebrochen.")
            .Add("Could not connect to database with Connection String '", "Es konnte keine Verbindung zur Datenbank mit Connection-String: '")
            .Add("Table ", "Tabelle ")
            .Add(" could not be found", " wurde nicht gefunden")
            .Add("Could not connect to database. ", "Verbinden Fehlgeschlagen. ")
            .Add("Connected successfully, please confirm the password to save it.", "Verbinden erfolgreich, bitte bestätigen Sie das Passwort zum speichern.")
            .Add("Connected successfully", "Verbinden erfolgreich")
            .Add("Table already exists.", "Die Tabelle existiert bereits")
            .Add("Please install SAP GUI first or change setting 'Use .NET Connector' to true.", "Bitte SAP GUI installieren oder Einstellung '.NET Connector benutzen' auf wahr stellen.")
            .Add("Couldn't save Login Information", "Login Informationen konnte nicht gespeichert werden.")
            .Add("To create the table all changes have to be saved. Save and continue?", "Die Änderungen müssen vorab gespeichert werden bevor die Tabelle angelegt wird. Speichern und fortfahren?")
            .Add("Chain Call Simulation finished.", "Kettenaufruf-Simulation wurde beendet.")
            .Add("Chain Call Simulation Start.", "Kettenaufruf-Simulation gestartet.")
            .Add("UpdateModeDefault", "Standard")
            .Add("UpdateModeUseExistingIndexes", "Nur bestehende Indices benutzen")
            .Add("UpdateModeCreateIndexes", "Indices erstellen und benutzen")
            .Add("SaveSapDataHeader", "Daten speichern")
            .Add("Number of records: ", "Anzahl Datensätze: ")
            .Add("Please register mitatix to enable background processing!", "Bitte registieren Sie mitatix um die Hintergrundverarbeitung zu aktivieren!")
        End With

        ' ##################################################################################
        ' Form FormWizard
        ' ##################################################################################
        LanguageFormWizard(0) = New Hashtable
        ' LabelNo1 to LabelNo6 map to their own digits in both packs, so each is present and
        ' non-empty. LoadLanguage rewrites each label with the same digit and logs nothing for it.
        With LanguageFormWizard(0)
            .Add("MainText", "Wizard")
            .Add("LabelNo6", "6")
            .Add("ButtonFinished", "Finished")
            .Add("ButtonLogon", "SAP Logon")
            .Add("TextBoxTableCall", "")
            .Add("LabelTableCall", "Data extraction with this command line call:")
            .Add("LabelNo5", "5")
            .Add("LabelNo4", "4")
            .Add("LabelNo3", "3")
            .Add("LabelNo2", "2")
            .Add("LabelNo1", "1")
            .Add("ButtonMITATIXRun", "MITATIX Run")
            .Add("ButtonCreateDestinationTable", "Create Destination Table")
            .Add("ButtonEditTableStructure", "Edit Table Structure")
            .Add("ButtonGetTableStructure", "Get SAP Table Structure")
            ' PlsSelectJob also exists in LanguageMsgBox with a different text. This copy is read
            ' only by a direct lookup in LanguageFormWizard, because LMsgBox reads LanguageMsgBox.
            .Add("PlsSelectJob", "Please select a scheduled job!")
        End With

        LanguageFormWizard(1) = New Hashtable
        With LanguageFormWizard(1)
            .Add("MainText", "Wizard")
            .Add("LabelNo6", "6")
            .Add("ButtonFinished", "Abschließen")
            .Add("ButtonLogon", "SAP Login")
            .Add("TextBoxTableCall", "")
            .Add("LabelTableCall", "Aufruf für die Übertragung:")
            .Add("LabelNo5", "5")
            .Add("LabelNo4", "4")
            .Add("LabelNo3", "3")
            .Add("LabelNo2", "2")
            .Add("LabelNo1", "1")
            .Add("ButtonMITATIXRun", "MITATIX Run")
            .Add("ButtonCreateDestinationTable", "Zieltabelle erstellen")
            .Add("ButtonEditTableStructure", "Tabellenstruktur bearbeiten")
            .Add("ButtonGetTableStructure", "SAP Tabellenstruktur auslesen")
            .Add("PlsSelectJob", "Bitte selektieren Sie einen Job!")
        End With

        ' ##################################################################################
        ' Form FormJobChain
        ' ##################################################################################
        LanguageFormJobChain(0) = New Hashtable
        ' Keys use the btn prefix of the job chain form's controls and must match those Names
        ' exactly. The German btnSave text is shortened but stays under the same key.
        With LanguageFormJobChain(0)
            .Add("MainText", "Job Chain")
            .Add("btnLink", "Create Link")
            .Add("btnInsertStep", "Insert Step")
            .Add("btnCancel", "Cancel")
            .Add("btnSave", "Save and close")
            .Add("btnDelStep", "Delete Step")
            .Add("btnAddStep", "Add Step")
            .Add("btnDelete", "Delete Job")
            .Add("btnNew", "New Job")
            .Add("btnRun", "Execute")
        End With

        LanguageFormJobChain(1) = New Hashtable
        With LanguageFormJobChain(1)
            .Add("MainText", "Job-Kette")
            .Add("btnLink", "Link erstellen")
            .Add("btnInsertStep", "Step einfügen")
            .Add("btnCancel", "Abbruch")
            .Add("btnSave", "Speichern+schl.")
            .Add("btnDelStep", "Step löschen")
            .Add("btnAddStep", "Step hinzufügen")
            .Add("btnDelete", "Job löschen")
            .Add("btnNew", "Neuer Job")
            .Add("btnRun", "Ausführen")
        End With

        ' ##################################################################################
        ' FormConnections
        ' ##################################################################################
        LanguageformConnections(0) = New Hashtable
        ' Filled into LanguageformConnections, whose lower-case f matches the Case label
        ' "formConnections" in LoadLanguage. LoadLanguage2 has no label for this form.
        With LanguageformConnections(0)
            .Add("MainText", "Connections & Passwords")
            .Add("ButtonNewPassword", "New Password")
            .Add("ButtonDeleteConnection", "Delete Connection")
            .Add("ButtonDeletePassword", "Delete Password")
        End With
        LanguageformConnections(1) = New Hashtable
        With LanguageformConnections(1)
            .Add("MainText", "Verbindungen & Passwörter")
            .Add("ButtonNewPassword", "Neues Passwort")
            .Add("ButtonDeleteConnection", "Verbindung löschen")
            .Add("ButtonDeletePassword", "Passwort löschen")
        End With

    End Sub

    Public Sub LMsgBox(strMessage As String)
        ' Shows the dialog with the plain "MITATIX" title and logs as information.
        LMsgBox(strMessage, LogTypes.LogTypInformation)
    End Sub

    ''' <summary>
    ''' Always requests display and leaves bgDisplay at False, so in a background run the full
    ''' overload still hides the dialog and only logs.
    ''' </summary>
    Public Sub LMsgBox(strMessage As String, Mtype As LogTypes)
        LMsgBox(strMessage, Mtype, True)
    End Sub

    ''' <summary>
    ''' The only short overload that forwards a sob value to LogEntry. It requests display, and
    ''' bgDisplay False lets a background run suppress it. Example: LMsgBoxSOB("PlsSelectJob") shows
    ''' the translated text under the plain title and logs it with sob "-".
    ''' </summary>
    Public Sub LMsgBoxSOB(strMessage As String, Optional Mtype As LogTypes = LogTypes.LogTypInformation, Optional sob As String = "-")
        LMsgBox(strMessage, Mtype, True, False, sob)
    End Sub

    ''' <summary>
    ''' Translates strMessage through LanguageMsgBox for the current pack, optionally shows it in a
    ''' modal OK box, and logs the translated text. The steps run in a fixed order: title by type,
    ''' display decision, translation, dialog, then log. Because MsgBox blocks, the log entry is
    ''' written only after the user closes the dialog.
    ''' </summary>
    Public Sub LMsgBox(strMessage As String, Mtype As LogTypes, display As Boolean, Optional bgDisplay As Boolean = False, Optional sob As String = "-")
        Dim strDialogtitle As String
        ' Types other than alarm, error and warning all get the plain "MITATIX" title.
        If Mtype = MainModule.LogTypes.LogTypAlarm Then
            strDialogtitle = "MITATIX Alarm"
        ElseIf Mtype = LogTypes.LogTypeError Then
            strDialogtitle = "MITATIX Error"
        ElseIf Mtype = LogTypes.LogTypWarning Then
            strDialogtitle = "MITATIX Warning"
        Else
            strDialogtitle = "MITATIX"
        End If

        ' Background is a shared flag; while it is True the dialog is dropped unless the caller
        ' passed bgDisplay True. Logging below does not depend on display. Example: Background
        ' True, bgDisplay False and display True give no dialog and one log entry when dbConnected
        ' is True.
        If Background And Not bgDisplay Then
            display = False
        End If

        ' Item returns Nothing for an unknown key, and assigning that to a String keeps Nothing,
        ' which the next test catches. An exception here would come from the slot itself, for
        ' example a call made before InitiateLanguage filled LanguageMsgBox.
        Dim strAntwort As String = LanguageMsgBox(CurrentLanguagePack).Item(strMessage)
        If IsNothing(strAntwort) Then
            ' The raw key becomes the text, so a caller passing a full English sentence still gets
            ' readable English when the active pack lacks it. The miss is logged with the key.
            strAntwort = strMessage
            debug_print("Übersetzung LanguageMsgBox fehlt: " + strMessage, "S")
        End If

        ' MsgBox shows only an OK button, and its result is not read.
        If display = True Then
            MsgBox(strAntwort, MsgBoxStyle.OkOnly, strDialogtitle)
        End If

        Try
            ' LogEntry is called only while dbConnected is True, with the translated text rather
            ' than the key. The empty Catch drops any logging failure, so showing a message never
            ' raises an exception in the caller.
            If dbConnected = True Then
                Call LogEntry(strAntwort, Mtype, False, sob, "")
            End If
        Catch
        End Try


    End Sub

End Module
