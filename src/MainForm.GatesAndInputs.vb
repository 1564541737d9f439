' Sets up a chain of logic gates on the form and loads sensor configuration into its input
' controls. BuildPortList runs on form load and fills LPortes with Door objects. Their DoorChannel
' inputs are bound to check boxes, a label or the previous door's State, and each channel gets
' OnPorteStateChanged as its state handler; that handler is also called once per door to seed its
' State. OnPorteStateChanged recomputes a door's State from its channels according to its
' PortType. charge_config_EA and charge_config_EL share dataView1 and leslignes_config to read the
' filtered configuration rows for analog and digital inputs, showing only active ones, and the
' analog loader must run first.
Imports Phidgets
Imports System.Configuration

Partial Public Class MainForm
    Inherits Form

    <System.Configuration.ConfigurationProperty("jitDebugging", DefaultValue:=False)> _
    Public Property JitDebugging() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Recomputes the State of one door from the IsActive flags of its channels. The sender, a Door
    ''' or a DoorChannel, is read by late binding for a property whose value is the door's index in
    ''' LPortes, and the door is then enumerated as DoorChannel items. PortType selects one of five
    ''' rules, each of which ends the method.
    ''' </summary>
    Private Sub OnPorteStateChanged(ByVal e As Object, ByVal lesargs As System.EventArgs)
        Dim typechg As String
        Dim ent_chg As DoorChannel
        Dim une_sortie As DoorChannel
        ' CallByName resolves the property by name at run time, so a sender lacking a property of
        ' that name fails here rather than at compile time.
        typechg = LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get))).PortType.ToString

        ' First rule works as an OR: the first active channel sets State True and returns; with no
        ' active channel, or no channels at all, State becomes False.
        If typechg = StringTable.GetString(-252675994) Then
            For Each ent_chg In LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get)))
                If ent_chg.IsActive = True Then
                    LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get))).State = True
                    Exit Sub
                End If
            Next
            LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get))).State = False
            Exit Sub
        End If

        ' Second rule is the inverse, a NOR: any active channel gives False, otherwise True, so a
        ' door with no channels ends up True.
        If typechg = StringTable.GetString(-252675987) Then
            For Each une_sortie In LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get)))
                If une_sortie.IsActive = True Then
                    LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get))).State = False
                    Exit Sub
                End If
            Next
            LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get))).State = True
            Exit Sub
        End If

        ' Third rule records whether any channel is active (compteur_0) and whether any is
        ' inactive (compteur_1). A sum of 1 means all channels agree and gives False; mixed
        ' channels sum to 2 and give True. Example: active, inactive gives 1+1=2 and True; active,
        ' active gives 1+0=1 and False. An empty door sums to 0 and also gets True.
        If typechg = StringTable.GetString(-252675973) Then
            Dim compteur_0 As Integer = 0
            Dim compteur_1 As Integer = 0
            For Each une_sortie In LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get)))

                If une_sortie.IsActive = True Then
                    compteur_0 = 1
                Else
                    compteur_1 = 1
                End If
            Next
            If compteur_0 + compteur_1 = 1 Then
                LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get))).State = False
            Else
                LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get))).State = True
            End If
            Exit Sub

        End If

        ' Fourth rule works as an AND: the first inactive channel gives False; if every channel is
        ' active, or there are none, State is True.
        If typechg = StringTable.GetString(-252676031) Then
            For Each une_sortie In LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get)))
                If une_sortie.IsActive = False Then
                    LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get))).State = False
                    Exit Sub
                End If
            Next
            LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get))).State = True
            Exit Sub
        End If
        ' Fifth rule is the inverse, a NAND: any inactive channel gives True, otherwise False.
        If typechg = StringTable.GetString(-252676017) Then
            For Each une_sortie In LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get)))
                If une_sortie.IsActive = False Then
                    LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get))).State = True
                    Exit Sub
                End If
            Next
            LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get))).State = False
            Exit Sub
        End If

        ' Reached only when PortType matches none of the five rules; State is left unchanged and
        ' the type is shown in a message box.
        MsgBox(StringTable.GetString(-252676012) & LPortes(CInt(CallByName(e, StringTable.GetString(-252676074), CallType.Get))).PortType.ToString)

    End Sub

    ''' <summary>
    ''' Returns the position in LPortes of the first door whose PortType text equals recherche. When
    ''' none matches, the loop ends without assigning the result, so the function returns 0, the
    ''' default of Short. The position comes from IndexOf on the matched object, which gives its
    ''' first occurrence.
    ''' </summary>
    Public Function CherchePorte(ByVal recherche As String) As Short
        Dim uneporte As Door
        For Each uneporte In LPortes
            If uneporte.PortType.ToString = recherche Then
                CherchePorte = CShort(LPortes.IndexOf(uneporte))
                Exit Function
            End If
        Next
    End Function

    ''' <summary>
    ''' Runs on form load and adds 331 doors to LPortes; when the list starts empty, door number n
    ''' lands at position n, which the handler's index lookup depends on. Door 0 gets three channels
    ''' fed by form controls, door 1 gets one, and doors 2 to 330 get 201 each.
    ''' </summary>
    Private Sub BuildPortList() Handles MyBase.Load
        Dim e As EventArgs
        Dim numero_porte As Integer
        Dim numero_ancrage As Integer
        '######sorties##########
        'la remontee d'état se fait par les "onstatechange" qui nous protégent des changements depuis d'autres applications
        'il faut donc "simuler" un état de départ pour la porte 

        numero_porte = 0
        Dim sortie_main As DoorChannel
        ' Door 0's State drives testOutput1CheckBox through a Windows Forms binding.
        Dim une_porte As New Door(CBool(StringTable.GetString(-252683740)), numero_porte.ToString)
        testOutput1CheckBox.DataBindings.Add(New System.Windows.Forms.Binding(StringTable.GetString(-252678734), une_porte, StringTable.GetString(-252677391)))

        numero_ancrage = 0
        ' Channel names join a prefix, the door number, a separator and the channel number; the
        ' door number is also passed to the channel.
        sortie_main = New DoorChannel(StringTable.GetString(-252675911) & numero_porte.ToString & StringTable.GetString(-252675958) & numero_ancrage.ToString, False, numero_porte)

        une_porte.Channels.Add(sortie_main)
        ' This channel takes its bound property from inputCheckBox1, so changes to that box reach
        ' the channel.
        sortie_main.DataBindings.Add(New System.Windows.Forms.Binding(StringTable.GetString(-252675937), inputCheckBox1, StringTable.GetString(-252678734)))
        sortie_main.StateHandler = AddressOf OnPorteStateChanged
        numero_ancrage = 1
        sortie_main = New DoorChannel(StringTable.GetString(-252675911) & numero_porte.ToString & StringTable.GetString(-252675958) & numero_ancrage.ToString, False, numero_porte)
        sortie_main.DataBindings.Add(New System.Windows.Forms.Binding(StringTable.GetString(-252675937), digitalInput7Label, StringTable.GetString(-252675863)))
        sortie_main.StateHandler = AddressOf OnPorteStateChanged 'cette propriété doit etre mise avant l'ajout dans la liste pour que le handle soit déclanché
        une_porte.Channels.Add(sortie_main)

        numero_ancrage = 2
        sortie_main = New DoorChannel(StringTable.GetString(-252675911) & numero_porte.ToString & StringTable.GetString(-252675958) & numero_ancrage.ToString, False, numero_porte)
        sortie_main.DataBindings.Add(New System.Windows.Forms.Binding(StringTable.GetString(-252675937), inputCheckBox3, StringTable.GetString(-252678734)))
        sortie_main.StateHandler = AddressOf OnPorteStateChanged
        une_porte.Channels.Add(sortie_main)

        ' PortType is set and the door is added to LPortes before the handler call, because the
        ' handler finds the door by index in LPortes and switches on PortType.
        une_porte.PortType = StringTable.GetString(-252675994)
        une_porte.State = False
        LPortes.Add(une_porte)
        ' This same e is reused for every later seeding call.
        e = EventArgs.Empty
        OnPorteStateChanged(une_porte, e)

        numero_porte = 1
        une_porte = New Door(CBool(StringTable.GetString(-252683740)), numero_porte.ToString)
        numero_ancrage = 0
        sortie_main = New DoorChannel(StringTable.GetString(-252675911) & numero_porte.ToString & StringTable.GetString(-252675958) & numero_ancrage.ToString, False, numero_porte)
        sortie_main.DataBindings.Add(New System.Windows.Forms.Binding(StringTable.GetString(-252675937), inputCheckBox4, StringTable.GetString(-252678734)))
        sortie_main.StateHandler = AddressOf OnPorteStateChanged
        une_porte.Channels.Add(sortie_main)
        une_porte.PortType = StringTable.GetString(-252675994)
        LPortes.Add(une_porte)
        OnPorteStateChanged(une_porte, e)

        ' Doors 2 to 330 each get channels 0 to 200, 201 in all. Only channels 0 to 9 are bound
        ' and given the handler, all ten to the State of LPortes(numero_porte - 1), the door added
        ' just before. So door 5's first ten channels all mirror door 4; the other 191 channels
        ' are neither bound nor handled.
        For numero_porte = 2 To 330
            une_porte = New Door(CBool(StringTable.GetString(-252683740)), numero_porte.ToString)
            For numero_ancrage = 0 To 200
                sortie_main = New DoorChannel(StringTable.GetString(-252675911) & numero_porte.ToString & StringTable.GetString(-252675958) & numero_ancrage.ToString, False, numero_porte)
                If numero_ancrage < 10 Then
                    sortie_main.DataBindings.Add(New System.Windows.Forms.Binding(StringTable.GetString(-252675937), LPortes(numero_porte - 1), StringTable.GetString(-252677391)))
                    sortie_main.StateHandler = AddressOf OnPorteStateChanged
                End If
                une_porte.Channels.Add(sortie_main)
            Next
            une_porte.PortType = StringTable.GetString(-252675994)
            LPortes.Add(une_porte)
            OnPorteStateChanged(une_porte, e)
        Next
        ' testOutput2CheckBox shows the State of the door at position 20, nineteen links down the
        ' chain that starts at door 1.
        testOutput2CheckBox.DataBindings.Add(New System.Windows.Forms.Binding(StringTable.GetString(-252678734), LPortes(20), StringTable.GetString(-252677391)))
    End Sub

    Public Function ByteArrayToString(ByVal arrInput() As Byte) As String

        Dim i As Int32
        Dim strOutput As String = String.Empty

        ' Each byte is written in decimal followed by the separator. For {10, 20, 30} the
        ' result holds 10, 20 and 30, and an empty array gives an
        ' empty string.
        For i = 0 To arrInput.Length - 1
            strOutput &= arrInput(i).ToString() & StringTable.GetString(-252688589)
        Next

        ' Decimal digits have no case, so ToLower can change only letters coming from the
        ' separator.
        Return strOutput.ToString().ToLower()

    End Function

    ''' <summary>
    ''' Loads five settings from the AppliConfig table of Form1's dataset into fields, looking each
    ''' up by name with FindByAC_Nom. When a name is absent, FindByAC_Nom gives Nothing and reading
    ''' AC_Valeur throws into the Catch; settings read before the failure keep their new values.
    ''' </summary>
    Private Sub SaveMailConfig()
        Try
            Adresse_mail_Exp = My.Forms.Form1.DS_F1.AppliConfig.FindByAC_Nom(StringTable.GetString(-252683504)).AC_Valeur.ToString
            Adresse_mail_Dest = My.Forms.Form1.DS_F1.AppliConfig.FindByAC_Nom(StringTable.GetString(-252683415)).AC_Valeur.ToString
            Serveur_smtp = My.Forms.Form1.DS_F1.AppliConfig.FindByAC_Nom(StringTable.GetString(-252683455)).AC_Valeur.ToString
            Taille_log = Val(My.Forms.Form1.DS_F1.AppliConfig.FindByAC_Nom(StringTable.GetString(-252683434)).AC_Valeur.ToString)
            Envoi_mail_Ok = (My.Forms.Form1.DS_F1.AppliConfig.FindByAC_Nom(StringTable.GetString(-252683355)).AC_Valeur.ToString)
        Catch ex As Exception
            ' Each setting still empty gets a default row; in VB a Nothing string also compares
            ' equal to String.Empty, so a field never assigned qualifies too.
            If Adresse_mail_Exp = String.Empty Then
                My.Forms.Form1.DS_F1.AppliConfig.Rows.Add(StringTable.GetString(-252683504), StringTable.GetString(-252683295))
            End If

            If Adresse_mail_Dest = String.Empty Then
                My.Forms.Form1.DS_F1.AppliConfig.Rows.Add(StringTable.GetString(-252683415), StringTable.GetString(-252683275))
            End If

            If Serveur_smtp = String.Empty Then
                My.Forms.Form1.DS_F1.AppliConfig.Rows.Add(StringTable.GetString(-252683455), StringTable.GetString(-252683318))
            End If

            If Taille_log = String.Empty Then
                My.Forms.Form1.DS_F1.AppliConfig.Rows.Add(StringTable.GetString(-252683434), StringTable.GetString(-252683304))
            End If

            If Envoi_mail_Ok = String.Empty Then
                My.Forms.Form1.DS_F1.AppliConfig.Rows.Add(StringTable.GetString(-252683355), StringTable.GetString(-252683740))
            End If

            ' AcceptChanges marks the added rows unchanged before the whole dataset is written to
            ' fichier_config; this method writes the file only on this failure path.
            My.Forms.Form1.DS_F1.AppliConfig.AcceptChanges()
            My.Forms.Form1.DS_F1.WriteXml(fichier_config)
        End Try
    End Sub

    ''' <summary>
    ''' charger la configuration des capteurs physique EA
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub charge_config_EA()
        Dim filtre As String
        Dim n_ligne As Short
        Dim cpt As Short

        ' charge_config_EL builds its filter with a different leading piece and the same trailing
        ' piece around Config_selectionnee.
        filtre = StringTable.GetString(-252678445) & Config_selectionnee & StringTable.GetString(-252678858)
        ' dataView1's Table and Sort are set only here. charge_config_EL reuses them and changes
        ' just the filter, so this method must run first.
        dataView1.Table = My.Forms.Form1.DS_F1.Config
        dataView1.RowFilter = filtre
        dataView1.Sort = StringTable.GetString(-252675904)
        dataView1.RowStateFilter = DataViewRowState.CurrentRows
        '##### cache tout en attendant de savoir quelles entrées sont actives
        For cpt = 0 To 7
            T_EA_txt(cpt).Hide()
            AnalogInputLabels(cpt).Hide()
            AnalogInputUnitLabels(cpt).Hide()
        Next
        Dim l_port As Short
        cpt = 0
        Dim cpt_c As Integer = 0
        Dim id_capteur_string As String
        Dim capteur_recherche As Dataset1.CapteurRow

        ' Arrays and labels are indexed by the row position cpt in sort order, while the text box
        ' is chosen by the row's port number l_port.
        For cpt = cpt_c To dataView1.Count - 1
            l_port = dataView1(cpt)(StringTable.GetString(-252675881))
            T_EA_actif(cpt) = dataView1(cpt)(StringTable.GetString(-252678761))
            T_EA_log(cpt) = dataView1(cpt)(StringTable.GetString(-252674270))
            leslignes_config(cpt) = dataView1(cpt).Row   'tient compte du filtrage
            ' Clearing first keeps a repeated call from binding the same property twice, which
            ' Windows Forms rejects with an exception.
            T_EA_txt(Val(l_port)).DataBindings.Clear()
            T_EA_txt(Val(l_port)).DataBindings.Add(New System.Windows.Forms.Binding(StringTable.GetString(-252690269), dataView1(cpt), StringTable.GetString(-252674264))) 'autocreation de l'étiquette des champs
            T_EA_décalage(cpt) = dataView1(cpt)(StringTable.GetString(-252688663)) 'décalage
            Sensibilité(cpt) = dataView1(cpt)(StringTable.GetString(-252688691))
            ' Sensitivity is pushed to the board only outside simulation; Sensibilité is filled
            ' either way.
            If Not simulation Then
                Board.sensors(cpt).Sensitivity = Sensibilité(cpt)
            End If
            '### on cherche d1 et d2
            id_capteur_string = dataView1(cpt)(StringTable.GetString(-252690168)) 'id capteur
            ' Coefficients default to 1 and 0, then take Coeff_a and Coeff_b from the first
            ' Capteur row whose Capteur equals the row's sensor id. Val reads the leading number
            ' of the text, so non-numeric text gives 0. With no match, the unit label keeps
            ' whatever text it had.
            AnalogInputMinValues(cpt) = 1
            AnalogInputBiases(cpt) = 0
            For Each capteur_recherche In My.Forms.Form1.DS_F1.Capteur
                If capteur_recherche.Capteur = id_capteur_string Then
                    AnalogInputMinValues(cpt) = Val(capteur_recherche.Coeff_a)
                    AnalogInputBiases(cpt) = Val(capteur_recherche.Coeff_b)
                    AnalogInputUnitLabels(cpt).Text = capteur_recherche.Unite_abrege
                    Exit For
                End If
            Next

            If T_EA_actif(cpt) = True Then
                T_EA_txt(Val(l_port)).Show()
                AnalogInputLabels(cpt).Show()
                AnalogInputUnitLabels(cpt).Show()
            End If
            'sous prg de calibration
            conversion(cpt)
        Next
    End Sub

    ''' <summary>
    ''' Loads the digital-input rows of the selected configuration into the digital controls. It
    ''' overwrites leslignes_config from position 0 with digital rows, replacing the analog rows
    ''' stored there by charge_config_EA.
    ''' </summary>
    Public Sub charge_config_EL()
        '###############partie entrées numériques##############################
        '#####cache tout en attandant de savoir quelles entrees sont actives
        Dim filtre_EL As String
        Dim cpt As Short
        Dim l_port As Short
        Dim cpt_c As Integer = 0
        Dim capteur_recherche As Dataset1.CapteurRow
        Dim id_capteur_string As String
        filtre_EL = StringTable.GetString(-252678895) & Config_selectionnee & StringTable.GetString(-252678858)
        dataView1.RowFilter = filtre_EL
        For cpt = 0 To 7
            T_EL_txt(cpt).Hide()
            DigitalInputLabels(cpt).Hide()
            T_EL_valeur_CPT(cpt).Hide()
        Next
        cpt = 0
        For cpt = cpt_c To dataView1.Count - 1
            l_port = dataView1(cpt)(StringTable.GetString(-252675881))
            'la ligne de la dataview qui sera utilisée par l'étiquette en écriture
            leslignes_config(cpt) = dataView1(cpt).Row
            T_EL_actif(cpt) = dataView1(cpt)(StringTable.GetString(-252678761))
            T_EL_log(cpt) = dataView1(cpt)(StringTable.GetString(-252674270))
            DigitalInputNames(cpt) = dataView1(cpt)(StringTable.GetString(-252689117)) 'NO normally open
            ' T_EL_predivise goes through Val, so empty or non-numeric text gives 0.
            T_EL_predivise(cpt) = Val(dataView1(cpt)(StringTable.GetString(-252689112))) 'diviseur
            T_EL_txt(Val(l_port)).DataBindings.Clear()
            T_EL_txt(Val(l_port)).DataBindings.Add(New System.Windows.Forms.Binding(StringTable.GetString(-252690269), dataView1(cpt), StringTable.GetString(-252674264)))

            '### on cherche d1 et d2
            id_capteur_string = dataView1(cpt)(StringTable.GetString(-252690168)) 'id capteur
            ' Same coefficient search as the analog loader, also recording the sensor type; with
            ' no match the type stays empty and the coefficients 1 and 0.
            DigitalInputMinValues(cpt) = 1
            DigitalInputMaxValues(cpt) = 0
            T_EL_Type_capt(cpt) = String.Empty
            For Each capteur_recherche In My.Forms.Form1.DS_F1.Capteur
                If capteur_recherche.Capteur = id_capteur_string Then
                    DigitalInputMinValues(cpt) = Val(capteur_recherche.Coeff_a)
                    DigitalInputMaxValues(cpt) = Val(capteur_recherche.Coeff_b)
                    T_EL_Type_capt(cpt) = capteur_recherche.Type_capteur
                    Exit For
                End If
            Next

            'autocreation de l'étiquette des champs
            If T_EL_actif(cpt) = True Then
                T_EL_txt(Val(l_port)).Show()
                ' The counter value box is picked by port number and shown only for one sensor
                ' type.
                If T_EL_Type_capt(cpt) = StringTable.GetString(-252684278) Then
                    T_EL_valeur_CPT(Val(l_port)).Show()
                Else
                    T_EL_valeur_CPT(Val(l_port)).Hide()
                End If
                ' Compares the current text of T_EL_valeur_B with the value from
                ' DigitalInputNames. When either pair matches, the input label stays hidden and,
                ' for one sensor type, the calibration text becomes MessageBoxTexts(17); otherwise
                ' the label is shown and that type gets MessageBoxTexts(18).
                If (T_EL_valeur_B(cpt).Text = StringTable.GetString(-252683740) And DigitalInputNames(cpt) = StringTable.GetString(-252682667)) Or (T_EL_valeur_B(cpt).Text = StringTable.GetString(-252683713) And DigitalInputNames(cpt) = StringTable.GetString(-252678717)) Then
                    If T_EL_Type_capt(cpt) = StringTable.GetString(-252684136) Then
                        T_EL_valeur_CAL(cpt).Text = MessageBoxTexts(17)
                    End If
                Else
                    DigitalInputLabels(cpt).Show()
                    If T_EL_Type_capt(cpt) = StringTable.GetString(-252684136) Then
                        T_EL_valeur_CAL(cpt).Text = MessageBoxTexts(18)
                    End If
                End If
            End If
        Next
    End Sub

End Class
