' Drives one board window. InitializeControls maps eight analogue inputs, eight digital inputs and
' eight outputs onto arrays of form controls. Handlers for the Phidgets board events (Attach,
' Detach, SensorChange, InputChange, OutputChange, ServerConnect, ServerDisconnect and Error)
' index these arrays by channel number. MainForm_Load must load the message texts and fill the
' arrays before those events arrive. charge_config_SL copies the Digital_Output rows of the
' selected configuration into per-output arrays. Change events then update the display and, for
' channels flagged for logging, add rows to the Log table of Log_Form.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Public Sub charge_config_SL()
        Dim s_f1 As String

        s_f1 = "Type='Digital_Output' AND Id_Config='" & Config_selectionnee & "'"
        ' The filter limits dataView1 to the output rows of the selected configuration. The loop
        ' below reads positions 0 to 7 of this filtered view, so the configuration needs at least
        ' eight such rows or the view indexer throws.
        Me.dataView1.RowFilter = s_f1


        ' Every output label and setpoint label starts hidden. Only active channels show them
        ' again below, depending on the board state and the check box test.
        For i1 As Short = 0 To 7
            Me.RelayOutputLabels(i1).Hide()
            Me.T_SL_cons(i1).Hide()
        Next i1

        Dim index As Short = 0
        Dim j As Short = 0
        For index = 0 To 7
            ' Column 3 holds the number of the text label and button that this row drives, and it
            ' can differ from the row position. For example, a row at position 2 with 5 in column
            ' 3 binds its Libelle to T_SL_txt(5) and enables RelayOutputButtons(5), while its
            ' flags and sensor values stay at index 2.
            j = Me.dataView1(index)(3)
            leslignes_config(index) = Me.dataView1(index).Row
            Me.T_SL_actif(index) = Me.dataView1(index)(4)

            Me.T_SL_log(index) = Me.dataView1(index)(6)
            Me.RelayOutputNames(index) = Me.dataView1(index)(9)

            ' Old bindings are cleared first, because adding a second Text binding to the same
            ' label throws.
            Me.T_SL_txt(Val(j)).DataBindings.Clear()
            Me.T_SL_txt(Val(j)).DataBindings.Add(New Binding("Text", Me.dataView1(index), "Libelle"))

            Dim c As String
            c = Me.dataView1(index)("Capteur")
            ' These defaults stay in place when no sensor row matches Capteur.
            Me.RelayOutputMinValues(index) = 1
            Me.RelayOutputMaxValues(index) = 0
            Me.T_SL_Type_capt(index) = String.Empty

            Dim unCapteurRow As Dataset1.CapteurRow
            ' The first sensor row whose name equals Capteur supplies Coeff_a, Coeff_b and
            ' Type_capteur. Any later rows with the same name are skipped.
            For Each unCapteurRow In My.Forms.Form1.DS_F1.Capteur ' lignes de la table capteur
                If unCapteurRow.Capteur = c Then
                    Me.RelayOutputMinValues(index) = Val(unCapteurRow.Coeff_a)
                    Me.RelayOutputMaxValues(index) = Val(unCapteurRow.Coeff_b)
                    Me.T_SL_Type_capt(index) = unCapteurRow.Type_capteur
                    Exit For
                End If
            Next

            If Me.T_SL_actif(index) = True Then
                Me.T_SL_txt(Val(j)).Show()
                Me.RelayOutputButtons(j).Enabled = True
                ' Reading Board.outputs can throw when no board is open. The empty Catch then
                ' leaves the setpoint label hidden, as set at the top.
                Try
                    If Board.outputs(index) Then
                        Me.T_SL_cons(index).Show()
                    Else
                        Me.T_SL_cons(index).Hide()
                    End If


                Catch ex As Exception
                End Try
                ' And binds tighter than Or, so this is true when the checkbox state is the
                ' opposite of the channel's name ("NO" unchecked or "NF" checked). The
                ' channel is then shown as inactive with text 17; otherwise it is shown as
                ' active with text 18.
                If Me.T_SL_valeur_B(index).Checked = "False" And Me.RelayOutputNames(index) = "NO" Or Me.T_SL_valeur_B(index).Checked = "True" And Me.RelayOutputNames(index) = "NF" Then
                    Me.RelayOutputLabels(index).Hide()
                    Me.T_SL_valeur_CAL(index).Text = MessageBoxTexts(17)
                Else
                    Me.RelayOutputLabels(index).Show()
                    Me.T_SL_valeur_CAL(index).Text = MessageBoxTexts(18)
                End If
            Else
                Me.T_SL_txt(Val(j)).Hide()
                Me.RelayOutputButtons(j).Enabled = False
            End If
        Next index
    End Sub

    ' True when Form1 opens the board over the network, False for a local board.
    Public Com_local As Boolean

    ''' <summary>
    ''' Gives outside code access to this form's windows menu item.
    ''' </summary>
    Public ReadOnly Property Menu_fenetres() As ToolStripMenuItem
        Get
            Return Me.windowsMenuItem
        End Get
    End Property

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills MessageBoxTexts(0) to (50) from the resources MBT0 to MBT50 in _uiCulture. The
        ' handlers below take status texts, warning texts and the log date pattern (index 16) from
        ' this array, so it must be loaded before any board event arrives.
        For i As Short = 0 To 50
            Me.MessageBoxTexts(i) = Me._resourceManager.GetString("MBT" & i, Me._uiCulture)
        Next i
        Me.InitializeControls()
        Me.SaveMailConfig()
    End Sub

    Private Sub InitializeControls()
        Dim j As Short = 0
        Dim i As Short

        ' Stays False until OnServerConnected sets it. A board opened without the network
        ' therefore never clears Form1's network attempt time on attach.
        Me.la1018_reseau = False

        ' Each array slot holds the control for the channel with that number. Every handler below
        ' relies on this mapping when it indexes by e.Index.
        Me.T_EA_txt(0) = Me.analogInput0TextLabel
        Me.T_EA_txt(1) = Me.analogInput1TextLabel
        Me.T_EA_txt(2) = Me.analogInput2TextLabel
        Me.T_EA_txt(3) = Me.analogInput3TextLabel
        Me.T_EA_txt(4) = Me.analogInput4TextLabel
        Me.T_EA_txt(5) = Me.analogInput5TextLabel
        Me.T_EA_txt(6) = Me.analogInput6TextLabel
        Me.T_EA_txt(7) = Me.analogInput7TextLabel


        Me.AnalogInputLabels(0) = Me.analogInput0Label
        Me.AnalogInputLabels(1) = Me.analogInput1Label
        Me.AnalogInputLabels(2) = Me.analogInput2Label
        Me.AnalogInputLabels(3) = Me.analogInput3Label
        Me.AnalogInputLabels(4) = Me.analogInput4Label
        Me.AnalogInputLabels(5) = Me.analogInput5Label
        Me.AnalogInputLabels(6) = Me.analogInput6Label
        Me.AnalogInputLabels(7) = Me.analogInput7Label

        Me.T_EA_valeur_B(0) = Me.label15
        Me.T_EA_valeur_B(1) = Me.label16
        Me.T_EA_valeur_B(2) = Me.label17
        Me.T_EA_valeur_B(3) = Me.label18
        Me.T_EA_valeur_B(4) = Me.label19
        Me.T_EA_valeur_B(5) = Me.label20
        Me.T_EA_valeur_B(6) = Me.label21
        Me.T_EA_valeur_B(7) = Me.label22

        Me.AnalogInputUnitLabels(0) = Me.analogUnit0Label
        Me.AnalogInputUnitLabels(1) = Me.analogUnit1Label
        Me.AnalogInputUnitLabels(2) = Me.analogUnit2Label
        Me.AnalogInputUnitLabels(3) = Me.analogUnit3Label
        Me.AnalogInputUnitLabels(4) = Me.analogUnit4Label
        Me.AnalogInputUnitLabels(5) = Me.analogUnit5Label
        Me.AnalogInputUnitLabels(6) = Me.analogUnit6Label
        Me.AnalogInputUnitLabels(7) = Me.analogUnit7Label

        '------EL
        Me.T_EL_txt(0) = Me.digitalInput0TextLabel
        Me.T_EL_txt(1) = Me.digitalInput1TextLabel
        Me.T_EL_txt(2) = Me.digitalInput2TextLabel
        Me.T_EL_txt(3) = Me.digitalInput3TextLabel
        Me.T_EL_txt(4) = Me.digitalInput4TextLabel
        Me.T_EL_txt(5) = Me.digitalInput5TextLabel
        Me.T_EL_txt(6) = Me.digitalInput6TextLabel
        Me.T_EL_txt(7) = Me.digitalInput7TextLabel

        Me.DigitalInputLabels(0) = Me.digitalInput0Label
        Me.DigitalInputLabels(1) = Me.digitalInput1Label
        Me.DigitalInputLabels(2) = Me.digitalInput2Label
        Me.DigitalInputLabels(3) = Me.digitalInput3Label
        Me.DigitalInputLabels(4) = Me.digitalInput4Label
        Me.DigitalInputLabels(5) = Me.digitalInput5Label
        Me.DigitalInputLabels(6) = Me.digitalInput6Label
        Me.DigitalInputLabels(7) = Me.digitalInput7Label

        ' Designer label numbers do not follow channel order here. T_EL_valeur_B(0) is label39 and
        ' T_EL_valeur_B(7) is label32, and the counter and output label arrays below are mixed the
        ' same way.
        Me.T_EL_valeur_B(0) = Me.label39
        Me.T_EL_valeur_B(1) = Me.label38
        Me.T_EL_valeur_B(2) = Me.label37
        Me.T_EL_valeur_B(3) = Me.label36
        Me.T_EL_valeur_B(4) = Me.label35
        Me.T_EL_valeur_B(5) = Me.label34
        Me.T_EL_valeur_B(6) = Me.label33
        Me.T_EL_valeur_B(7) = Me.label32

        Me.T_EL_valeur_CPT(0) = Me.digitalInput0CounterLabel
        Me.T_EL_valeur_CPT(1) = Me.label46
        Me.T_EL_valeur_CPT(2) = Me.label45
        Me.T_EL_valeur_CPT(3) = Me.label44
        Me.T_EL_valeur_CPT(4) = Me.label43
        Me.T_EL_valeur_CPT(5) = Me.label42
        Me.T_EL_valeur_CPT(6) = Me.label41
        Me.T_EL_valeur_CPT(7) = Me.label40

        Me.T_EL_valeur_CAL(0) = Me.label51
        Me.T_EL_valeur_CAL(1) = Me.label52
        Me.T_EL_valeur_CAL(2) = Me.label53
        Me.T_EL_valeur_CAL(3) = Me.label54
        Me.T_EL_valeur_CAL(4) = Me.label55
        Me.T_EL_valeur_CAL(5) = Me.label56
        Me.T_EL_valeur_CAL(6) = Me.label57
        Me.T_EL_valeur_CAL(7) = Me.label58

        '------SL

        Me.RelayOutputButtons(0) = Me.relayOutput0Button
        Me.RelayOutputButtons(1) = Me.relayOutput1Button
        Me.RelayOutputButtons(2) = Me.relayOutput2Button
        Me.RelayOutputButtons(3) = Me.relayOutput3Button
        Me.RelayOutputButtons(4) = Me.relayOutput4Button
        Me.RelayOutputButtons(5) = Me.relayOutput5Button
        Me.RelayOutputButtons(6) = Me.relayOutput6Button
        Me.RelayOutputButtons(7) = Me.relayOutput7Button

        Me.T_SL_cons(0) = Me.relayOutput0SetpointLabel
        Me.T_SL_cons(1) = Me.relayOutput1SetpointLabel
        Me.T_SL_cons(2) = Me.relayOutput2SetpointLabel
        Me.T_SL_cons(3) = Me.relayOutput3SetpointLabel
        Me.T_SL_cons(4) = Me.relayOutput4SetpointLabel
        Me.T_SL_cons(5) = Me.relayOutput5SetpointLabel
        Me.T_SL_cons(6) = Me.relayOutput6SetpointLabel
        Me.T_SL_cons(7) = Me.relayOutput7SetpointLabel

        Me.T_SL_txt(0) = Me.relayOutput0TextLabel
        Me.T_SL_txt(1) = Me.relayOutput1TextLabel
        Me.T_SL_txt(2) = Me.relayOutput2TextLabel
        Me.T_SL_txt(3) = Me.relayOutput3TextLabel
        Me.T_SL_txt(4) = Me.relayOutput4TextLabel
        Me.T_SL_txt(5) = Me.relayOutput5TextLabel
        Me.T_SL_txt(6) = Me.relayOutput6TextLabel
        Me.T_SL_txt(7) = Me.relayOutput7TextLabel

        Me.RelayOutputLabels(0) = Me.label82
        Me.RelayOutputLabels(1) = Me.label81
        Me.RelayOutputLabels(2) = Me.label80
        Me.RelayOutputLabels(3) = Me.label79
        Me.RelayOutputLabels(4) = Me.label78
        Me.RelayOutputLabels(5) = Me.label77
        Me.RelayOutputLabels(6) = Me.label59
        Me.RelayOutputLabels(7) = Me.label76


        '------SL_B_CheckBox
        j = 0
        ' These eight check boxes and labels are created in code and not placed in any container
        ' here. They only hold each output's state (Checked) and its state text, which
        ' charge_config_SL tests and LogSwitchEntry writes to the log.
        Do
            Me.T_SL_valeur_B(j) = New CheckBox
            Me.T_SL_valeur_CAL(j) = New Label
            Me.T_SL_valeur_CAL(j).Text = ""
            j = j + 1
        Loop Until j = 8
        ' Must come after every array is filled, because it touches the controls of all eight
        ' channels.
        Me.ResetChannelView()
        'lecture des titres des configs
        Me.cardConfigComboBox.DataSource = My.Forms.Form1.DV_Config_Titre
        Me.cardConfigComboBox.DisplayMember = "Id_Config"
    End Sub

    Private Sub ResetChannelView()
        Dim i As Integer
        i = 0
        Do
            Me.T_EA_txt(i).Hide()
            Me.AnalogInputLabels(i).Hide()
            Me.AnalogInputUnitLabels(i).Hide()

            Me.T_EL_txt(i).Hide()
            ' Assigning the Boolean False stores the text "False" in the label.
            Me.T_EL_txt(i).Text = False
            Me.DigitalInputLabels(i).Hide()

            ' Each digital input value label goes back to a light green background with text
            ' "False", its look while no board is attached.
            Me.T_EL_valeur_B(i).BackColor = Color.FromArgb(240, 255, 230)
            Me.T_EL_valeur_B(i).Text = "False"


            Me.T_SL_txt(i).Hide()
            Me.T_SL_txt(i).Text = False
            Me.RelayOutputLabels(i).Hide()

            i = i + 1
        Loop Until i = 8

    End Sub

    ''' <summary>
    ''' Records the network link in la1018_reseau, which OnDeviceAttached checks, and in serveur. It
    ''' also turns the server status label green.
    ''' </summary>
    Private Sub OnServerConnected(ByVal sender As System.Object, ByVal e As Phidgets.Events.ServerConnectEventArgs) Handles Board.ServerConnect
        'affectation des objets via connexions RESEAU
        Me.la1018_reseau = True

        Me.serverStatusLabel.BackColor = Color.Green

        serveur = True

    End Sub

    Private Sub OnServerDisconnected(ByVal sender As System.Object, ByVal e As Phidgets.Events.ServerDisconnectEventArgs) Handles Board.ServerDisconnect
        ' Losing the server ends this window: it is closed and disposed, not just reset as on a
        ' detach.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub OnDeviceAttached(ByVal sender As System.Object, ByVal e As Phidgets.Events.AttachEventArgs) Handles Board.Attach
        Me.statusTextLabel.Text = MessageBoxTexts(2)
        Me.statusTextLabel.BackColor = Color.Green
        Me.serialNumberLabel.Text = Trim(Board.SerialNumber)
        Me.nameLabel.Text = Board.Name

        Me.connectionLabel.Visible = False

        ' New Date is the default Date value, so a board reached over the network clears Form1's
        ' last network attempt time once it attaches.
        If Me.la1018_reseau Then My.Forms.Form1.Tentative_cnx_reseau = New Date
        ' Runs last because the configuration lookup needs the serial number of the attached
        ' board.
        Me.LoadBoardConfiguration()
    End Sub

    Private Sub OnDeviceDetached(ByVal sender As System.Object, ByVal e As Phidgets.Events.DetachEventArgs) Handles Board.Detach
        Me.ResetChannelView()
        Me.nameLabel.Text = MessageBoxTexts(3)
        Me.statusTextLabel.Text = MessageBoxTexts(1)
        Me.statusTextLabel.BackColor = Color.Red
        Me.serialNumberLabel.Text = ""
        Me.connectionLabel.Visible = True

        ' timer1 is stopped on every detach, including the one run by cartedemonnage.
        Me.timer1.Stop()
    End Sub

    Private Sub LoadBoardConfiguration()
        ' The Carte table is looked up by the serial number as text. When no row matches,
        ' Config_selectionnee keeps the value it already had, and SelectConfig still runs with it.
        Dim Carterow As Dataset1.CarteRow = My.Forms.Form1.DS_F1.Carte.FindBycarte(CStr(Board.SerialNumber))
        If Carterow IsNot Nothing Then Me.Config_selectionnee = Carterow.Id_Config
        Me.SelectConfig(Me, EventArgs.Empty)
        ' The configuration and log controls become usable only after a board has attached and a
        ' configuration has been selected.
        Me.cardConfigComboBox.Enabled = True
        Me.configMenuItem.Enabled = True
        Me.logMenuItem.Enabled = True
        Me.configButton.Enabled = True
        Me.newConfigurationButton.Enabled = True
    End Sub

    ' Form1 calls this when opening the board failed: the window stays open, showing no board.
    Public Sub cartedemonnage()
        ' The handler does not read its event data, so Nothing is enough to run the full detached
        ' reset.
        Me.OnDeviceDetached(Me, Nothing)
    End Sub

    Public Sub la1108_Error(ByVal sender As System.Object, ByVal e As Phidgets.Events.ErrorEventArgs) Handles Board.Error
        Me.connectionLabel.Visible = False
        Dim message As String = String.Empty
        Try
            ' The message box title is this window's entry text in Form1's LesFenetres, followed
            ' by a new line. If that lookup throws, the title stays empty.
            message = My.Forms.Form1.LesFenetres.Item(Me.Name).Text + (vbNewLine + "  ")
        Catch ex As Exception
        End Try

        ' Known codes show a translated warning and close the board. Any other code shows the raw
        ' error details without closing the board. In every case the form itself closes at the
        ' end.
        Select Case e.Code
            Case 8 'Connection déjà ouverte
                ' With an empty title, code 8 closes the board without showing a message.
                If (message <> "") Then
                    MessageBox.Show(MessageBoxTexts(11) & vbNewLine & MessageBoxTexts(12), message, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Me.Board.close()
            Case 12 'Valeur hors range
                MessageBox.Show(MessageBoxTexts(13), message, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Board.close()
            Case 32769 'Interface en cour d'utilisation
                ' Code 32769 warns only while the window is visible. It also clears Form1's
                ' network attempt time, as OnDeviceAttached does.
                If Me.Visible Then MessageBox.Show(MessageBoxTexts(14), message, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                My.Forms.Form1.Tentative_cnx_reseau = New Date
                Me.Board.close()
            Case 32770 'autre logiciel
                MessageBox.Show(MessageBoxTexts(15), message, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Board.close()
            Case Else
                MessageBox.Show("ERROR" & vbNewLine & _
                "  Sender :" & sender.ToString & vbNewLine & _
                "  Description: " & e.Description & vbNewLine & _
                "  Code: " & e.Code.ToString & vbNewLine & _
                "  Type : " & e.Type.ToString & vbNewLine & _
                "  Exception: " & e.exception.Message.ToString, message, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Select
        Me.Close()
    End Sub

    Private Sub OnSensorChanged(ByVal sender As System.Object, ByVal e As Phidgets.Events.SensorChangeEventArgs) Handles Board.SensorChange
        ' The raw value is stored as label text first, because conversion reads it back from that
        ' text.
        Me.T_EA_valeur_B(e.Index).Text = e.Value

        'valeur courant
        Me.conversion(e.Index)

        If Me.T_EA_log(e.Index) Then
            'ecriture log
            LogAnalogEntry(e.Index)
        End If
    End Sub

    Public Sub conversion(ByVal index As Short)
        ' Linear scaling: the raw text is turned into a number, T_EA_décalage is added, the sum is
        ' multiplied by AnalogInputMinValues, and AnalogInputBiases is added. For example, raw 300
        ' with offset 4, factor 0.5 and bias 0 gives 0.5 * 304 + 0 = 152.
        Dim y As Single = Me.AnalogInputMinValues(index) * (Me.T_EA_valeur_B(index).Text + Me.T_EA_décalage(index)) + Me.AnalogInputBiases(index)
        ' The value is rounded to a whole number, so 152.4 shows as "152", -12.6 as "-13", and 0
        ' as "0".
        Me.AnalogInputLabels(index).Text = y.ToString("0")
    End Sub

    ''' <summary>
    ''' e is the channel index as text. It is appended to the channel name and converted back to a
    ''' number to index the control arrays, so channel 3 is logged with Voie "Voltage_Ratio_Input3".
    ''' </summary>
    Private Sub LogAnalogEntry(ByVal e As String)
        'ecritue
        Dim ligne As DataRow = Log_Form.Dataset3.Log.NewRow
        ligne("Voie") = "Voltage_Ratio_Input" + e
        ligne("Libelle") = Me.T_EA_txt(e).Text
        Dim date_maintenant As DateTime = DateTime.Now
        ' The timestamp uses the pattern stored in MessageBoxTexts(16), so the log date format
        ' comes from the UI resources.
        ligne("Ladate") = date_maintenant.ToString(MessageBoxTexts(16))
        Dim s As String = Me.AnalogInputLabels(e).Text
        ' Any comma used as a decimal separator is stored as a dot, so Valeur does not depend on
        ' the culture.
        s = Replace(s, ",", ".")
        ligne("Valeur") = s
        Log_Form.Dataset3.Log.Rows.Add(ligne)

        ' Only when the log grid exists, the current cell moves to the first cell and is then
        ' cleared, which leaves nothing selected after the new row.
        If Log_Form.DataGridView2.Created Then
            Log_Form.DataGridView2.CurrentCell = Log_Form.DataGridView2(0, 0)
            Log_Form.DataGridView2.CurrentCell = Nothing
        End If

        ' When file logging is on, the row's own timestamp is passed to UpdateLogFileName.
        If Me.fichier_LogE_actif Then UpdateLogFileName(date_maintenant)
    End Sub

    Private Sub OnInputChanged(ByVal sender As System.Object, ByVal e As Phidgets.Events.InputChangeEventArgs) Handles Board.InputChange
        ' Events on channels not marked active in T_EL_actif are ignored, so their labels and
        ' counters stay unchanged.
        If Me.T_EL_actif(e.Index) Then
            Me.T_EL_valeur_B(e.Index).Text = e.Value

            ' Same inverted test as for outputs: a true input on a channel named "NF" counts
            ' as the inactive state.
            If e.Value = True And Me.DigitalInputNames(e.Index) = "NF" Or e.Value = False And Me.DigitalInputNames(e.Index) = "NO" Then
                'transparent
                Me.T_EL_valeur_CAL(e.Index).Text = MessageBoxTexts(17)

                'masque image A
                Me.DigitalInputLabels(e.Index).Hide()

                'si compteur
                If Me.T_EL_Type_capt(e.Index) <> "COMPTEUR" Then
                    ' In the inactive state only non-counter channels are logged. Counter channels
                    ' count and log only on the active state.
                    If T_EL_log(e.Index) = True Then

                        LogInputEntry(e.Index)
                    End If
                End If

            Else
                Me.T_EL_valeur_CAL(e.Index).Text = MessageBoxTexts(18)

                'affiche image A
                Me.DigitalInputLabels(e.Index).Show()
                If Me.T_EL_Type_capt(e.Index) = "COMPTEUR" Then
                    'comptage
                    Me.T_EL_temp_CPT(e.Index) += 1
                    If Me.T_EL_temp_CPT(e.Index) >= Me.T_EL_predivise(e.Index) Then
                        Me.T_EL_valeur_CPT(e.Index).Text = Str(Val(Me.T_EL_valeur_CPT(e.Index).Text) + 1)
                        Me.T_EL_temp_CPT(e.Index) = 0

                        ' A counter is logged only when its shown count steps, not on every edge.
                        If T_EL_log(e.Index) = True Then
                            LogInputEntry(e.Index)
                        End If
                    End If
                Else
                    If Me.T_EL_log(e.Index) = True Then
                        LogInputEntry(e.Index)
                    End If
                End If

            End If

        End If

    End Sub

    Private Sub UpdateRate(ByVal e As Short)
        ' The Static start value is taken on the first call, so elapsed is the gap since the
        ' previous call, and close to zero on the first one.
        Static _lastTick As Date = Now
        Dim elapsed As TimeSpan = Now - _lastTick
        _lastTick = Now
        ' Dividing 3,600,000 ms per hour by the gap gives events per hour, so calls 2000 ms apart
        ' give 1800.
        Dim f_f1100ms As Double = 3600000.0 / elapsed.TotalMilliseconds

        Me.powerCalcLabel.Text = f_f1100ms.ToString("@###")

    End Sub


    Private Sub OnOutputChanged(ByVal sender As System.Object, ByVal e As Phidgets.Events.OutputChangeEventArgs) Handles Board.OutputChange

        If Me.T_SL_actif(e.Index) Then

            ' The check box mirrors the board's output state, and charge_config_SL reads it back
            ' when the configuration is reloaded.
            Me.T_SL_valeur_B(e.Index).Checked = e.Value

            ' Same inverted test as for inputs. Unlike inputs, both branches log, so every change
            ' on a logged, active output adds a row.
            If e.Value = True And Me.RelayOutputNames(e.Index) = "NF" Or e.Value = False And Me.RelayOutputNames(e.Index) = "NO" Then
                'transparent
                Me.T_SL_valeur_CAL(e.Index).Text = MessageBoxTexts(17)
                'masque image A
                Me.RelayOutputLabels(e.Index).Hide()

                If T_SL_log(e.Index) = True Then
                    'sortie
                    LogSwitchEntry(e.Index)
                End If
            Else
                Me.T_SL_valeur_CAL(e.Index).Text = MessageBoxTexts(18)
                'affiche image A
                Me.RelayOutputLabels(e.Index).Show()

                If T_SL_log(e.Index) = True Then
                    'sortie
                    LogSwitchEntry(e.Index)
                End If
            End If
        End If
    End Sub

    Private Sub LogInputEntry(ByVal e As String)
        'ecritue
        Dim ligne As DataRow = Log_Form.Dataset3.Log.NewRow
        ' The channel kind before the number tells analogue, digital input and output rows apart in
        ' the shared log table.
        ligne("Voie") = "Voltage_Input" + e
        ligne("Libelle") = Me.T_EL_txt(e).Text
        Dim date_maintenant As DateTime = DateTime.Now
        ligne("Ladate") = date_maintenant.ToString(MessageBoxTexts(16))
        'test si compteur ou entree noteur
        If Me.T_EL_Type_capt(e) = "COMPTEUR" Then
            ' Only the COMPTEUR and DETECTEUR types fill Valeur. For any other type the row is
            ' added with Valeur left unset.
            ligne("Valeur") = Me.T_EL_valeur_CPT(e).Text
        End If
        If Me.T_EL_Type_capt(e) = "DETECTEUR" Then
            ligne("Valeur") = Me.T_EL_valeur_CAL(e).Text
        End If

        Log_Form.Dataset3.Log.Rows.Add(ligne)

        If Log_Form.DataGridView2.Created Then
            Log_Form.DataGridView2.CurrentCell = Log_Form.DataGridView2(0, 0)
            Log_Form.DataGridView2.CurrentCell = Nothing
        End If

        If Me.fichier_LogE_actif Then UpdateLogFileName(date_maintenant)
    End Sub

    Private Sub LogSwitchEntry(ByVal e As String)
        'ecriture
        Dim ligne As DataRow = Log_Form.Dataset3.Log.NewRow
        ligne("Voie") = "Digital_Output" + e
        ligne("Libelle") = Me.T_SL_txt(e).Text
        Dim date_maintenant As DateTime = DateTime.Now
        ligne("Ladate") = date_maintenant.ToString(MessageBoxTexts(16))
        ' Valeur is the state text 17 or 18 that OnOutputChanged set just before calling this
        ' method.
        ligne("Valeur") = Me.T_SL_valeur_CAL(e).Text
        Log_Form.Dataset3.Log.Rows.Add(ligne)

        If Log_Form.DataGridView2.Created Then
            Log_Form.DataGridView2.CurrentCell = Log_Form.DataGridView2(0, 0)
            Log_Form.DataGridView2.CurrentCell = Nothing
        End If

        If Me.fichier_LogE_actif Then UpdateLogFileName(date_maintenant)
    End Sub
End Class
