' Manages configurations held in the shared DS_F1 dataset, rotates and mails the XML event log,
' and drives simulated or real board activity from a timer. Configurations are created with
' default rows, listed in menus through their "Titre" rows, selected, edited in Form2 or deleted.
' After any change that affects the active configuration, charge_config_EA, charge_config_EL and
' charge_config_SL are called in that order to reload the display. Config and Carte changes are
' accepted and written to fichier_config. Simulated input changes flow through SetRelayState and
' AdjustAnalogValue into the logging routines, whose file name InitLogFileName picks and
' UpdateLogFileName rotates.
Imports Phidgets
Imports Phidgets.Events
Imports System.TimeSpan
Imports System.Math
Imports System.ComponentModel
Imports System.IO
Imports System.Net.Mail

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Log names are built as Label15 text, "E_", the time of e to the minute, "_",
    ''' Str(Num_fichier_log) and ".XML"; Str puts a leading space before a non-negative number, so 1
    ''' becomes " 1". A rotation happens when the minute changes or the file grows past Taille_log.
    ''' Only IOException is caught; any other exception reaches the caller.
    ''' </summary>
    Private Sub UpdateLogFileName(ByVal e As Date)
        Dim temp_fichier_log As String
        temp_fichier_log = GetLabel15().Text & "E_" & e.ToString("yyyyMMdd_HHmm") & "_" & Str(Num_fichier_log) & ".XML"
        Try
            ' The name differs when e falls in a new minute, so the previous minute's data is
            ' flushed to its own file before numbering restarts at 1.
            If fichier_logE_en_cours <> temp_fichier_log Then
                Log_Form.Dataset3.WriteXml(fichier_logE_en_cours)
                ' Clearing the Log table after writing keeps each file limited to the rows
                ' gathered since the last rotation.
                Log_Form.Dataset3.Log.Clear()
                If Envoi_mail_Ok = "True" Then
                    SendLogByMail(fichier_logE_en_cours)
                End If
                Num_fichier_log = 1
                temp_fichier_log = GetLabel15().Text & "E_" & e.ToString("yyyyMMdd_HHmm") & "_" & Str(Num_fichier_log) & ".XML"
                fichier_logE_en_cours = temp_fichier_log
            Else
                ' The Static local keeps its count between calls on this form, so within one
                ' minute the file is rewritten only on every 100th call: the count runs 1 to 99
                ' without writing, and the 100th call pushes it past 99, writes and resets it.
                Static _logWriteCount As Short = 0
                _logWriteCount = _logWriteCount + 1
                If _logWriteCount > 99 Then
                    Log_Form.Dataset3.WriteXml(fichier_logE_en_cours)
                    _logWriteCount = 0
                    Dim info As System.IO.FileInfo
                    info = My.Computer.FileSystem.GetFileInfo(fichier_logE_en_cours.ToString)
                    ' The file length is in bytes; Val returns 0 for text that does not start with
                    ' a number, in which case any non-empty file is rotated.
                    If info.Length > Val(Taille_log) Then
                        If Envoi_mail_Ok = "True" Then
                            SendLogByMail(fichier_logE_en_cours)
                        End If
                        ' The minute stays that of e, so the next call computes this same name and
                        ' goes back to the counting branch.
                        Num_fichier_log = Num_fichier_log + 1
                        fichier_logE_en_cours = GetLabel15().Text & "E_" & e.ToString("yyyyMMdd_HHmm") & "_" & Str(Num_fichier_log) & ".XML"
                        Log_Form.Dataset3.Log.Clear()
                    End If
                End If

            End If
        Catch ex As System.IO.IOException
        End Try
    End Sub
    ''' <summary>
    ''' Builds a message from the configured sender, recipient and SMTP server, attaches the given
    ''' file and sends it asynchronously. Any exception while building or starting the send is
    ''' swallowed, so a mail problem does not interrupt the logging caller.
    ''' </summary>
    Private Sub SendLogByMail(ByVal nom_fichier As String)
        Try
            Dim mess As System.Net.Mail.MailMessage
            Dim smtp As System.Net.Mail.SmtpClient
            Dim attacheFichier As System.Net.Mail.Attachment
            ' Set Up Mail Message
            mess = New System.Net.Mail.MailMessage(Adresse_mail_Exp, Adresse_mail_Dest)
            smtp = New System.Net.Mail.SmtpClient(Serveur_smtp)

            ' Create attachment and add it to the email
            attacheFichier = New System.Net.Mail.Attachment(nom_fichier)
            ' The attachment is named with the path exactly as passed in.
            attacheFichier.Name = nom_fichier.ToString
            mess.Attachments.Add(attacheFichier)

            ' Set Up Mail Message Information
            mess.Subject = MessageBoxTexts(19) & nom_fichier.ToString
            mess.BodyEncoding = System.Text.Encoding.UTF8
            mess.Body = MessageBoxTexts(20)
            ' A new SmtpClient is created per call, so the handler is attached once for each
            ' message.
            AddHandler smtp.SendCompleted, AddressOf smtp_SendCompleted
            smtp.SendAsync(mess, Nothing)
        Catch exp As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Send completion, including any error reported in e, is ignored.
    ''' </summary>
    Public Sub smtp_SendCompleted(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs)
    End Sub

    ''' <summary>
    ''' Process.Start opens siteweb with the system's default handler; on failure the message box
    ''' shows the event arguments and the sender.
    ''' </summary>
    Private Sub OpenWebsite(ByVal sender As Object, ByVal e As System.EventArgs) Handles logoButton.Click, helpMenuItem.Click
        Try
            System.Diagnostics.Process.Start(My.Forms.Form1.siteweb)
        Catch msg As Exception
            MsgBox(MessageBoxTexts(0) & e.ToString & MessageBoxTexts(1) & sender.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The combo box is first synced to Config_selectionnee; an index below 0 means the name is not
    ''' in the list and the editor is not opened.
    ''' </summary>
    Private Sub OpenConfigEditor(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles configButton.Click, modifyMenuItem.Click
        GetComboBox31().SelectedIndex = GetComboBox31().FindStringExact(Config_selectionnee)
        If GetComboBox31().SelectedIndex < 0 Then
            MsgBox(Config_selectionnee & MessageBoxTexts(9) & vbCrLf & vbCrLf & MessageBoxTexts(21))
        Else
            Dim manage_form As Form2
            manage_form = New Form2
            manage_form.Top = Me.Top + 23
            manage_form.Left = Me.Left + 450
            manage_form.dataview10 = GetDataView18()
            manage_form.dataview11 = GetDataView11()
            manage_form.dataset120 = My.Forms.Form1.DS_F1
            ' Manual start position is needed for the Top and Left offsets set above to be used.
            manage_form.StartPosition = System.Windows.Forms.FormStartPosition.Manual
            manage_form.Anchor = System.Windows.Forms.AnchorStyles.Left
            manage_form.Form10 = Me
            ' ShowDialog blocks until Form2 closes, so the three reloads below pick up whatever
            ' was edited there.
            manage_form.ShowDialog()
            charge_config_EA()
            charge_config_EL()
            charge_config_SL()
        End If


    End Sub
    ''' <summary>
    ''' An empty Config_selectionnee is ignored without any message.
    ''' </summary>
    Private Sub SelectConfig(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Config_selectionnee <> String.Empty Then
            GetComboBox31().SelectedIndex = GetComboBox31().FindStringExact(Config_selectionnee)
            If GetComboBox31().SelectedIndex > -1 Then
                charge_config_EA()
                charge_config_EL()
                charge_config_SL()
            Else
                MsgBox(Config_selectionnee & MessageBoxTexts(9) & vbCrLf & vbCrLf & MessageBoxTexts(21))
            End If
        End If
    End Sub
    ''' <summary>
    ''' InputBox returns an empty string on Cancel; an untouched default text is also refused.
    ''' DV_Config_Titre.Find returns 0 or more when the title already exists, so duplicates are
    ''' rejected before any rows are added.
    ''' </summary>
    Private Sub AddNewConfig(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles newConfigurationButton.Click, createMenuItem.Click
        Dim config_titre As String
        config_titre = InputBox(MessageBoxTexts(22), MessageBoxTexts(23), MessageBoxTexts(24), Me.Left + 400, Me.Top + 100)
        If (config_titre = String.Empty) Or (config_titre = MessageBoxTexts(24)) Then Exit Sub
        If My.Forms.Form1.DV_Config_Titre.Find(config_titre) >= 0 Then
            MsgBox(MessageBoxTexts(25))
            Exit Sub
        Else

            Config_selectionnee = config_titre
            CreateConfigDefaults(config_titre)
        End If
        If Not simulation And Board.Attached Then
            Dim Carterow As Dataset1.CarteRow
            ' The Carte row is looked up by the board serial number as a string; if none matches,
            ' no board link is made.
            Carterow = My.Forms.Form1.DS_F1.Carte.FindBycarte(CStr(Board.SerialNumber))
            If Carterow IsNot Nothing Then

                Carterow.Id_Config = config_titre
            End If
        End If
        GetComboBox31().Text = config_titre
        GetComboBox31().SelectedIndex = GetComboBox31().FindStringExact(Config_selectionnee)
        charge_config_EA()
        charge_config_EL()
        charge_config_SL()
    End Sub
    ''' <summary>
    ''' e is the new configuration's title. Every row shares the same sign text, zero and one
    ''' defaults, the "NF" value and False flags; only the type, the channel index and the label
    ''' text vary.
    ''' </summary>
    Private Sub CreateConfigDefaults(ByVal e As String)

        Dim signe_suiv As String
        Dim masque_suiv As String
        Dim reper_suiv As String
        Dim val_cal_suiv As Short
        Dim masque_suiv_nbr As Short
        Dim appareil_suiv As String
        Dim val_cal_suiv_nbr As Short
        Dim indice As Short
        appareil_suiv = "Titre"
        masque_suiv = String.Empty
        reper_suiv = "N/A" & e
        signe_suiv = MessageBoxTexts(27)
        val_cal_suiv = 0
        masque_suiv_nbr = 2
        val_cal_suiv_nbr = 1
        ' The configuration gets one "Titre" header row plus 8 rows each for "Voltage_Ratio_Input",
        ' "Voltage_Input" and "Digital_Output", 25 rows in all.
        My.Forms.Form1.DS_F1.Config.AddConfigRow(e, appareil_suiv, masque_suiv, reper_suiv, signe_suiv, val_cal_suiv, False, False, masque_suiv_nbr, "NF", val_cal_suiv_nbr, False)
        For indice = 0 To 7
            appareil_suiv = "Voltage_Ratio_Input"
            ' Str gives " 0" to " 7", so channel labels carry a leading space; the first channel's
            ' label is text 28, " 1", text 29 and " 0".
            masque_suiv = Str(indice)
            reper_suiv = MessageBoxTexts(28) & Str(indice + 1) & MessageBoxTexts(29) & Str(indice)
            My.Forms.Form1.DS_F1.Config.AddConfigRow(e, appareil_suiv, masque_suiv, reper_suiv, signe_suiv, val_cal_suiv, False, False, masque_suiv_nbr, "NF", val_cal_suiv_nbr, False)
        Next
        For indice = 0 To 7
            appareil_suiv = "Voltage_Input"
            masque_suiv = Str(indice)
            reper_suiv = MessageBoxTexts(30) & Str(indice + 1) & MessageBoxTexts(29) & Str(indice)
            My.Forms.Form1.DS_F1.Config.AddConfigRow(e, appareil_suiv, masque_suiv, reper_suiv, signe_suiv, val_cal_suiv, False, False, masque_suiv_nbr, "NF", val_cal_suiv_nbr, False)
        Next
        For indice = 0 To 7
            appareil_suiv = "Digital_Output"
            masque_suiv = Str(indice)
            reper_suiv = MessageBoxTexts(31) & Str(indice + 1) & MessageBoxTexts(29) & Str(indice)
            My.Forms.Form1.DS_F1.Config.AddConfigRow(e, appareil_suiv, masque_suiv, reper_suiv, signe_suiv, val_cal_suiv, False, False, masque_suiv_nbr, "NF", val_cal_suiv_nbr, False)
        Next
        ' Accepting before WriteXml stores the rows as unchanged, and the whole DS_F1 dataset is
        ' written to fichier_config.
        My.Forms.Form1.DS_F1.Config.AcceptChanges()
        My.Forms.Form1.DS_F1.WriteXml(fichier_config)
        GetComboBox31().Refresh()
    End Sub
    ''' <summary>
    ''' The list is rebuilt on each opening so it reflects the current Config table; a clicked
    ''' item's text is the title that SelectConfigFromMenu receives as sender.
    ''' </summary>
    Private Sub BuildConfigMenu(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles configMenuItem.DropDownOpening
        GetMenuItemTen().DropDownItems.Clear()
        Dim ligne As DataRow
        Dim CHILD_MENUITEM As ToolStripItem
        For Each ligne In My.Forms.Form1.DS_F1.Config
            ' Only the "Titre" header rows are listed, so each configuration appears once.
            If ligne("Type").ToString = "Titre" Then
                CHILD_MENUITEM = GetMenuItemTen().DropDownItems.Add(ligne("Id_Config").ToString, Nothing, AddressOf SelectConfigFromMenu)
                CHILD_MENUITEM.Name = ligne("Id_Config").ToString
                CHILD_MENUITEM.Text = ligne("Id_Config").ToString
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs on the same menu opening as BuildConfigMenu, filling a second list whose items route to
    ''' DeleteConfig.
    ''' </summary>
    Private Sub BuildLockedConfigMenu(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles configMenuItem.DropDownOpening
        GetMenuItemNine().DropDownItems.Clear()
        Dim ligne As DataRow
        Dim CHILD_MENUITEM As ToolStripItem
        For Each ligne In My.Forms.Form1.DS_F1.Config
            If ligne("Type").ToString = "Titre" Then
                CHILD_MENUITEM = GetMenuItemNine().DropDownItems.Add(ligne("Id_Config").ToString, Nothing, AddressOf DeleteConfig)
                CHILD_MENUITEM.Name = ligne("Id_Config").ToString
                CHILD_MENUITEM.Text = ligne("Id_Config").ToString
                ' Titles whose header row has Masque True appear but cannot be clicked, so they
                ' cannot be deleted from this menu.
                If ligne("Masque") = True Then CHILD_MENUITEM.Enabled = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletion is refused while any open MainForm in LesFenetres, this one included, has the title
    ''' selected, or while any Carte row points to it; the warning names that window or board.
    ''' </summary>
    Private Sub DeleteConfig(ByVal sender As Object, ByVal e As EventArgs)
        Dim titre_config As String
        titre_config = sender.ToString
        Dim Carterow As Dataset1.CarteRow
        Dim msg As String
        For Each f As MainForm In My.Forms.Form1.LesFenetres.Values
            If f.Config_selectionnee = titre_config Then
                msg = MessageBoxTexts(32) & Chr(13) & "'" & titre_config & "'" & MessageBoxTexts(33) & Chr(13) & "'" & f.Text & "'"
                MsgBox(msg, vbExclamation)
                Exit Sub
            End If
        Next
        For Each Carterow In My.Forms.Form1.DS_F1.Carte
            If Carterow.Id_Config = titre_config Then
                msg = MessageBoxTexts(32) & Chr(13) & "'" & titre_config & "'" & MessageBoxTexts(34) & Chr(13) & "'" & Carterow.carte & "'"
                MsgBox(msg, vbExclamation)
                Exit Sub
            End If
        Next
        If MsgBox(MessageBoxTexts(35) & titre_config, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            Dim filtre As String
            Dim Dataview10_row As DataRowView
            ' DataView18 is shared, so its table and filter are reset here and the filter is put
            ' back to the active configuration afterwards for the views that use it.
            GetDataView18().Table = My.Forms.Form1.DS_F1.Config
            ' Doubling single quotes escapes the title inside the filter expression: A'B becomes
            ' 'A''B'. Rows with Masque True are left in place.
            filtre = "id_config = '" & Replace(titre_config, "'", "''") & "'" & " AND NOT Masque"
            GetDataView18().RowFilter = filtre
            For Each Dataview10_row In GetDataView18()
                Dataview10_row.Delete()
            Next
            My.Forms.Form1.DS_F1.Config.AcceptChanges()
            My.Forms.Form1.DS_F1.WriteXml(fichier_config)
            filtre = "id_config = '" & Replace(Config_selectionnee, "'", "''") & "'" & " AND NOT Masque"
            GetDataView18().RowFilter = filtre
        End If

    End Sub
    ''' <summary>
    ''' sender's text is the chosen title. The Carte row whose carte matches Label15, the board
    ''' serial or "SIMULATION", is relinked and saved before the display is reloaded.
    ''' </summary>
    Private Sub SelectConfigFromMenu(ByVal sender As Object, ByVal e As EventArgs)
        Config_selectionnee = sender.ToString
        GetComboBox31().Text = sender.ToString
        Dim Carterow As Dataset1.CarteRow


        For Each Carterow In My.Forms.Form1.DS_F1.Carte
            If Carterow.carte = GetLabel15().Text Then
                Carterow.Id_Config = Config_selectionnee
                My.Forms.Form1.DS_F1.Carte.AcceptChanges()
                My.Forms.Form1.DS_F1.WriteXml(fichier_config)
            End If
        Next
        charge_config_EA()
        charge_config_EL()
        charge_config_SL()
    End Sub

    ''' <summary>
    ''' The input index is read by Val from the fifth character of the button's name; the stored
    ''' "True" or "False" text is compared as a Boolean and the opposite state is applied.
    ''' </summary>
    Private Sub ToggleRelayButton(ByVal sender As Button, ByVal e As EventArgs) Handles testButton2.Click, testButton3.Click, testButton4.Click, testButton5.Click, testButton6.Click, testButton7.Click


        Dim numr As Integer
        numr = Val(sender.Name.Substring(4, 1))
        If T_EL_valeur_B(numr).Text = True Then
            SetRelayState(False, numr)
        Else
            SetRelayState(True, numr)
        End If


    End Sub

    ''' <summary>
    ''' With a board attached, output 0 alternates: it is switched on for 50 ms, then off for a
    ''' random time. In simulation, input 0 alternates on each tick, and every seventh tick also
    ''' sets input 1 and nudges one analog value.
    ''' </summary>
    Private Sub SimulationTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer1.Tick
        If Not simulation Then
            If Not Board.outputs(0) Then
                Board.outputs(0) = True
                GetTimer28().Interval = 50
                GetTimer28().Start()
            Else
                Board.outputs(0) = False
                GetTimer28().Interval = 200
                Dim aleat As Random
                Dim nombre() As Byte
                aleat = New Random()
                ReDim nombre(4)
                aleat.NextBytes(nombre)
                ' Random.Next excludes its upper bound, so the off time is 100 to 4999 ms; the 200
                ' set above is replaced.
                GetTimer28().Interval = aleat.Next(100, 5000)
                GetTimer28().Start()
            End If
        Else
            Static _lastLogNumber As Short = 0
            If _lastLogNumber = 0 Then
                _lastLogNumber = 1
                ' 300 / 3.33 is about 90.09 and is rounded to 90 ms when assigned to the integer
                ' Interval. So input 0 stays off for 90 ms, then on for 410 ms.
                GetTimer28().Interval = 300 / 3.33
                SetRelayState(False, 0)
            Else
                _lastLogNumber = 0
                GetTimer28().Interval = 410
                SetRelayState(True, 0)
            End If

            Static _counterB As Short = 0
            _counterB = _counterB + 1
            ' The count exceeds 6 on the seventh tick. Input 1 is set to the opposite of the state
            ' just given to input 0: after input 0 goes on, _lastLogNumber is 0 and input 1 goes
            ' off.
            If _counterB > 6 Then
                If _lastLogNumber = 0 Then
                    SetRelayState(False, 1)
                Else
                    SetRelayState(True, 1)
                End If

                _counterB = 0
                Randomize()

                ' Half the time analog 0 moves by 1, otherwise analog 2 moves by 2; in each case
                ' the upward step has a 0.49 chance.
                If Rnd() < 0.5 Then
                    If Rnd() < 0.49 Then
                        AdjustAnalogValue(1, 0)
                    Else : AdjustAnalogValue(-1, 0)

                    End If
                Else
                    If Rnd() < 0.49 Then
                        AdjustAnalogValue(2, 2)
                    Else : AdjustAnalogValue(-2, 2)

                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Puts the form into simulation: Label15 becomes "SIMULATION", which also prefixes log names
    ''' and is the Carte key used when a configuration is chosen from the menu. A configuration
    ''' titled "SIMULATION" is loaded only if it exists; the timer starts either way.
    ''' </summary>
    Public Sub Simule_connexion_Click()
        simulation = True
        GetLabelThirteen().Visible = False
        GetSerialNumberBox().Visible = True
        GetTestPanel().Visible = True
        GetButtonEleven().Visible = True
        GetButton14().Visible = True
        GetBoardUpdateButton().Visible = True
        GetButtonTen().Visible = True

        GetLabel5().Text = MessageBoxTexts(2)
        GetLabel5().BackColor = Color.Green
        GetLabel15().Text = "SIMULATION"
        GetLabel4().Text = MessageBoxTexts(45)
        GetVersionLabel().Text = "1.1"
        Config_selectionnee = "SIMULATION"
        GetComboBox31().SelectedIndex = GetComboBox31().FindStringExact(Config_selectionnee)
        If GetComboBox31().SelectedIndex > -1 Then
            charge_config_EA()
            charge_config_EL()
            charge_config_SL()
        End If


        GetTimer28().Start()
        GetComboBox31().Enabled = True
        GetMenuItemTwo().Enabled = True
        GetMenuItemOne().Enabled = True
        GetButton34().Enabled = True
        GetButton44().Enabled = True
    End Sub


    ''' <summary>
    ''' The step is applied only while the current value lies in 0 to 1000, so the value can
    ''' overshoot once and then freeze: 1000 plus 2 gives 1002, after which later steps are ignored.
    ''' The same happens just below 0.
    ''' </summary>
    Private Sub AdjustAnalogValue(ByVal valeur As Integer, ByVal rUng As Integer)
        If Val(T_EA_valeur_B(rUng).Text) >= 0 And Val(T_EA_valeur_B(rUng).Text) <= 1000 Then
            T_EA_valeur_B(rUng).Text = (Val(T_EA_valeur_B(rUng).Text) + valeur).ToString
            conversion(rUng)
            If T_EA_log(rUng) Then
                LogAnalogEntry(rUng)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only active inputs change. The first branch covers "NF" on or "NO" off; it shows text 17 and
    ''' hides the label, otherwise text 18 is shown with the label.
    ''' </summary>
    Private Sub SetRelayState(ByVal valeur As Boolean, ByVal rUng As Short)
        If T_EL_actif(rUng) Then
            T_EL_valeur_B(rUng).Text = valeur
            ' And binds tighter than Or, so this reads (on and "NF") or (off and "NO").
            If valeur And DigitalInputNames(rUng) = "NF" Or Not valeur And DigitalInputNames(rUng) = "NO" Then
                T_EL_valeur_CAL(rUng).Text = MessageBoxTexts(17)
                DigitalInputLabels(rUng).Hide()
                ' A counter input ("COMPTEUR") is logged only when it counts, not in this branch.
                If T_EL_Type_capt(rUng) <> "COMPTEUR" Then
                    If T_EL_log(rUng) Then
                        LogInputEntry(rUng)
                    End If
                End If
            Else
                T_EL_valeur_CAL(rUng).Text = MessageBoxTexts(18)
                DigitalInputLabels(rUng).Show()
                If T_EL_Type_capt(rUng) = "COMPTEUR" Then

                    ' A counter input counts each call into this branch; after T_EL_predivise of
                    ' them the displayed count goes up by 1 and the entry is logged. With a
                    ' divider of 3, every third call adds 1.
                    T_EL_temp_CPT(rUng) = T_EL_temp_CPT(rUng) + 1
                    If T_EL_temp_CPT(rUng) >= T_EL_predivise(rUng) Then
                        T_EL_valeur_CPT(rUng).Text = Str(Val(T_EL_valeur_CPT(rUng).Text) + 1)
                        T_EL_temp_CPT(rUng) = 0
                        If T_EL_log(rUng) Then
                            LogInputEntry(rUng)
                        End If
                    End If

                Else
                    If T_EL_log(rUng) Then
                        LogInputEntry(rUng)
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same state mapping as SetRelayState, applied to active outputs through a check box. Logging,
    ''' when enabled, happens in both branches, and there is no counter handling.
    ''' </summary>
    Private Sub SetSwitchState(ByVal valeur As Boolean, ByVal rUng As Short)
        If T_SL_actif(rUng) Then
            T_SL_valeur_B(rUng).Checked = valeur
            If valeur And RelayOutputNames(rUng) = "NF" Or Not valeur And RelayOutputNames(rUng) = "NO" Then

                T_SL_valeur_CAL(rUng).Text = MessageBoxTexts(17)
                RelayOutputLabels(rUng).Hide()
                If T_SL_log(rUng) Then
                    LogSwitchEntry(rUng)
                End If
            Else
                T_SL_valeur_CAL(rUng).Text = MessageBoxTexts(18)
                RelayOutputLabels(rUng).Show()
                If T_SL_log(rUng) Then
                    LogSwitchEntry(rUng)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds the name from the current minute and the current Num_fichier_log, then raises the
    ''' number until no file of that name exists. File.Exists resolves the relative name against the
    ''' working directory, and the number is not reset here first.
    ''' </summary>
    Private Sub InitLogFileName() Handles startRecordingMenuItem.Click

        Dim Timenow As Date
        Timenow = Date.Now
        Me.fichier_logE_en_cours = GetLabel15().Text & "E_" & Timenow.ToString("yyyyMMdd_HHmm") & "_" & Str(Num_fichier_log) & ".XML"
        If File.Exists(fichier_logE_en_cours) Then


            While File.Exists(fichier_logE_en_cours)
                Num_fichier_log = Num_fichier_log + 1
                Me.fichier_logE_en_cours = GetLabel15().Text & "E_" & Timenow.ToString("yyyyMMdd_HHmm") & "_" & Str(Num_fichier_log) & ".XML"
            End While
        End If

    End Sub
    Private Sub ExitApplication(ByVal sender As Object, ByVal e As System.EventArgs) Handles quitButton.Click
        ' Close raises the form's closing events; the FormClosed handler below does nothing.
        Close()
    End Sub

    Private Sub HandleFormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub
End Class
