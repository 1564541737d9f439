Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Public Sub charge_config_SL()
        Dim s_f1 As String

        ' Config_selectionnee is placed inside a quoted filter literal, so it must not contain
        ' a single quote.
        s_f1 = "Id_EquipementSortie='" & Config_selectionnee & "'"
        Me.DataView18.RowFilter = s_f1


        For i1 As Short = 0 To 7
            Me.RelayOutputLabels(i1).Hide()
            Me.T_SL_cons(i1).Hide()
        Next i1

        ' The loop reads rows 0 to 7 of the filtered view, so the selected setup must have at
        ' least 8 output rows.
        Dim index As Short = 0
        Dim j As Short = 0
        For index = 0 To 7
            ' Column 3 gives the screen slot for this output, so the title label and button
            ' are indexed by j while every other array uses the row position index.
            j = Me.DataView18(index)(3)
            leslignes_config(index) = Me.DataView18(index).Row
            Me.T_SL_actif(index) = Me.DataView18(index)(4)

            Me.T_SL_log(index) = Me.DataView18(index)(6)
            Me.RelayOutputNames(index) = Me.DataView18(index)(9)

            Me.T_SL_txt(Val(j)).DataBindings.Clear()
            Me.T_SL_txt(Val(j)).DataBindings.Add(New Binding("Text", Me.DataView18(index), "REV_TitreSortie"))

            Dim c As String
            c = Me.DataView18(index)("Id_Capteur")
            ' These defaults stay in place when no sensor row matches Id_Capteur.
            Me.RelayOutputMinValues(index) = 1
            Me.RelayOutputMaxValues(index) = 0
            Me.T_SL_Type_capt(index) = String.Empty

            Dim unCapteurRow As Dataset1.CapteurRow
            ' The first matching sensor row wins.
            For Each unCapteurRow In MyInstanceProvider.Forms.Donnees.DS_F1.Capteur ' lignes de la table capteur
                If unCapteurRow.Id_Capteur = c Then
                    Me.RelayOutputMinValues(index) = Val(unCapteurRow.d1)
                    Me.RelayOutputMaxValues(index) = Val(unCapteurRow.d2)
                    Me.T_SL_Type_capt(index) = unCapteurRow.Type_capteur
                    Exit For
                End If
            Next

            If Me.T_SL_actif(index) = True Then
                Me.T_SL_txt(Val(j)).Show()
                Me.RelayOutputButtons(j).Enabled = True
                ' Reading the board state is wrapped so that a board that cannot be read still
                ' lets the rest of the setup load. The setpoint label then keeps its current
                ' visibility.
                Try
                    If Board.outputs(index) Then
                        Me.T_SL_cons(index).Show()
                    Else
                        Me.T_SL_cons(index).Hide()
                    End If


                Catch ex As Exception
                End Try
                ' And binds tighter than Or, so this is true when the checkbox state is the
                ' opposite of the channel's name ("ON" unchecked or "OFF" checked). The
                ' channel is then shown as inactive with text 17; otherwise it is shown as
                ' active with text 18.
                If Me.T_SL_valeur_B(index).Checked = "False" And Me.RelayOutputNames(index) = "ON" Or Me.T_SL_valeur_B(index).Checked = "True" And Me.RelayOutputNames(index) = "OFF" Then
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

    Private Sub InitializeControls()
        Dim j As Short = 0
        Dim i As Short

        Me.la1018_reseau = False

        Me.T_EA_txt(0) = Me.EA0
        Me.T_EA_txt(1) = Me.Label25
        Me.T_EA_txt(2) = Me.EA4
        Me.T_EA_txt(3) = Me.Label21
        Me.T_EA_txt(4) = Me.Label22
        Me.T_EA_txt(5) = Me.Label23
        Me.T_EA_txt(6) = Me.Label24
        Me.T_EA_txt(7) = Me.Label272


        Me.AnalogInputLabels(0) = Me.EA0_valeur_C
        Me.AnalogInputLabels(1) = Me.Label7
        Me.AnalogInputLabels(2) = Me.Label8
        Me.AnalogInputLabels(3) = Me.Label9
        Me.AnalogInputLabels(4) = Me.Label10
        Me.AnalogInputLabels(5) = Me.Label112
        Me.AnalogInputLabels(6) = Me.Label122
        Me.AnalogInputLabels(7) = Me.Label13

        Me.T_EA_valeur_B(0) = Me.Label53
        Me.T_EA_valeur_B(1) = Me.EA1_valeur_B
        Me.T_EA_valeur_B(2) = Me.EA4_valeur_B
        Me.T_EA_valeur_B(3) = Me.Label56
        Me.T_EA_valeur_B(4) = Me.Label572
        Me.T_EA_valeur_B(5) = Me.Label582
        Me.T_EA_valeur_B(6) = Me.EA2_valeur_B
        Me.T_EA_valeur_B(7) = Me.Label602

        Me.AnalogInputUnitLabels(0) = Me.LabelTwentyTwo
        Me.AnalogInputUnitLabels(1) = Me.LabelTwentyOne
        Me.AnalogInputUnitLabels(2) = Me.LabelTwenty
        Me.AnalogInputUnitLabels(3) = Me.EA5_UA
        Me.AnalogInputUnitLabels(4) = Me.LabelEighteen
        Me.AnalogInputUnitLabels(5) = Me.LabelSeventeen
        Me.AnalogInputUnitLabels(6) = Me.EA2_UA
        Me.AnalogInputUnitLabels(7) = Me.LabelFifteen

        '------EL
        Me.T_EL_txt(0) = Me.Label07
        Me.T_EL_txt(1) = Me.Label08
        Me.T_EL_txt(2) = Me.E4_txt
        Me.T_EL_txt(3) = Me.Label12
        Me.T_EL_txt(4) = Me.Label11
        Me.T_EL_txt(5) = Me.E7_txt
        Me.T_EL_txt(6) = Me.Label09
        Me.T_EL_txt(7) = Me.Label06

        Me.DigitalInputLabels(0) = Me.Label212
        Me.DigitalInputLabels(1) = Me.E1_Valeur_C
        Me.DigitalInputLabels(2) = Me.Label19
        Me.DigitalInputLabels(3) = Me.Label18
        Me.DigitalInputLabels(4) = Me.Label17
        Me.DigitalInputLabels(5) = Me.Label16
        Me.DigitalInputLabels(6) = Me.Label222
        Me.DigitalInputLabels(7) = Me.Label152

        Me.T_EL_valeur_B(0) = Me.Label31
        Me.T_EL_valeur_B(1) = Me.Label302
        Me.T_EL_valeur_B(2) = Me.Label29
        Me.T_EL_valeur_B(3) = Me.Label28
        Me.T_EL_valeur_B(4) = Me.Label27
        Me.T_EL_valeur_B(5) = Me.Label26
        Me.T_EL_valeur_B(6) = Me.Label252
        Me.T_EL_valeur_B(7) = Me.E3_valeur_B

        Me.T_EL_valeur_CPT(0) = Me.Label472
        Me.T_EL_valeur_CPT(1) = Me.Label382
        Me.T_EL_valeur_CPT(2) = Me.Label37
        Me.T_EL_valeur_CPT(3) = Me.E5_valeur_CPT
        Me.T_EL_valeur_CPT(4) = Me.E6_valeur_CPT
        Me.T_EL_valeur_CPT(5) = Me.Label34
        Me.T_EL_valeur_CPT(6) = Me.Label33
        Me.T_EL_valeur_CPT(7) = Me.Label32

        Me.T_EL_valeur_CAL(0) = Me.Label43
        Me.T_EL_valeur_CAL(1) = Me.Label44
        Me.T_EL_valeur_CAL(2) = Me.Label45
        Me.T_EL_valeur_CAL(3) = Me.Label46
        Me.T_EL_valeur_CAL(4) = Me.Label47
        Me.T_EL_valeur_CAL(5) = Me.Label48
        Me.T_EL_valeur_CAL(6) = Me.Label49
        Me.T_EL_valeur_CAL(7) = Me.Label50

        '------SL

        Me.RelayOutputButtons(0) = Me.ButtonOne
        Me.RelayOutputButtons(1) = Me.ButtonTwo
        Me.RelayOutputButtons(2) = Me.ButtonThree
        Me.RelayOutputButtons(3) = Me.ButtonFour
        Me.RelayOutputButtons(4) = Me.ButtonFive
        Me.RelayOutputButtons(5) = Me.ButtonSeven
        Me.RelayOutputButtons(6) = Me.ButtonEight
        Me.RelayOutputButtons(7) = Me.ButtonSix

        Me.T_SL_cons(0) = Me.LabelTen
        Me.T_SL_cons(1) = Me.LabelNine
        Me.T_SL_cons(2) = Me.LabelEight
        Me.T_SL_cons(3) = Me.LabelSeven
        Me.T_SL_cons(4) = Me.LabelSix
        Me.T_SL_cons(5) = Me.LabelFive
        Me.T_SL_cons(6) = Me.LabelThree
        Me.T_SL_cons(7) = Me.LabelFour

        Me.T_SL_txt(0) = Me.Label54
        Me.T_SL_txt(1) = Me.Label55
        Me.T_SL_txt(2) = Me.Label60
        Me.T_SL_txt(3) = Me.Label59
        Me.T_SL_txt(4) = Me.Label58
        Me.T_SL_txt(5) = Me.Label57
        Me.T_SL_txt(6) = Me.Label562
        Me.T_SL_txt(7) = Me.Label532

        Me.RelayOutputLabels(0) = Me.LabelTwo
        Me.RelayOutputLabels(1) = Me.LabelOne
        Me.RelayOutputLabels(2) = Me.Label65
        Me.RelayOutputLabels(3) = Me.Label64
        Me.RelayOutputLabels(4) = Me.Label632
        Me.RelayOutputLabels(5) = Me.Label62
        Me.RelayOutputLabels(6) = Me.S2_valeur_C
        Me.RelayOutputLabels(7) = Me.Label612


        '------SL_B_CheckBox
        j = 0
        Do
            ' These checkboxes and labels are created here and not placed on the form. They
            ' hold output state and text for the event handlers and the log.
            Me.T_SL_valeur_B(j) = New CheckBox
            Me.T_SL_valeur_CAL(j) = New Label
            Me.T_SL_valeur_CAL(j).Text = ""
            j = j + 1
        Loop Until j = 8
        ' This must run after all the label arrays are filled, since it walks all eight
        ' entries of each.
        Me.ResetChannelView()
        'lecture des titres des configs
        Me.ComboBox31.DataSource = MyInstanceProvider.Forms.Donnees.DV_Config_Titre
        Me.ComboBox31.DisplayMember = "Config_selection"
    End Sub

    Private Sub ResetChannelView()
        Dim i As Integer
        i = 0
        Do
            Me.T_EA_txt(i).Hide()
            Me.AnalogInputLabels(i).Hide()
            Me.AnalogInputUnitLabels(i).Hide()

            Me.T_EL_txt(i).Hide()
            ' Assigning False gives the text "False".
            Me.T_EL_txt(i).Text = False
            Me.DigitalInputLabels(i).Hide()

            Me.T_EL_valeur_B(i).BackColor = Color.FromArgb(240, 255, 230)
            Me.T_EL_valeur_B(i).Text = "False"


            Me.T_SL_txt(i).Hide()
            Me.T_SL_txt(i).Text = False
            Me.RelayOutputLabels(i).Hide()

            i = i + 1
        Loop Until i = 8

    End Sub

    ''' <summary>
    ''' Network mode is recorded here so that the attach handler can reset the network attempt
    ''' time.
    ''' </summary>
    Private Sub OnServerConnected(ByVal sender As System.Object, ByVal e As Phidgets.Events.ServerConnectEventArgs) Handles Board.ServerConnect
        'affectation des objets via connexions RESEAU
        Me.la1018_reseau = True

        Me.LabelEleven.BackColor = Color.Green

        serveur = True

    End Sub

    ''' <summary>
    ''' Losing the server closes and disposes this form.
    ''' </summary>
    Private Sub OnServerDisconnected(ByVal sender As System.Object, ByVal e As Phidgets.Events.ServerDisconnectEventArgs) Handles Board.ServerDisconnect
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub OnDeviceAttached(ByVal sender As System.Object, ByVal e As Phidgets.Events.AttachEventArgs) Handles Board.Attach
        Me.Label5.Text = MessageBoxTexts(2)
        Me.Label5.BackColor = Color.Green
        Me.Label15.Text = Trim(Board.SerialNumber)
        Me.Label4.Text = Board.Name

        Me.LabelThirteen.Visible = False

        ' Only a network attach resets the network attempt time.
        If Me.la1018_reseau Then MyInstanceProvider.Forms.Donnees.Tentative_cnx_reseau = New Date
        Me.LoadBoardConfiguration()
    End Sub

    Private Sub OnDeviceDetached(ByVal sender As System.Object, ByVal e As Phidgets.Events.DetachEventArgs) Handles Board.Detach
        Me.ResetChannelView()
        Me.Label4.Text = MessageBoxTexts(3)
        Me.Label5.Text = MessageBoxTexts(1)
        Me.Label5.BackColor = Color.Red
        Me.Label15.Text = ""
        Me.LabelThirteen.Visible = True

        ' The timer is stopped so it does not run while no board is attached.
        Me.Timer28.Stop()
    End Sub

    Public Sub la1108_Error(ByVal sender As System.Object, ByVal e As Phidgets.Events.ErrorEventArgs) Handles Board.Error
        Me.LabelThirteen.Visible = False
        Dim message As String = String.Empty
        Try
            ' The window title comes from LesFenetres, keyed by this form's Name. If no entry
            ' is found, the title stays empty, and code 8 then shows no dialog.
            message = MyInstanceProvider.Forms.Donnees.LesFenetres.Item(Me.Name.ToString()).Text + (vbNewLine + "  ")
        Catch ex As Exception
        End Try

        Select Case e.Code
            Case 8 'Connection déjà ouverte
                If (message <> "") Then
                    MessageBox.Show(MessageBoxTexts(11) & vbNewLine & MessageBoxTexts(12), message, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Me.Board.close()
            Case 12 'Valeur hors range
                MessageBox.Show(MessageBoxTexts(13), message, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Board.close()
            Case 32769 'Interface en cour d'utilisation
                ' The dialog is shown only when the form is visible, and the network attempt
                ' time is reset to Date's default value.
                If Me.Visible Then MessageBox.Show(MessageBoxTexts(14), message, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                MyInstanceProvider.Forms.Donnees.Tentative_cnx_reseau = New Date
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
        ' Every error code ends with this form closing. The listed codes also close the board
        ' first.
        Me.Close()
    End Sub

    Private Sub OnSensorChanged(ByVal sender As System.Object, ByVal e As Phidgets.Events.SensorChangeEventArgs) Handles Board.SensorChange
        ' The raw value is kept as text, and conversion reads it back from there.
        Me.T_EA_valeur_B(e.Index).Text = e.Value

        'valeur courant
        Me.conversion(e.Index)

        If Me.T_EA_log(e.Index) Then
            'ecriture log
            LogAnalogEntry(e.Index)
        End If
    End Sub

    Public Sub conversion(ByVal index As Short)
        ' The AnalogInputMinValues entry is the multiplier. The raw reading is read back from
        ' the text set by OnSensorChanged, so that text must be written first. Example:
        ' multiplier 0.5, raw 400, offset -100, bias 2 gives 0.5 * (400 - 100) + 2 = 152.
        Dim y As Single = Me.AnalogInputMinValues(index) * (Me.T_EA_valeur_B(index).Text + Me.T_EA_décalage(index)) + Me.AnalogInputBiases(index)
        ' "@" is a literal and # drops zeros, so 152 shows as "@152", -12.6 as "@-13", and 0
        ' as "@" alone.
        Me.AnalogInputLabels(index).Text = y.ToString("@###;@-###")
    End Sub

    Private Sub LogAnalogEntry(ByVal e As String)
        'ecritue
        Dim ligne As DataRow = Log_Form.DataSet.Log.NewRow
        ligne("ch_cpt_Id_log") = "A_" + e.ToString
        ligne("ch_cpt_titre") = Me.T_EA_txt(e).Text
        Dim date_maintenant As DateTime = DateTime.Now
        ligne("ch_cpt_Date") = date_maintenant.ToString(MessageBoxTexts(16))
        Dim s As String = Me.AnalogInputLabels(e).Text
        ' The logged value always uses a dot as decimal separator, whatever the current
        ' culture.
        s = Replace(s, ",", ".")
        ligne("ch_cpt_Valeur") = s
        Log_Form.DataSet.Log.Rows.Add(ligne)

        ' Moving to the first cell and then clearing it brings the top row into view without
        ' leaving a selection. This is done only once the grid has been created.
        If Log_Form.ResultsGrid.Created Then
            Log_Form.ResultsGrid.CurrentCell = Log_Form.ResultsGrid(0, 0)
            Log_Form.ResultsGrid.CurrentCell = Nothing
        End If

        ' The log file name uses the same time stamp as the row just added.
        If Me.fichier_LogE_actif Then UpdateLogFileName(date_maintenant)
    End Sub

    Private Sub OnInputChanged(ByVal sender As System.Object, ByVal e As Phidgets.Events.InputChangeEventArgs) Handles Board.InputChange
        ' Events for inactive channels are ignored entirely, including counting.
        If Me.T_EL_actif(e.Index) Then
            Me.T_EL_valeur_B(e.Index).Text = e.Value

            ' Same inverted test as for outputs: a true input on a channel named "OFF" counts
            ' as the inactive state.
            If e.Value = True And Me.DigitalInputNames(e.Index) = "OFF" Or e.Value = False And Me.DigitalInputNames(e.Index) = "ON" Then
                'transparent
                Me.T_EL_valeur_CAL(e.Index).Text = MessageBoxTexts(17)

                'masque image A
                Me.DigitalInputLabels(e.Index).Hide()

                'si compteur
                If Me.T_EL_Type_capt(e.Index) <> "COMPTEUR" Then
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
                    ' T_EL_predivise is a prescaler. With a value of 4, the counter label goes
                    ' up by 1 on every fourth active edge, and only that edge is logged. A
                    ' value of 0 or 1 counts every edge.
                    If Me.T_EL_temp_CPT(e.Index) >= Me.T_EL_predivise(e.Index) Then
                        ' Str puts a leading space before positive numbers (5 gives " 5"), and
                        ' Val reads that text back unchanged on the next edge.
                        Me.T_EL_valeur_CPT(e.Index).Text = Str(Val(Me.T_EL_valeur_CPT(e.Index).Text) + 1)
                        Me.T_EL_temp_CPT(e.Index) = 0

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
        Static _lastTick As Date = Now
        Dim elapsed As TimeSpan = Now - _lastTick
        _lastTick = Now
        ' This gives events per hour. Calls 2000 ms apart show 3600000 / 2000 = 1800.
        Dim f_f1100ms As Double = 3600000.0 / elapsed.TotalMilliseconds

        Me.LabelFourteen.Text = f_f1100ms.ToString("@###")

    End Sub


    Private Sub OnOutputChanged(ByVal sender As System.Object, ByVal e As Phidgets.Events.OutputChangeEventArgs) Handles Board.OutputChange

        ' Changes on inactive outputs are ignored and leave the stored checkbox state
        ' unchanged.
        If Me.T_SL_actif(e.Index) Then

            Me.T_SL_valeur_B(e.Index).Checked = e.Value

            If e.Value = True And Me.RelayOutputNames(e.Index) = "OFF" Or e.Value = False And Me.RelayOutputNames(e.Index) = "ON" Then
                'transparent
                Me.T_SL_valeur_CAL(e.Index).Text = MessageBoxTexts(17)
                'masque image A
                Me.RelayOutputLabels(e.Index).Hide()

                ' Both branches log, so every change of an active, logged output gets one row.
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
        Dim ligne As DataRow = Log_Form.DataSet.Log.NewRow
        ' The A_, E_ and S_ prefixes tell analogue, digital input and output rows apart in the
        ' shared log table.
        ligne("ch_cpt_Id_log") = "E_" + e.ToString
        ligne("ch_cpt_titre") = Me.T_EL_txt(e).Text
        Dim date_maintenant As DateTime = DateTime.Now
        ligne("ch_cpt_Date") = date_maintenant.ToString(MessageBoxTexts(16))
        'test si compteur ou entree noteur
        If Me.T_EL_Type_capt(e) = "COMPTEUR" Then
            ligne("ch_cpt_Valeur") = Me.T_EL_valeur_CPT(e).Text
        End If
        If Me.T_EL_Type_capt(e) = "DETECTEUR" Then
            ligne("ch_cpt_Valeur") = Me.T_EL_valeur_CAL(e).Text
        End If

        Log_Form.DataSet.Log.Rows.Add(ligne)

        If Log_Form.ResultsGrid.Created Then
            Log_Form.ResultsGrid.CurrentCell = Log_Form.ResultsGrid(0, 0)
            Log_Form.ResultsGrid.CurrentCell = Nothing
        End If

        If Me.fichier_LogE_actif Then UpdateLogFileName(date_maintenant)
    End Sub

    Private Sub LogSwitchEntry(ByVal e As String)
        'ecriture
        Dim ligne As DataRow = Log_Form.DataSet.Log.NewRow
        ligne("ch_cpt_Id_log") = "S_" + e.ToString
        ligne("ch_cpt_titre") = Me.T_SL_txt(e).Text
        Dim date_maintenant As DateTime = DateTime.Now
        ligne("ch_cpt_Date") = date_maintenant.ToString(MessageBoxTexts(16))
        ligne("ch_cpt_Valeur") = Me.T_SL_valeur_CAL(e).Text
        Log_Form.DataSet.Log.Rows.Add(ligne)

        If Log_Form.ResultsGrid.Created Then
            Log_Form.ResultsGrid.CurrentCell = Log_Form.ResultsGrid(0, 0)
            Log_Form.ResultsGrid.CurrentCell = Nothing
        End If

        If Me.fichier_LogE_actif Then UpdateLogFileName(date_maintenant)
    End Sub
End Class
