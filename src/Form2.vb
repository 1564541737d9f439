' Shows and edits the detailed settings of one channel of the selected configuration, for any of
' three channel types: EA, EL or SL. Load sets the UI culture, translates the controls and shows
' channel "01" as EA. Each of the three type routines filters dataview10 to the current
' configuration and type, then picks the row by channel index. It binds the value labels to
' MainForm's live controls and fills the sensor combo from dataview11. Any edit enables
' Enregistrer, and SauverModif writes the row back, saves the whole dataset as XML and has Form10
' reload that type. Changing type or channel, or closing, with Enregistrer enabled asks OK/Cancel
' first, and Cancel restores the previous combo index.
Imports System.Resources
Imports System.Reflection
Imports System.ComponentModel
Imports System.Configuration
Imports System.Threading


Public Class Form2
    ''' <summary>
    ''' Owner of the live channel controls, the selected configuration id and the reload routines;
    ''' Load dereferences it, so it must be assigned before the form is shown.
    ''' </summary>
    Public Form10 As MainForm
    ''' <summary>
    ''' dataview10 holds configuration rows filtered per type, and its row position is the channel
    ''' index; dataview11 lists the sensors of the Capteur table.
    ''' </summary>
    Public dataview10, dataview11 As DataView
    Public dataset120 As DataSet
    ''' <summary>
    ''' Index into both the filtered dataview10 and the Form10 channel arrays, taken by Val from the
    ''' channel text: "03" gives 3. SauverModif writes to this row.
    ''' </summary>
    Public voie_en_cours As Short
    ''' <summary>
    ''' Type last committed in the type combo; the unsaved-changes prompt and the NO/NF handler
    ''' branch on it.
    ''' </summary>
    Public type_voie_en_cours As String = "EA"
    Public leslignes_config(10) As DataRow
    ''' <summary>
    ''' Eleven translated strings MBF0..MBF10 filled by Traduction: 1-4 are type captions, 5/6 the
    ''' unsaved prompt text and title, 7/8 the NO/NF explanations.
    ''' </summary>
    Dim msgboxF(10) As String
    ''' <summary>
    ''' Lookups use the thread's CurrentUICulture at call time, so Load must set the culture before
    ''' Traduction runs.
    ''' </summary>
    Dim gestionnaireRessources As New ResourceManager("Acquisition.Resource1_fr", Assembly.GetExecutingAssembly())
    Dim cultureManagerFR As New System.Globalization.CultureInfo("fr-FR")
    Dim cultureManagerEN As New System.Globalization.CultureInfo("en-US")
    Dim cultureManagerES As New System.Globalization.CultureInfo("es-ES")
    ''' <summary>
    ''' Holds Combo_type_voie's last committed index, restored when the user cancels a type change.
    ''' </summary>
    Dim index_combo_num As Short
    ''' <summary>
    ''' Holds Combo_Num_voie's last committed index, restored when the user cancels a channel
    ''' change.
    ''' </summary>
    Dim index_combo_type As Short

    Private Sub Configuration_détailé_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '------------------------------------------------------------------------------------------------
        'Chargement de la console de configuration détaillée
        '------------------------------------------------------------------------------------------------
        Select Case My.Forms.Form1.langue
            ' "en", "fr" and "es" select their culture; any other language falls back to French.
            Case "en" : Threading.Thread.CurrentThread.CurrentUICulture = cultureManagerEN
            Case "fr" : Threading.Thread.CurrentThread.CurrentUICulture = cultureManagerFR
            Case "es" : Threading.Thread.CurrentThread.CurrentUICulture = cultureManagerES
            Case Else : Threading.Thread.CurrentThread.CurrentUICulture = cultureManagerFR
        End Select
        Call Traduction()
        NumericUpDown2.Minimum = 1
        NumericUpDown3.Minimum = 1
        ' The channel combo shows the Numero column of dataview10, so its entries follow the
        ' view's current filter.
        Combo_Num_voie.DataSource = dataview10
        Combo_Num_voie.DisplayMember = "Numero"
        Combo_Num_voie.SelectedText = String.Empty
        Combo_Num_voie.Enabled = True
        Dim tableau_type_voie() As String = New String() {"EA", "EL", "SL"}
        Combo_type_voie.DataSource = tableau_type_voie
        Combo_type_voie.Text = "EA"
        ' Channel "01" gives index 1, the second row of the EA-filtered view.
        Call EA_Configuration_detaillé("01")
        ' A programmatic SelectedIndex change does not raise SelectionChangeCommitted, so no
        ' prompt or reload happens here.
        Combo_Num_voie.SelectedIndex = 0
        Form10.charge_config_EA()
        ' Baselines for the Cancel paths of the two SelectionChangeCommitted handlers.
        index_combo_num = Combo_type_voie.SelectedIndex
        index_combo_type = Combo_Num_voie.SelectedIndex
        ' Disabled last because the assignments above fire TextChanged/CheckedChanged handlers
        ' that enable it.
        Enregistrer.Enabled = False
    End Sub
    ''' <summary>
    ''' Configuration des capteurs
    ''' </summary>
    ''' <param name="NumVoie">N° de la voie concernée</param>
    Private Sub EA_Configuration_detaillé(ByVal NumVoie As [String])
        '-----------------------------------------------------------------
        'Sélection du type de voie EA
        '-----------------------------------------------------------------
        decalage.Show()
        ' EA channels show offset and sensitivity; the divider and the NO/NF controls are hidden.
        NumericUpDown1.Show()
        Sensibilite.Show()
        NumericUpDown2.Show()
        Diviseur.Hide()
        NumericUpDown3.Hide()
        Combo_nonf.Hide()
        Etat_repos.Hide()
        nonf_texte.Hide()
        ' Single quotes in the configuration id are doubled so the RowFilter literal stays valid;
        ' LIKE without wildcards compares the whole value.
        Dim ConfigSelect = "Type='Voltage_Ratio_Input' AND Id_Config LIKE '" & Replace(Form10.Config_selectionnee, "'", "''") & "'"
        dataview10.RowFilter = ConfigSelect
        voie_en_cours = Val(NumVoie)
        Dim voie_en_cours2 As Short = voie_en_cours
        ' Column 0 of the row is shown as the configuration name.
        Nom_conf.Text = dataview10.Item(voie_en_cours2).Row.Item(0)
        Val_B.DataBindings.Clear()
        ' Clearing first is required, because a control property can hold only one binding and a
        ' second Add on Text would throw.
        Val_B.DataBindings.Add(New Binding("Text", Form10.T_EA_valeur_B(voie_en_cours2), "Text"))
        Val_C.DataBindings.Clear()
        Val_C.DataBindings.Add(New Binding("Text", Form10.AnalogInputLabels(voie_en_cours2), "Text"))
        Libelle.Text = dataview10.Item(voie_en_cours2).Item("Libelle")
        CheckBox_log.Checked = dataview10.Item(voie_en_cours2).Item("log")
        CheckBox_Actif.Checked = dataview10.Item(voie_en_cours2).Item("Activee")
        ' Two distinct columns: "sensibilité" feeds the offset box and "Sensibilite" the
        ' sensitivity box. Setting the offset fires its handler, which writes T_EA_décalage and
        ' calls conversion.
        NumericUpDown1.Text = dataview10.Item(voie_en_cours2).Item("sensibilité")
        NumericUpDown2.Text = dataview10.Item(voie_en_cours2).Item("Sensibilite")
        ' Only this routine assigns dataview11's table; the EL and SL routines reuse it and change
        ' only the filter, which works because Load calls this one first.
        dataview11.Table = dataset120.Tables("Capteur")
        dataview11.Sort = "Capteur"
        dataview11.RowFilter = ("Type = 'Voltage_Ratio_Input'")
        Combo_capteur.DataSource = dataview11
        Combo_capteur.DisplayMember = "Capteur"
        Combo_capteur.Text = dataview10.Item(voie_en_cours2).Item("Capteur")
    End Sub
    ''' <summary>
    ''' Configuration des états logiques
    ''' </summary>
    ''' <param name="NumVoie">N° de la voie concernée</param>
    Private Sub EL_Configuration_detaillé(ByVal NumVoie As [String])
        '-----------------------------------------------------------------
        'Sélection du type de voie EL
        '-----------------------------------------------------------------
        decalage.Hide()
        NumericUpDown1.Hide()
        Sensibilite.Hide()
        NumericUpDown2.Hide()
        Diviseur.Hide()
        NumericUpDown3.Hide()
        Combo_nonf.Show()
        Etat_repos.Show()
        nonf_texte.Show()
        ' Same configuration filter, restricted to Voltage_Input rows.
        Dim ConfigSelect = "Type='Voltage_Input' AND Id_Config LIKE '" & Replace(Form10.Config_selectionnee, "'", "''") & "'"
        dataview10.RowFilter = ConfigSelect
        voie_en_cours = Val(NumVoie)
        Dim voie_en_cours2 As Short = voie_en_cours
        Nom_conf.Text = dataview10.Item(voie_en_cours2).Row.Item(0)
        Val_B.DataBindings.Clear()
        Val_B.DataBindings.Add(New Binding("Text", Form10.T_EL_valeur_B(voie_en_cours2), "Text"))
        Val_C.DataBindings.Clear()
        ' A COMPTEUR input shows its counted value and the pre-divider. Other inputs show the
        ' calculated value.
        If Form10.T_EL_Type_capt(voie_en_cours2) = "COMPTEUR" Then
            ' The COMPTEUR label shows the counted value instead of the calculated one.
            Val_C.DataBindings.Add(New Binding("Text", Form10.T_EL_valeur_CPT(voie_en_cours2), "Text"))
            NumericUpDown3.Visible = True
            Diviseur.Visible = True
        Else
            Val_C.DataBindings.Add(New Binding("Text", Form10.T_EL_valeur_CAL(voie_en_cours2), "Text"))
            NumericUpDown3.Visible = False
            Diviseur.Visible = False
        End If
        Libelle.Text = dataview10.Item(voie_en_cours2).Item("Libelle")
        CheckBox_log.Checked = dataview10.Item(voie_en_cours2).Item("log")
        CheckBox_Actif.Checked = dataview10.Item(voie_en_cours2).Item("Activee")
        Combo_nonf.Text = dataview10.Item(voie_en_cours2).Item("NO")
        ' Val turns an empty or non-numeric Diviseur into 0. The divider's TextChanged handler
        ' then raises it to 1 and stores it in T_EL_predivise.
        NumericUpDown3.Text = Val(dataview10.Item(voie_en_cours2).Item("Diviseur"))
        ' Enables the divider only for an active channel; nothing here disables it.
        If CheckBox_Actif.Checked = True Then NumericUpDown3.Enabled = True
        ' Sensor list switched to Voltage_Input sensors on the table set by the EA routine.
        dataview11.Sort = "Capteur"
        dataview11.RowFilter = ("Type = 'Voltage_Input'")
        Combo_capteur.DataSource = dataview11
        Combo_capteur.DisplayMember = "Capteur"
        Combo_capteur.Text = dataview10.Item(voie_en_cours2).Item("Capteur")
    End Sub
    ''' <summary>
    ''' Configuration des sorties logiques
    ''' </summary>
    ''' <param name="NumVoie">N° de la voie concernée</param>
    Private Sub SL_Configuration_detaillé(ByVal NumVoie As [String])
        '-----------------------------------------------------------------
        'Sélection du type de voie SL
        '-----------------------------------------------------------------
        decalage.Hide()
        NumericUpDown1.Hide()
        Sensibilite.Hide()
        NumericUpDown2.Hide()
        Combo_nonf.Show()
        Etat_repos.Show()
        nonf_texte.Show()
        ' Same configuration filter, restricted to Digital_Output rows.
        Dim ConfigSelect = "Type='Digital_Output' AND Id_Config LIKE '" & Replace(Form10.Config_selectionnee, "'", "''") & "'"
        dataview10.RowFilter = ConfigSelect
        voie_en_cours = Val(NumVoie)
        Dim voie_en_cours2 As Short = voie_en_cours
        Nom_conf.Text = dataview10.Item(voie_en_cours2).Row.Item(0)
        Val_B.DataBindings.Clear()
        ' Val_B follows the output checkbox's CheckState, so it shows the state name
        ' (Checked/Unchecked) rather than a measured value.
        Val_B.DataBindings.Add(New Binding("Text", Form10.T_SL_valeur_B(voie_en_cours2), "CheckState"))
        Val_C.DataBindings.Clear()
        Val_C.DataBindings.Add(New Binding("Text", Form10.T_SL_valeur_CAL(voie_en_cours2), "Text"))
        Libelle.Text = dataview10.Item(voie_en_cours2).Item("Libelle")
        CheckBox_log.Checked = dataview10.Item(voie_en_cours2).Item("log")
        CheckBox_Actif.Checked = dataview10.Item(voie_en_cours2).Item("Activee")
        Combo_nonf.Text = dataview10.Item(voie_en_cours2).Item("NO")
        dataview11.Sort = "Capteur"
        dataview11.RowFilter = ("Type = 'Digital_Output'")
        Combo_capteur.DataSource = dataview11
        Combo_capteur.DisplayMember = "Capteur"
        Combo_capteur.Text = dataview10.Item(voie_en_cours2).Item("Capteur")
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Quitter.Click
        Me.Close()
    End Sub

    Private Sub Configuration_détailé_closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        ' With unsaved edits, OK discards them and lets the form close; Cancel keeps it open.
        If Enregistrer.Enabled = True Then
            Dim msgboxresutlat As MsgBoxResult
            msgboxresutlat = MsgBox(msgboxF(5), MsgBoxStyle.OkCancel, msgboxF(6))
            Select Case msgboxresutlat
                Case MsgBoxResult.Ok
                    Me.Dispose()
                Case MsgBoxResult.Cancel
                    e.Cancel = True
            End Select
        End If
    End Sub
    Private Sub Save_nouvelle_config(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Enregistrer.Click
        SauverModif()

    End Sub
    Private Sub SauverModif()
        '-----------------------------------------------------------------
        'Sauvegarde des modifications apportées dans la config détaillée
        '-----------------------------------------------------------------
        dataview10.Item(voie_en_cours)("log") = CheckBox_log.Checked
        dataview10.Item(voie_en_cours)("Activee") = CheckBox_Actif.Checked
        dataview10.Item(voie_en_cours)("Libelle") = Libelle.Text
        dataview10.Item(voie_en_cours)("sensibilité") = NumericUpDown1.Text
        dataview10.Item(voie_en_cours)("Sensibilite") = NumericUpDown2.Text
        dataview10.Item(voie_en_cours)("Capteur") = Combo_capteur.Text
        dataview10.Item(voie_en_cours)("NO") = Combo_nonf.Text
        dataview10.Item(voie_en_cours)("Diviseur") = NumericUpDown3.Text
        ' AcceptChanges marks rows unchanged. WriteXml then writes the entire dataset, not just
        ' this row, to Form1's configuration file.
        dataset120.AcceptChanges()
        dataset120.WriteXml(My.Forms.Form1.fichier_config)
        Enregistrer.Enabled = False
        ' MainForm reloads only the type being edited, so its live controls pick up the saved
        ' values.
        Select Case Combo_type_voie.Text
            Case "EA" : Form10.charge_config_EA()
            Case "EL" : Form10.charge_config_EL()
            Case "SL" : Form10.charge_config_SL()
        End Select
    End Sub
    ''' <summary>
    ''' Both a label edit and a log-flag change mark the form dirty.
    ''' </summary>
    Private Sub modification_libelle() Handles Libelle.TextChanged, CheckBox_log.CheckedChanged
        Enregistrer.Enabled = True
    End Sub
    Private Sub modification_actif() Handles CheckBox_Actif.CheckedChanged
        ' Any change of the active flag marks the form dirty, including the programmatic one made
        ' while a channel loads.
        Enregistrer.Enabled = True
        '-----------------------------------------------------------------
        'Traitement des données d'une voie lorsqu'on désactive la voie
        '-----------------------------------------------------------------
        If CheckBox_Actif.Checked = True Then
            Libelle.Enabled = True
            Combo_capteur.Enabled = True
            CheckBox_log.Enabled = True
            Val_B.Enabled = True
            NumericUpDown1.Enabled = True
            Val_C.Enabled = True
            NumericUpDown2.Enabled = True
            ' The divider is only re-enabled for a COMPTEUR sensor, as in the sensor combo handler.
            If Combo_capteur.Text = "COMPTEUR" Then NumericUpDown3.Enabled = True
            Combo_nonf.Enabled = True
        Else
            Libelle.Enabled = False
            Combo_capteur.Enabled = False
            CheckBox_log.Enabled = False
            Val_B.Enabled = False
            NumericUpDown1.Enabled = False
            Val_C.Enabled = False
            NumericUpDown2.Enabled = False
            NumericUpDown3.Enabled = False
            ' Deactivating also clears logging, which fires modification_libelle as well.
            CheckBox_log.Checked = False
            Combo_nonf.Enabled = False
        End If
    End Sub

    Private Sub Combo_type_voie_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_type_voie.SelectionChangeCommitted
        '-----------------------------------------------------------------
        'Traitement des données et changement des valeurs affichées
        'lorsque qu'on change de type de voie
        '-----------------------------------------------------------------
        Dim ConfigSelect As String
        ' Unsaved edits must be confirmed before the view switches type.
        If Enregistrer.Enabled = True Then
            Dim msgboxresutlat As MsgBoxResult
            msgboxresutlat = MsgBox(msgboxF(5), MsgBoxStyle.OkCancel, msgboxF(6))
            Select Case msgboxresutlat
                Case MsgBoxResult.Ok
                    Select Case type_voie_en_cours
                        ' OK reloads the old type from its row, which overwrites the edited
                        ' controls, and has Form10 reload, so the edits are discarded.
                        Case "EA" : EA_Configuration_detaillé(Combo_Num_voie.Text) : Form10.charge_config_EA()
                        Case "EL" : EL_Configuration_detaillé(Combo_Num_voie.Text) : Form10.charge_config_EL()
                        Case "SL" : SL_Configuration_detaillé(Combo_Num_voie.Text) : Form10.charge_config_SL()
                    End Select
                Case MsgBoxResult.Cancel
                    ' Cancel puts the type combo back to its last committed index and leaves
                    ' everything else untouched.
                    Combo_type_voie.SelectedIndex = index_combo_num
                    Exit Sub
            End Select
        End If
        index_combo_num = Combo_type_voie.SelectedIndex
        ' sender is read late-bound; its SelectedItem is one of "EA", "EL" and "SL" from the array
        ' set in Load.
        Dim type_choisi As String = sender.SelectedItem
        type_voie_en_cours = type_choisi
        Select Case type_choisi
            Case "EA"
                ConfigSelect = "Type='Voltage_Ratio_Input' AND Id_Config LIKE '" & Replace(Form10.Config_selectionnee, "'", "''") & "'"
                ' The type routine sets the same filter again, so the view is filtered for the new
                ' type either way.
                dataview10.RowFilter = ConfigSelect
                EA_Configuration_detaillé(Combo_Num_voie.Text)
                ' Type caption comes from the translated msgboxF entries.
                Type_voie.Text = msgboxF(1)
            Case "EL"
                ConfigSelect = "Type='Voltage_Input' AND Id_Config LIKE '" & Replace(Form10.Config_selectionnee, "'", "''") & "'"
                dataview10.RowFilter = ConfigSelect
                EL_Configuration_detaillé(Combo_Num_voie.Text)
                Type_voie.Text = msgboxF(2)
            Case "SL"
                ConfigSelect = "Type='Digital_Output' AND Id_Config LIKE '" & Replace(Form10.Config_selectionnee, "'", "''") & "'"
                dataview10.RowFilter = ConfigSelect
                SL_Configuration_detaillé(Combo_Num_voie.Text)
                Type_voie.Text = msgboxF(3)
            Case Else
                Type_voie.Text = msgboxF(4)
        End Select
        ' Reloading fires change handlers that enable Save, so it is reset once the switch is
        ' complete.
        Enregistrer.Enabled = False

    End Sub
    ''' <summary>
    ''' Changement du numéro de voie
    ''' </summary>
    Private Sub Combo_Num_voie_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Num_voie.SelectionChangeCommitted
        ' Unsaved edits must be confirmed before the channel changes.
        If Enregistrer.Enabled = True Then
            Dim msgboxresutlat As MsgBoxResult
            msgboxresutlat = MsgBox(msgboxF(5), MsgBoxStyle.OkCancel, msgboxF(6))
            Select Case msgboxresutlat
                Case MsgBoxResult.Ok
                    Select Case type_voie_en_cours
                        ' voie_en_cours is converted to text for the String parameter (3 becomes
                        ' "3"), and Val turns it back into the same index.
                        Case "EA" : EA_Configuration_detaillé(voie_en_cours) : Form10.charge_config_EA()
                        Case "EL" : EL_Configuration_detaillé(voie_en_cours) : Form10.charge_config_EL()
                        Case "SL" : SL_Configuration_detaillé(voie_en_cours) : Form10.charge_config_SL()
                    End Select
                Case MsgBoxResult.Cancel
                    ' Cancel restores the previous channel index.
                    Combo_Num_voie.SelectedIndex = index_combo_type
                    Exit Sub
            End Select
        End If
        index_combo_type = Combo_Num_voie.SelectedIndex
        ' The new channel is loaded under the type currently shown, and MainForm reloads that
        ' type.
        Select Case Combo_type_voie.Text
            Case "EA" : EA_Configuration_detaillé(Combo_Num_voie.Text) : Form10.charge_config_EA()
            Case "EL" : EL_Configuration_detaillé(Combo_Num_voie.Text) : Form10.charge_config_EL()
            Case "SL" : SL_Configuration_detaillé(Combo_Num_voie.Text) : Form10.charge_config_SL()
        End Select
        ' Cleared after the reload's handlers have enabled it.
        Enregistrer.Enabled = False
    End Sub
    ''' <summary>
    ''' Choix du capteur associé
    ''' </summary>
    Private Sub Combo_capteur_selectionnChangé(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_capteur.SelectedIndexChanged
        Enregistrer.Enabled = True
        ' Only a COMPTEUR sensor shows the divider, which is editable only while the channel is
        ' active.
        If Combo_capteur.Text = "COMPTEUR" Then
            NumericUpDown3.Visible = True
            If CheckBox_Actif.Checked = True Then
                NumericUpDown3.Enabled = True
            Else
                NumericUpDown3.Enabled = False
            End If
            Diviseur.Visible = True
        Else
            NumericUpDown3.Visible = False
            NumericUpDown3.Enabled = False
            Diviseur.Visible = False
        End If
    End Sub

    Private Sub Val_B_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Val_B.TextChanged
        Static i As Int16 = 0
        i = i + 1
    End Sub
    ''' <summary>
    ''' Changement du décalage
    ''' </summary>
    Private Sub NumericUpDown2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.TextChanged
        ' Clamps the offset: 0 or non-numeric becomes "01", "150" becomes "99" and "-150" becomes
        ' "-99". Each assignment re-raises this handler with the clamped text.
        Enregistrer.Enabled = True
        If Val(NumericUpDown1.Text) = 0 Then
            NumericUpDown1.Text = "01" : End If
        If Val(NumericUpDown1.Text) > 99 Then
            NumericUpDown1.Text = "99" : End If
        If Val(NumericUpDown1.Text) < -99 Then
            NumericUpDown1.Text = "-99" : End If
        ' The offset is applied live to MainForm, and conversion recomputes that channel before
        ' any save.
        Form10.T_EA_décalage(voie_en_cours) = CShort(Val(NumericUpDown1.Text))
        Form10.conversion(voie_en_cours)
    End Sub
    ''' <summary>
    ''' changement de la sensibilité
    ''' </summary>
    Private Sub NumericUpDown3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown2.TextChanged
        ' Sensitivity below 1, e.g. "0", is forced to "1"; the assignment re-raises this handler.
        Enregistrer.Enabled = True
        If Val(NumericUpDown2.Text) < 1 Then
            NumericUpDown2.Text = "1"
        End If
    End Sub
    ''' <summary>
    ''' Choix du code Retour à l'état normal
    ''' </summary>
    Private Sub Combo_nonf_selectionnChangé(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_nonf.SelectedIndexChanged
        Enregistrer.Enabled = True
        Select Case Combo_nonf.Text
            ' Explanation text follows the chosen code.
            Case "NO" : nonf_texte.Text = msgboxF(7)
            Case "NF" : nonf_texte.Text = msgboxF(8)
        End Select
        Select Case type_voie_en_cours
            Case "EL"
                ' The NO/NF code is applied live to MainForm before saving.
                Form10.DigitalInputNames(voie_en_cours) = Combo_nonf.Text
                ' A raw True with NF, or a raw False with NO, gives text 17 and hides the input's
                ' label; any other combination gives text 18 and shows it.
                If (CBool(Form10.T_EL_valeur_B(voie_en_cours).Text) And Form10.DigitalInputNames(voie_en_cours) = "NF") Or ((Not CBool(Form10.T_EL_valeur_B(voie_en_cours).Text)) And Form10.DigitalInputNames(voie_en_cours) = "NO") Then
                    Form10.T_EL_valeur_CAL(voie_en_cours).Text = Form10.MessageBoxTexts(17)
                    Form10.DigitalInputLabels(voie_en_cours).Hide()
                Else
                    Form10.T_EL_valeur_CAL(voie_en_cours).Text = Form10.MessageBoxTexts(18)
                    Form10.DigitalInputLabels(voie_en_cours).Show()
                End If
            Case "SL"
                Form10.RelayOutputNames(voie_en_cours) = Combo_nonf.Text
                ' Same rule for outputs, using the checkbox state as the raw value.
                If (Form10.T_SL_valeur_B(voie_en_cours).Checked And Form10.RelayOutputNames(voie_en_cours) = "NF") Or ((Not Form10.T_SL_valeur_B(voie_en_cours).Checked) And Form10.RelayOutputNames(voie_en_cours) = "NO") Then
                    Form10.T_SL_valeur_CAL(voie_en_cours).Text = Form10.MessageBoxTexts(17)
                    Form10.RelayOutputLabels(voie_en_cours).Hide()
                Else
                    Form10.T_SL_valeur_CAL(voie_en_cours).Text = Form10.MessageBoxTexts(18)
                    Form10.RelayOutputLabels(voie_en_cours).Show()
                End If
        End Select
    End Sub

    Private Sub NumericUpDown1_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown3.TextChanged
        Enregistrer.Enabled = True
        ' Normalizes the text through Val, so "007" becomes "7". The assignment re-raises the
        ' handler, and the second pass leaves the text unchanged.
        NumericUpDown3.Text = Val(NumericUpDown3.Text).ToString()
        ' Limits the divider to 1..32767, e.g. "40000" becomes "32767", so CShort below cannot
        ' overflow.
        If Val(NumericUpDown3.Text) < 1 Then
            NumericUpDown3.Text = "1"
        End If
        If Val(NumericUpDown3.Text) > 32767 Then
            NumericUpDown3.Text = "32767"
        End If
        Form10.T_EL_predivise(voie_en_cours) = CShort(NumericUpDown3.Text)
    End Sub
    ''' <summary>
    ''' Traduction de la langue système dans la config détaillée
    ''' </summary>
    Sub Traduction()
        ' Only direct children of the form are visited. Labels and buttons are matched by type
        ' name and take the resource key Name + "_Text".
        Me.Text = gestionnaireRessources.GetString("TconfigDetaillé")
        For Each ctrl As Control In Me.Controls
            If (ctrl.GetType().ToString().Contains("Label")) Then
                ctrl.Text = gestionnaireRessources.GetString(ctrl.Name.ToString() + "_Text")
            ElseIf (ctrl.GetType().ToString().Contains("Button")) Then
                ctrl.Text = gestionnaireRessources.GetString(ctrl.Name.ToString() + "_Text")

            End If
        Next
        Type_voie.Text = gestionnaireRessources.GetString("TVoieActive")
        Dim j As Integer = 0
        ' Fills all eleven msgboxF slots from keys MBF0 to MBF10 in the current UI language.
        For j = 0 To msgboxF.Length - 1
            msgboxF(j) = gestionnaireRessources.GetString("MBF" & j.ToString())
        Next j
    End Sub
End Class
