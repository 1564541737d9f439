' Runs the main window of a data-acquisition program for Phidgets interface boards. On load it
' reads language, licence key and user id from the current user's registry key, fingerprints the
' machine and checks the key, then loads or creates the XML configuration, fills the connection
' menu and starts the licence timer. Each board connection opens a MainForm stored in LesFenetres
' under a key Interface_n, and the window menus of this form and of the other windows bring any of
' them to the front. Configuration lives in DS_F1 and is saved to config_F1.xml, and the mail
' settings read from it drive a periodic test mail through Timer2. Traduction must run before any
' sinfo text is shown, since sinfo is filled only there.
Imports System.Text
Imports System.Security.Cryptography

Public Class Form1
    Public IdUser As String = String.Empty
    ''' <summary>
    ''' Compared with the registry value "Societe" in Verif_Registre; any difference ends the
    ''' program.
    ''' </summary>
    Public Société As String = "Societe Exemple"
    Public NomduProduit As String = "Automatisation PCR"
    ''' <summary>
    ''' Subkey of HKEY_CURRENT_USER opened for writing by Form1_Load, Verif_Registre, Verif_Licence
    ''' and the language handlers; it holds langue, clef_licence, id_user and Licence among other
    ''' values.
    ''' </summary>
    Public Chemin_HKCU As String = "Software\Societe Exemple\Automatisation PCR"
    ''' <summary>
    ''' Must equal the registry value "Version" or Verif_Registre ends the program; it is also sent
    ''' with the licence registration and shown in the About box.
    ''' </summary>
    Public Version As String = "1.0.4263.26522"
    Public Versiondemo As Boolean = False
    ''' <summary>
    ''' Ten-letter machine fingerprint, rebuilt by Liste_IdMat before every licence check.
    ''' </summary>
    Public MachineId As String = String.Empty
    ''' <summary>
    ''' First MAC address found by Liste_IdMat; only Enregistrement_Licence uses it, so it plays no
    ''' part in MachineId.
    ''' </summary>
    Public Macad As String = String.Empty
    Public ClefReg As String = String.Empty
    Public EmailReg As String = String.Empty
    ''' <summary>
    ''' Start time in seconds since 1 January 1970, taken when the form object is built.
    ''' </summary>
    Public Topdep As Long = DateToStamp(Now)
    ''' <summary>
    ''' MainForm windows keyed by the names affiche_interface gives them: Interface_1, Interface_2
    ''' and so on.
    ''' </summary>
    Public LesFenetres As SortedList = New SortedList
    Public Table_Config As DataTable
    ''' <summary>
    ''' Time of the last remote attempt from the card menu, used to space remote connections 25
    ''' seconds apart. It keeps Date's default value until then, so the first attempt passes.
    ''' </summary>
    Public Tentative_cnx_reseau As Date
    Dim dtF1 As New DataTable
    Private WithEvents Board As Phidgets.InterfaceKit
    Private WithEvents PhidgetManager As Phidgets.Manager
    Private WithEvents erreur_Phidgets As Phidgets.PhidgetException
    Public Form20 As Form2 = New Form2
    Public Form40 As Form4 = New Form4
    Public fichier_logE_en_cours As String = String.Empty
    Public Num_fichier_log As Short = 1
    Public fichier_LogE_actif As Boolean = False
    ''' <summary>
    ''' Relative path, so it resolves against the process's current directory; the file holds the
    ''' whole DS_F1 dataset.
    ''' </summary>
    Public fichier_config As String = "config_F1.xml"
    Public Adresse_mail_Exp As String
    Public Adresse_mail_Dest As String
    Public Serveur_smtp As String
    Public Taille_log As String
    Public Envoi_mail_Ok As String
    Public mail_test_on As String
    Public mail_test_periode As String
    Public leslignes_config(10) As DataRow
    Public Config_selectionnee As String
    Private no As Short
    Public simulation As Boolean = False
    Public serveur As Boolean = False
    Public DateVersion As String = "dimanche, janvier 01, 2012"
    Public langue As String = "fr"
    ''' <summary>
    ''' Texts are looked up under the base name Acquisition.Form1 in this assembly for the current
    ''' UI culture; Traduction reads every translated text through it.
    ''' </summary>
    Dim ressources_en As System.Resources.ResourceManager = New System.Resources.ResourceManager("Acquisition.Form1", System.Reflection.Assembly.GetExecutingAssembly)
    Dim langen As New System.Globalization.CultureInfo("en-US")
    Dim langfr As New System.Globalization.CultureInfo("fr-FR")
    Dim langes As New System.Globalization.CultureInfo("es-ES")
    Dim ToolTip1 As New ToolTip
    ''' <summary>
    ''' 32 translated messages, indices 0 to 31, filled by Traduction from the resource names sinfo0
    ''' to sinfo31; they stay Nothing until Traduction has run.
    ''' </summary>
    Dim sinfo(31) As String
    Public Fichier_aide As String = "auto_pcr.chm"
    Public siteweb As String = "http://automatisation-pcr.example"

    Public Sub New()
        ' The French culture is set before InitializeComponent so the designer's localized
        ' resources load in French; Form1_Load then switches the UI culture to the stored
        ' language.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("fr-FR")
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("fr-FR")
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Get always returns True and Set discards the value, so assigning it, as Form1_Load does, has
    ''' no effect.
    ''' </summary>
    <System.Configuration.ConfigurationProperty("jitDebugging", DefaultValue:=False)>
    Public Property JitDebugging() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Order matters here. The licence check needs MachineId from Liste_IdMat and the stored key
    ''' and user id. Traduction must fill sinfo before ChargeConfig_applique may show sinfo(2), and
    ''' Lecture_config must fill DS_F1 before ChargeConfig_applique reads AppliConfig and Carte from
    ''' it.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ressources_en.GetResourceSet(langfr, True, False)

        Me.Name = "Form1"
        Me.Text = "Automatisation PCR"

        ToolTip1.AutoPopDelay = 28000
        ToolTip1.InitialDelay = 500
        ToolTip1.ReshowDelay = 200
        ToolTip1.ShowAlways = True

        ' messages d'aides style balloon
        ToolTip1.IsBalloon = True
        ' Opened writable because the licence branches below store the Licence value.
        Dim Cle_Reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Chemin_HKCU, True)

        langue = Cle_Reg.GetValue("langue", String.Empty)
        ClefReg = Cle_Reg.GetValue("clef_licence", String.Empty)
        IdUser = Cle_Reg.GetValue("id_user", String.Empty)
        Liste_IdMat()
        ' Any stored language other than fr or es, including an empty value, falls back to
        ' English.
        Select Case langue
            Case "fr"
                System.Threading.Thread.CurrentThread.CurrentUICulture = langfr
                Me.Langue_ToolStripMenuItem.Image = My.Resources._1306674169_france
                Fichier_aide = "auto_pcr.chm"
            Case "en"
                System.Threading.Thread.CurrentThread.CurrentUICulture = langen
                Me.Langue_ToolStripMenuItem.Image = My.Resources._1306674336_Australia
                Fichier_aide = "auto_pcr_en.chm"
            Case "es"
                System.Threading.Thread.CurrentThread.CurrentUICulture = langes
                Me.Langue_ToolStripMenuItem.Image = My.Resources._1306674263_Spain
                Fichier_aide = "auto_pcr_es.chm"
            Case Else
                System.Threading.Thread.CurrentThread.CurrentUICulture = langen
                Me.Langue_ToolStripMenuItem.Image = My.Resources._1306674336_Australia
                Fichier_aide = "auto_pcr_en.chm"
        End Select
        HelpProvider1.HelpNamespace = Fichier_aide
        Traduction()
        ' First case: the machine fingerprint and the first ten letters of the hashed user id are
        ' interleaved by melange and encoded by codage. A stored key equal to that result matches
        ' both this machine and this user. Example: fingerprint "ABCDEFGHIJ" and user letters
        ' "KLMNOPQRST" are interleaved as "AKBLCM..." before encoding.
        If codage(melange(MachineId, lettres(UCase(Scramble(IdUser)), 10)), 7) = ClefReg Then
            Me.Versionl.DataBindings.Clear()
            Me.Versionl.Visible = False
            Me.Mat_change.Visible = False
            Try
                ' A failure to write the Licence value is ignored so loading goes on.
                Cle_Reg.SetValue("Licence", "VIRGIN")
                Cle_Reg.Flush()
            Catch ex As Exception
            End Try
            Cle_Reg.Close()

        ElseIf lettres(UCase(Scramble(IdUser)), 10) = Tri_Iduser(decodage(ClefReg, 7)) Then
            Me.Versionl.Visible = False
            Me.Mat_change.Visible = True
            Versiondemo = True

            Try
                Cle_Reg.SetValue("Licence", "DEMO")
                Cle_Reg.Flush()
            Catch ex As Exception
            End Try

        Else
            ' Neither case matched, so only Versionl is shown.
            Me.Versionl.Visible = True

        End If
        JitDebugging = True
        Lecture_config()
        ChargeConfig_applique()
        Liste_IdMat()
        ' First licence check after 300000 ms, five minutes; Timer3_Tick then picks intervals of
        ' 50 to 60 seconds.
        Me.Timer3.Interval = 300000
        Me.Timer3.Start()
        ' Sent last, once the key, user id and MAC address are known.
        Enregistrement_Licence()

    End Sub

    ''' <summary>
    ''' Runs after the window is first displayed, so the registry check happens with the form
    ''' already on screen.
    ''' </summary>
    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Verif_Registre()
    End Sub

    ''' <summary>
    ''' Reads every byte as a decimal followed by a space. Example:
    ''' {10, 20, 30} gives "10 20 30 ".
    ''' </summary>
    Public Function ByteArrayToString(ByVal arrInput() As Byte) As String
        Dim sOutput As String = String.Empty
        For i As Integer = 0 To arrInput.Length - 1
            sOutput &= arrInput(i).ToString + " "
        Next
        Return sOutput.ToString().ToLower
    End Function
    ''' <summary>
    ''' Copies the mail settings from the AppliConfig table into fields and starts the test-mail
    ''' timer when it is enabled. It then adds one Connexion menu entry per Carte row, each wired to
    ''' Connexion_Click.
    ''' </summary>
    Private Sub ChargeConfig_applique()
        Dim unelignecarte As DataRow
        Dim MonItem As System.Windows.Forms.ToolStripItem

        Try
            ' FindByAC_Nom returns Nothing for a missing key, so the first missing setting raises
            ' an exception here. Settings read before it keep their values. Those after it stay
            ' Nothing.
            Adresse_mail_Exp = DS_F1.AppliConfig.FindByAC_Nom("adresse_mail_exp").AC_Valeur.ToString
            Adresse_mail_Dest = DS_F1.AppliConfig.FindByAC_Nom("adresse_mail_dest").AC_Valeur.ToString
            Serveur_smtp = DS_F1.AppliConfig.FindByAC_Nom("serveur_smtp").AC_Valeur.ToString
            ' Val turns the text into a number, which is stored back as text, so a non-numeric
            ' value becomes "0".
            Taille_log = Val(DS_F1.AppliConfig.FindByAC_Nom("taille_log").AC_Valeur.ToString)
            Envoi_mail_Ok = DS_F1.AppliConfig.FindByAC_Nom("mail_debut_ok").AC_Valeur.ToString
            mail_test_on = DS_F1.AppliConfig.FindByAC_Nom("mail_test_on").AC_Valeur.ToString
            mail_test_periode = Val(DS_F1.AppliConfig.FindByAC_Nom("mail_test_periode").AC_Valeur.ToString)
        Catch ex As Exception
            ' Placeholder rows are added only for settings that have no row, and then the file
            ' is saved so they exist on the next start.
            If DS_F1.AppliConfig.FindByAC_Nom("adresse_mail_exp") Is Nothing Then
                DS_F1.AppliConfig.Rows.Add("adresse_mail_exp", "Votre adresse mail d'expediteur")

            End If
            If DS_F1.AppliConfig.FindByAC_Nom("adresse_mail_dest") Is Nothing Then
                DS_F1.AppliConfig.Rows.Add("adresse_mail_dest", "destinataire mail")

            End If
            If DS_F1.AppliConfig.FindByAC_Nom("serveur_smtp") Is Nothing Then
                DS_F1.AppliConfig.Rows.Add("serveur_smtp", "serveur smtp")

            End If
            If DS_F1.AppliConfig.FindByAC_Nom("taille_log") Is Nothing Then
                DS_F1.AppliConfig.Rows.Add("taille_log", "Taille max fichier log")

            End If
            If DS_F1.AppliConfig.FindByAC_Nom("mail_debut_ok") Is Nothing Then
                DS_F1.AppliConfig.Rows.Add("mail_debut_ok", "False")

            End If
            If DS_F1.AppliConfig.FindByAC_Nom("mail_test_on") Is Nothing Then
                DS_F1.AppliConfig.Rows.Add("mail_test_on", "False")

            End If
            If DS_F1.AppliConfig.FindByAC_Nom("mail_test_periode") Is Nothing Then
                DS_F1.AppliConfig.Rows.Add("mail_test_periode", "60")

            End If
            ' Marks the added placeholder rows as unchanged in memory before the dataset is saved.
            DS_F1.AppliConfig.AcceptChanges()
            DS_F1.WriteXml(fichier_config)
        End Try

        ' The text "True", as Form4 stores a ticked box, enables the test mail.
        If mail_test_on = "True" Then
            ' Interval in milliseconds from a period in minutes, at least one. A period of 60
            ' gives 60 × 1000 × 60 = 3,600,000 ms, while 0 or a non-numeric value gives 60,000 ms.
            Me.Timer2.Interval = Math.Max(1, Val(mail_test_periode)) * 1000 * 60
            Me.Timer2.Start()
        End If

        Try
            ' Each Carte row becomes a menu item whose text is the card name; Connexion_Click
            ' later reads that text back through sender.ToString to find the row.
            For Each unelignecarte In DS_F1.Carte

                MonItem = Me.ConnexionToolStripMenuItem.DropDownItems.Add(unelignecarte("carte").ToString, Nothing, AddressOf Connexion_Click)
                MonItem.Name = unelignecarte("carte").ToString
                MonItem.Text = unelignecarte("carte").ToString
            Next
        Catch ex As Exception
            ' Any failure while building the menu shows one message, and the items already added
            ' stay.
            MsgBox(sinfo(2))
        End Try

    End Sub

    ''' <summary>
    ''' Ends the whole program when the registry key is missing, or when any installation value is
    ''' absent or differs from what this build expects: company, product "PCR" and version. Because
    ''' the conditions are joined with Or, every GetValue call runs, and only OrElse keeps them from
    ''' running on a missing key.
    ''' </summary>
    Private Sub Verif_Registre()
        Dim Cle_Reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Chemin_HKCU, True)

        If Cle_Reg Is Nothing OrElse (Cle_Reg.GetValue("Installation") Is Nothing Or Cle_Reg.GetValue("clef_licence") Is Nothing Or Cle_Reg.GetValue("Repertoire") Is Nothing Or
                Cle_Reg.GetValue("Societe", String.Empty) <> Société Or
                Cle_Reg.GetValue("id_user") Is Nothing Or
                Cle_Reg.GetValue("Produit", String.Empty) <> "PCR" Or
                Cle_Reg.GetValue("Date_install") Is Nothing Or
                Cle_Reg.GetValue("Machine") Is Nothing Or
                Cle_Reg.GetValue("langue") Is Nothing Or
                Cle_Reg.GetValue("Version", String.Empty) <> Version) Then
            MsgBox(sinfo(3))
            ' End terminates the process at once after the close request.
            Me.Close()
            End
        End If
    End Sub

    ''' <summary>
    ''' Reports the user id, encoded machine id, product, version, key, MAC address and current time
    ''' to a registration page. It does this by loading the page in WebBrowser1 with the values as a
    ''' query string. Errors are ignored, so a failed request does not interrupt loading.
    ''' </summary>
    Private Sub Enregistrement_Licence()
        Dim adresse As String
        Dim envoye As Boolean
        Dim donnees As Byte()
        Dim parametres As String
        Try
            ' Returns without sending when Macad holds this exact text.
            If Macad = "00:00:00:00:00:00" Then
                Exit Sub
            End If
            envoye = False
            adresse = "http://licence.example/enregistrement.php"
            parametres = String.Empty
            ' CStr(Now) formats the time with the current culture, and MachineId is sent encoded
            ' with codage.
            parametres = "id_user=" & IdUser & "&id_mat=" & codage(MachineId, 7) & "&produit=" & NomduProduit & "&version=" & Version & "&clef=" & ClefReg & "&mac=" & Macad & "&date=" & CStr(Now)
            donnees = Encoding.Default.GetBytes(parametres)
            Me.WebBrowser1.Navigate(adresse + "?" + parametres, False)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads DS_F1 from config_F1.xml. On first run it builds the dataset instead: the sensor
    ''' catalogue, four configurations of 25 rows each, per-configuration adjustments and one Carte
    ''' entry, then saves it. In both cases it then binds the three DataViews used by the rest of
    ''' the form.
    ''' </summary>
    Private Sub Lecture_config()
        Dim unelignecapteur As Dataset1.ConfigRow
        Dim j As Short = 0
        Dim i As Short = 0

        Table_Config = DS_F1.Config

        If Not IO.File.Exists(fichier_config) Then
            ' Clearing first makes the catalogue and configurations below start from empty tables.
            DS_F1.Clear()
            Table_capteur()

            Créationdelacartedebase("Config_1")

            Créationdelacartedebase("Config_2")
            Créationdelacartedebase("Config_3")
            Créationdelacartedebase("Config_4")

            ' Adjusts the fresh rows by configuration. Config_1 is turned off, and Config_2 is
            ' turned off except for four channels. Config_3 turns every row on and sets sensors by
            ' type, and Config_4 keeps seven chosen channels on with their logging flags.
            For Each unelignecapteur In DS_F1.Config

                If unelignecapteur.Id_Config = "Config_2" Then

                    unelignecapteur.Activee = False
                    ' Numero holds trimmed text such as "0", as Créationdelacartedebase writes it,
                    ' so it is compared as a string.
                    If unelignecapteur.Type = "Digital_Output" And unelignecapteur.Numero = "0" Then
                        unelignecapteur.Capteur = "aucune"
                        unelignecapteur.Libelle = "Sortie_voie_0"
                        unelignecapteur.Activee = True
                    End If
                    If unelignecapteur.Type = "Voltage_Ratio_Input" And unelignecapteur.Numero = "0" Then
                        unelignecapteur.Capteur = "Thermocouple"
                        unelignecapteur.Libelle = "Temperature_couvercle"
                        unelignecapteur.Activee = True
                    End If
                    If unelignecapteur.Type = "Voltage_Ratio_Input" And unelignecapteur.Numero = "1" Then
                        unelignecapteur.Capteur = "Thermocouple"
                        unelignecapteur.Libelle = "Temperature_1"
                        unelignecapteur.Activee = True
                    End If
                    If unelignecapteur.Type = "Voltage_Input" And unelignecapteur.Numero = "0" Then
                        unelignecapteur.Capteur = "pression"
                        unelignecapteur.Libelle = "Pression 1"
                        unelignecapteur.Activee = True
                    End If
                End If

                If unelignecapteur.Id_Config = "Config_1" Then
                    unelignecapteur.Activee = False
                End If
                If unelignecapteur.Id_Config = "Config_3" Then
                    unelignecapteur.Activee = True
                    ' Digital outputs keep the default sensor "aucun" in Config_3.
                    Select Case unelignecapteur.Type
                        Case "Digital_Output"

                        Case "Voltage_Ratio_Input"
                            unelignecapteur.Capteur = "Strain_gage"
                        Case "Voltage_Input"
                            unelignecapteur.Capteur = "pression"
                    End Select

                End If
                If unelignecapteur.Id_Config = "Config_4" Then
                    unelignecapteur.Activee = False

                    If unelignecapteur.Type = "Digital_Output" Then
                        If unelignecapteur.Numero = "0" Then
                            unelignecapteur.Capteur = "aucune"
                            unelignecapteur.Libelle = "Led 1"
                            unelignecapteur.Activee = True
                            unelignecapteur.Log = True
                        End If

                        If unelignecapteur.Numero = "1" Then
                            unelignecapteur.Capteur = "-"
                            unelignecapteur.Libelle = "Led 2"
                            unelignecapteur.Activee = True
                            unelignecapteur.Log = True
                        End If
                    End If
                    If unelignecapteur.Type = "Voltage_Ratio_Input" Then
                        If unelignecapteur.Numero = "0" Then
                            unelignecapteur.Capteur = "Thermocouple"
                            unelignecapteur.Libelle = "Temperature_couvercle"
                            unelignecapteur.Activee = True
                            unelignecapteur.Log = False
                        End If
                        If unelignecapteur.Numero = "3" Then
                            unelignecapteur.Capteur = "Thermocouple"
                            unelignecapteur.Libelle = "Temp.carte.archi."
                            unelignecapteur.Activee = True
                            unelignecapteur.Log = True
                        End If
                        If unelignecapteur.Numero = "7" Then
                            unelignecapteur.Capteur = "Strain_gage"
                            unelignecapteur.Libelle = "entrée 7"
                            unelignecapteur.Activee = True
                            unelignecapteur.Log = True
                        End If
                        If unelignecapteur.Numero = "4" Then
                            unelignecapteur.Capteur = "Thermocouple"
                            unelignecapteur.Libelle = "Temp. chambre dry bath"
                            unelignecapteur.Activee = True
                            unelignecapteur.Log = True
                            ' The only channel whose divider is set to something other than the
                            ' default 0.
                            unelignecapteur.Diviseur = 5
                        End If
                    End If
                    If unelignecapteur.Type = "Voltage_Input" Then
                        If unelignecapteur.Numero = "0" Then
                            unelignecapteur.Capteur = "pression"
                            unelignecapteur.Libelle = "Pression 1"
                            unelignecapteur.Activee = True
                            unelignecapteur.Log = True
                        End If
                    End If
                End If


            Next

            ' One Carte row is added so the connection menu has an entry on first run.
            DS_F1.Carte.AddCarteRow("Config_generale", "Config_2", True, False, "Configuration generale", "capteurs pression", "-")
            DS_F1.AcceptChanges()
            DS_F1.WriteXml(fichier_config)
        Else
            ' An existing file is read as it is; none of the defaults above are applied to it.
            DS_F1.ReadXml(fichier_config)
        End If

        DV_Config_Titre.Table = DS_F1.Config
        ' Lists only the active rows of every configuration, sorted by configuration id.
        DV_Config_Titre.RowFilter = "Activee=True"
        DV_Config_Titre.Sort = "Id_Config"
        DV_Carte_Liste.Table = DS_F1.Carte
        DV_Capteur.Table = DS_F1.Capteur
        ' Only catalogue rows whose info is 'name' are shown through DV_Capteur.
        DV_Capteur.RowFilter = "info='name'"
        DV_Capteur.Sort = "Capteur"
        DV_Capteur.Table.Columns.Add("activee", DV_Capteur.Table.Columns.GetType)

    End Sub
    ''' <summary>
    ''' Asks about each open window that is still writing a log. Cancel on any of them stops the
    ''' program from closing, while OK moves on to the next window.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim fen As MainForm
        For Each fen In LesFenetres.Values
            If fen.fichier_LogE_actif = True Then
                If MsgBox(fen.Text & " : " & sinfo(4), MsgBoxStyle.OkCancel, Nothing) = MsgBoxResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        Next
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Logo.Click
        Try
            ' siteweb may have been replaced by Traduction with the value from the resources.
            ' Process.Start opens it with the system's default handler, and a failure is ignored.
            Process.Start(siteweb)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Appends one configuration named by carte: a "Titre" row labelled, for example, "Config
    ''' Config_1", then eight rows numbered 0 to 7 for each of Digital_Output, Voltage_Ratio_Input
    ''' and Voltage_Input. That makes 25 rows in all, after which the dataset is saved. Every
    ''' channel row starts with sensor "aucun", divider 0 and the same fixed flags.
    ''' </summary>
    Private Sub Créationdelacartedebase(ByVal carte As String)

        Dim ltype As String = "Titre"
        Dim lnumero As String
        Dim llibelle As String
        Dim lcapteur As String
        Dim ldiviseur As Short
        Dim lform As Short
        Dim ldigit As Short
        Dim t_true As String
        lnumero = String.Empty
        llibelle = "Config " + carte
        lcapteur = "aucun"
        ldiviseur = 0
        lform = 2
        ldigit = 1
        t_true = True
        DS_F1.Config.AddConfigRow(carte, ltype, lnumero, llibelle, lcapteur, ldiviseur, False, True, lform, "NO", ldigit, True)
        Dim i As Short = 0
        Dim j As Short = 0
        For i = 0 To 7
            ltype = "Digital_Output"
            ' Numero is stored trimmed, "0" to "7", as Lecture_config compares it. Str's leading
            ' space stays in the label, which reads, for example, "Sortie digitale 1 (voie 0)".
            lnumero = Trim(Str(i))
            llibelle = "Sortie digitale" + Str(i + 1) + " (voie" + Str(i) + ")"
            DS_F1.Config.AddConfigRow(carte, ltype, lnumero, llibelle, lcapteur, ldiviseur, False, t_true, lform, "NO", ldigit, True)
        Next
        For i = 0 To 7
            ltype = "Voltage_Ratio_Input"
            lnumero = Trim(Str(i))
            llibelle = "Entrée ratio" + Str(i + 1) + " (voie" + Str(i) + ")"
            DS_F1.Config.AddConfigRow(carte, ltype, lnumero, llibelle, lcapteur, ldiviseur, False, t_true, lform, "NO", ldigit, True)
        Next

        For i = 0 To 7
            ltype = "Voltage_Input"
            lnumero = Trim(Str(i))
            llibelle = "Entrée tension" + Str(i + 1) + " (voie" + Str(i) + ")"
            DS_F1.Config.AddConfigRow(carte, ltype, lnumero, llibelle, lcapteur, ldiviseur, False, t_true, lform, "NO", ldigit, True)
        Next
        DS_F1.Config.AcceptChanges()
        DS_F1.WriteXml(fichier_config)
    End Sub
    ''' <summary>
    ''' Rebuilds the sensor catalogue table Capteur in this order: generic rows, a list of digital
    ''' output actions, then the ratio and voltage input sensor types. It then saves the dataset.
    ''' Lecture_config refers to entries here by their Capteur text, such as "Thermocouple",
    ''' "Strain_gage", "pression" and "aucune".
    ''' </summary>
    Private Sub Table_capteur()

        DS_F1.Capteur.Clear()
        Dim ligne As DataRow
        ligne = DS_F1.Capteur.NewRow
        ligne("Capteur") = "aucun"
        ' Among the rows built with NewRow, only the third has info "name", the value DV_Capteur
        ' filters on.
        ligne("info") = "ID"
        ligne("Type") = "Digital_Output"
        ligne("Numero") = String.Empty
        ligne("Libelle") = "Diviseur"
        ligne("Log") = "aucun log"
        ligne("Valeur") = String.Empty
        ligne("Activee") = True
        ligne("Coeff_a") = String.Empty
        ligne("Coeff_b") = String.Empty
        DS_F1.Capteur.Rows.Add(ligne)
        ligne = DS_F1.Capteur.NewRow
        ligne("Capteur") = "aucun"
        ligne("info") = "ID"
        ligne("Type") = "Voltage_Ratio_Input"
        ligne("Numero") = String.Empty
        ligne("Libelle") = String.Empty
        ligne("Log") = String.Empty
        ligne("Valeur") = String.Empty
        ligne("Activee") = True
        ligne("Coeff_a") = String.Empty
        ligne("Coeff_b") = String.Empty
        DS_F1.Capteur.Rows.Add(ligne)
        ligne = DS_F1.Capteur.NewRow
        ligne("Capteur") = "aucune"
        ligne("info") = "name"
        ligne("Type") = "Digital_Output"
        ligne("Numero") = "toutes"
        ligne("Libelle") = "Sortie"
        ligne("Log") = "Log sortie"
        ligne("Valeur") = String.Empty
        ligne("Activee") = True
        ligne("Coeff_a") = "Réglage offset (base 100)"
        ligne("Coeff_b") = "Réglage gain (base 100)"
        DS_F1.Capteur.Rows.Add(ligne)
        ligne = DS_F1.Capteur.NewRow
        ligne("Capteur") = "Relais"
        ligne("info") = "name_relais"
        ligne("Type") = "Digital_Output"
        ligne("Numero") = "toutes"
        ligne("Libelle") = "Diviseur"
        ligne("Log") = "aucun log"
        ligne("Valeur") = String.Empty
        ligne("Activee") = True
        ligne("Coeff_a") = "Coefficient a"
        ligne("Coeff_b") = "Coefficient b"
        DS_F1.Capteur.Rows.Add(ligne)
        ligne = DS_F1.Capteur.NewRow
        ligne("Capteur") = "Pression"
        ligne("info") = "name_pression"
        ligne("Type") = "Digital_Output"
        ligne("Numero") = "toutes"
        ligne("Libelle") = "Pression_bar"
        ligne("Log") = "Log pression"
        ligne("Valeur") = String.Empty
        ligne("Activee") = True
        ligne("Coeff_a") = "Réglage offset (base 100)"
        ligne("Coeff_b") = "Réglage gain (base 100)"
        DS_F1.Capteur.Rows.Add(ligne)
        ligne = DS_F1.Capteur.NewRow
        ligne("Capteur") = "-"
        ligne("info") = "name_tiret"
        ligne("Type") = "Digital_Output"
        ligne("Numero") = "toutes"
        ligne("Libelle") = "Tiret"
        ligne("Log") = "Log tiret"
        ligne("Valeur") = String.Empty
        ligne("Activee") = True
        ligne("Coeff_a") = "Coefficient a"
        ligne("Coeff_b") = "Coefficient b"
        DS_F1.Capteur.Rows.Add(ligne)

        'digital output

        DS_F1.Capteur.AddCapteurRow("Rien", "Aucune action", "Digital_Output", String.Empty, "Diviseur", "aucun log", String.Empty, True, "Parametre a", "Parametre b")
        DS_F1.Capteur.AddCapteurRow("Set0", "Allume voie 0", "Digital_Output", String.Empty, "Etat", "aucun log", String.Empty, True, "Offset voie", "Gain voie")
        DS_F1.Capteur.AddCapteurRow("Clear0", "Eteind voie 0", "Digital_Output", String.Empty, "Diviseur", "Log etat", String.Empty, True, "Seuil bas", "Seuil haut")
        DS_F1.Capteur.AddCapteurRow("Set1", "Allume voie 1", "Digital_Output", String.Empty, "Diviseur", "aucun log", String.Empty, True, "Duree on", "Duree off")
        DS_F1.Capteur.AddCapteurRow("Clear1", "Eteind voie 1", "Digital_Output", String.Empty, "Frequence", "Log frequence", String.Empty, True, "Frequence min", "Frequence max")
        DS_F1.Capteur.AddCapteurRow("Set2", "Allume voie 2", "Digital_Output", String.Empty, "Etat", "aucun log", String.Empty, True, "Coefficient a", "Coefficient b")
        DS_F1.Capteur.AddCapteurRow("Clear2", "Eteind voie 2", "Digital_Output", String.Empty, "Diviseur", "aucun log", String.Empty, True, "Duree on", "Duree off")
        DS_F1.Capteur.AddCapteurRow("Set3", "Allume voie 3", "Digital_Output", String.Empty, "Diviseur", "aucun log", String.Empty, True, "Parametre a", "Parametre b")
        DS_F1.Capteur.AddCapteurRow("Clear3", "Eteind voie 3", "Digital_Output", String.Empty, "Etat", "aucun log", String.Empty, True, "Coefficient a", "Coefficient b")
        DS_F1.Capteur.AddCapteurRow("Set4", "Allume voie 4", "Digital_Output", String.Empty, "Frequence", "Log frequence", String.Empty, True, "Frequence min", "Frequence max")
        DS_F1.Capteur.AddCapteurRow("Clear4", "Eteind voie 4", "Digital_Output", String.Empty, "Frequence", "Log frequence", String.Empty, True, "Frequence min", "Frequence max")
        DS_F1.Capteur.AddCapteurRow("Set5", "Allume voie 5", "Digital_Output", String.Empty, "Duree", "Log duree", String.Empty, True, "Duree min", "Duree max")
        DS_F1.Capteur.AddCapteurRow("Clear5", "Eteind voie 5", "Digital_Output", String.Empty, "Etat", "aucun log", String.Empty, True, "Coefficient a", "Coefficient b")
        DS_F1.Capteur.AddCapteurRow("Set6", "Allume voie 6", "Digital_Output", String.Empty, "Cycle", "aucun log", String.Empty, True, "Palier a", "Palier b")
        DS_F1.Capteur.AddCapteurRow("Clear6", "Eteind voie 6", "Digital_Output", String.Empty, "Palier", "Log palier", String.Empty, True, "Palier a", "Palier b")
        DS_F1.Capteur.AddCapteurRow("Set7", "Allume voie 7", "Digital_Output", String.Empty, "Rampe", "Log rampe", String.Empty, True, "Palier a", "Palier b")
        DS_F1.Capteur.AddCapteurRow("Clear7", "Eteind voie 7", "Digital_Output", String.Empty, "Attente", "aucun log", String.Empty, True, "Palier a", "Palier b")
        DS_F1.Capteur.AddCapteurRow("Pulse0", "Impulsion voie 0", "Digital_Output", String.Empty, "Impulsion", "Log impulsion", String.Empty, True, "Impulsion a", "Impulsion b")
        DS_F1.Capteur.AddCapteurRow("Pulse1", "Impulsion voie 1", "Digital_Output", String.Empty, "Sequence", "Log sequence", String.Empty, True, "Impulsion a", "Impulsion b")
        DS_F1.Capteur.AddCapteurRow("Pulse2", "Impulsion voie 2", "Digital_Output", String.Empty, "Diviseur", "aucun log", String.Empty, True, "Impulsion a", "Impulsion b")
        DS_F1.Capteur.AddCapteurRow("Pulse3", "Impulsion voie 3", "Digital_Output", String.Empty, "Alarme", "aucun log", String.Empty, True, "Alarme a", "Alarme b")
        DS_F1.Capteur.AddCapteurRow("Pulse4", "Impulsion voie 4", "Digital_Output", String.Empty, "Diviseur", "aucun log", String.Empty, True, "Duree on", "Duree off")
        DS_F1.Capteur.AddCapteurRow("Pulse5", "Impulsion voie 5", "Digital_Output", String.Empty, "Compteur", "Log compteur", String.Empty, True, "Comptage", "Comptage")
        DS_F1.Capteur.AddCapteurRow("Pulse6", "Impulsion voie 6", "Digital_Output", String.Empty, "Minuterie", "Log minuterie", String.Empty, True, "Minuterie a", "Minuterie b")

        'Voltage_Ratio_Input

        ligne = DS_F1.Capteur.NewRow
        ligne("Capteur") = "Thermocouple"
        ligne("info") = "nom_thermocouple"
        ligne("Type") = "Voltage_Ratio_Input"
        ligne("Numero") = "Thermocouple"
        ligne("Libelle") = "Diviseur"
        ligne("Log") = String.Empty
        ligne("Valeur") = String.Empty
        ligne("Activee") = True
        DS_F1.Capteur.Rows.Add(ligne)
        ligne = DS_F1.Capteur.NewRow
        ligne("Capteur") = "Strain_gage"
        ligne("info") = "nom_strain_gage"
        ligne("Type") = "Voltage_Ratio_Input"
        ligne("Numero") = "Strain_gage"
        ligne("Libelle") = String.Empty
        ligne("Log") = String.Empty
        ligne("Valeur") = String.Empty
        ligne("Activee") = True
        DS_F1.Capteur.Rows.Add(ligne)

        'voltage Input

        ligne = DS_F1.Capteur.NewRow
        ligne("Capteur") = "pression"
        ligne("info") = "nom_pression"
        ligne("Type") = "Voltage_Input"
        ligne("Numero") = "Strain_gage"
        ligne("Libelle") = String.Empty
        ligne("Log") = String.Empty
        ligne("Valeur") = String.Empty
        ligne("Activee") = True
        DS_F1.Capteur.Rows.Add(ligne)

        ' Saved here and again by each Créationdelacartedebase call during first-run setup.
        DS_F1.WriteXml(fichier_config)
    End Sub

    ''' <summary>
    ''' Closing the board is tried only when it reports being attached. Any error is ignored so the
    ''' form still closes, which goes through Form1_Closing.
    ''' </summary>
    Private Sub Quitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Quitter.Click
        Try
            If Board.Attached Then
                Board.close()
            End If
        Catch ex As Exception

        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns one or more XML logs into hourly figures per channel. It merges the chosen files into
    ''' one Log table, sorts it by time, then walks each digital output and each voltage ratio
    ''' input, channels 0 to 7, adding one output row per hour boundary crossed. The result is
    ''' headed by one row naming each input file and is written to the first selected path, with "~"
    ''' replaced by "_".
    ''' </summary>
    Private Sub OpenFileDialog()
        Dim var1 As Double
        Dim dtsoutparam As Dataset3
        Dim dts3 As Dataset3
        Dim debutvarsec As Date
        Dim increment As Date
        Dim debutincrem As Date
        Dim time As System.TimeSpan
        Dim boucle As Boolean
        Dim fileName As String = String.Empty
        Me.OpenFileDialog1.Filter = sinfo(12)
        Me.OpenFileDialog1.FilterIndex = 1
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.FileName = String.Empty
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.ShowDialog()
        fileName = Me.OpenFileDialog1.FileName
        dts3 = New Dataset3
        Dim datev As DataView
        Dim driver As Dataset3.LogRow
        Dim ladate00 As Date
        Dim lebcle As DataRowView
        Dim nombreficlu As Short
        Dim compteur As Integer
        Dim mytableformatted As DataTable
        Dim tab112 As New DataTable
        tab112 = dts3.Log
        ' Cancelling the dialog leaves FileName empty and ends here, before any file is read.
        If fileName = String.Empty Then Exit Sub
        nombreficlu = Me.OpenFileDialog1.FileNames.GetLength(0)

        For i As Short = 0 To nombreficlu - 1
            dts3.Log.ReadXml(Me.OpenFileDialog1.FileNames(i))
        Next

        ' Expression column that converts the text of ladate to Date, so the view sorts by time
        ' rather than by text.
        dts3.Log.Columns.Add("ladate0", GetType(Date), "ladate")

        datev = New DataView(dts3.Log)
        datev.Table = dts3.Log
        datev.Sort = "ladate0 ASC"

        compteur = 0
        Dim var2 As Double = 0
        Dim voieaenregistrer As String = String.Empty
        var1 = 0
        boucle = True
        dtsoutparam = New Dataset3
        mytableformatted = New DataTable

        dtsoutparam.Log.Columns.Add("name")
        mytableformatted = dtsoutparam.Log
        ' One header row per input file, holding its full path in the added name column.
        For voie As Short = 0 To nombreficlu - 1
            driver = dtsoutparam.Log.Rows.Add()
            driver.Ladate = Now.ToString("G")
            driver.Libelle = "Nom"
            driver.Item("name") = Me.OpenFileDialog1.FileNames(voie).ToString
        Next

        For compteur2 As Short = 0 To 7

            ' datev(0) needs at least one row; the state is reset before each channel.
            lebcle = datev(0)
            ladate00 = lebcle("ladate")
            boucle = True
            var1 = 0
            var2 = 0
            ' Time-weighted hourly mean for a digital output. The first hour after the channel's
            ' first row is skipped, then each value is weighted by the seconds it was held.
            ' Example: a first row at 10:00 with value 1 opens the window 11:00 to 12:00. A row at
            ' 11:30 with value 0 adds 1800 s × 1, and a row at 12:15 adds 1800 s × 0 up to 12:00.
            ' So 1800 / 3600 = 0.5 is written for 12:00, and counting restarts from 12:00.
            For Each lebcle In datev
                If (lebcle("voie") = ("Digital_Output" & Trim(Str(compteur2)))) Then
                    ladate00 = lebcle("ladate")
                    If boucle = True Then
                        ' The date is turned into text and back, which keeps whole seconds only.
                        debutvarsec = ladate00.AddHours(1).ToString("yyyy/MM/dd HH:mm:ss")
                        increment = ladate00.AddHours(2).ToString("yyyy/MM/dd HH:mm:ss")
                        debutincrem = debutvarsec
                        voieaenregistrer = lebcle("valeur")
                        boucle = False
                    ElseIf ladate00 <= debutvarsec Then
                        voieaenregistrer = lebcle("valeur")
                    Else
                        If ladate00 < increment Then
                            time = ladate00 - debutincrem
                            var1 = var1 + (time.TotalSeconds * Val(voieaenregistrer))
                            debutincrem = ladate00
                            voieaenregistrer = lebcle("valeur")
                            var2 = var2 + time.TotalSeconds
                        Else
                            time = increment - debutincrem
                            var1 = var1 + (time.TotalSeconds * Val(voieaenregistrer))
                            var2 = var2 + time.TotalSeconds
                            var1 = var1 / 3600
                            ' Writes one row per window boundary passed. Further hours with no row
                            ' for this channel get the held value, since var1 is reset to it after
                            ' each row written.
                            Do While ladate00 > increment
                                driver = dtsoutparam.Log.Rows.Add()
                                driver.Ladate = increment.ToString("yyyy/MM/dd HH:mm:ss")
                                driver.Libelle = lebcle("libelle")
                                driver.Voie = lebcle("voie")
                                driver.Valeur = var1.ToString("N9")
                                driver.Item("name") = "du " + debutvarsec.ToString + "  au  " + increment.ToString
                                debutvarsec = debutvarsec.AddHours(1).ToString("yyyy/MM/dd HH:mm:ss")
                                increment = increment.AddHours(1).ToString("yyyy/MM/dd HH:mm:ss")
                                debutincrem = debutvarsec
                                var1 = Val(voieaenregistrer)
                            Loop
                            ' Counting restarts at the new window start, with the value held up to
                            ' this row.
                            time = ladate00 - debutvarsec
                            var1 = time.TotalSeconds * Val(voieaenregistrer)
                            var2 = time.TotalSeconds
                            voieaenregistrer = lebcle("valeur")
                            debutincrem = ladate00

                        End If
                    End If
                End If
            Next

        Next
        For compteur2 As Short = 0 To 7

            lebcle = datev(0)
            ladate00 = lebcle("ladate")
            boucle = True
            var1 = 0
            var2 = 0
            For Each lebcle In datev
                ' For ratio inputs, the hourly figure is the change from the held value to this
                ' row's value, times the seconds since the last recorded row, over 3600. After the
                ' first hour written in the loop, the elapsed time is reset to zero, so further
                ' hours get 0. Rows inside the current window leave the state unchanged.
                If (lebcle("voie") = ("Voltage_Ratio_Input" & Trim(Str(compteur2)))) Then
                    ladate00 = lebcle("ladate")
                    If boucle = True Then
                        debutvarsec = ladate00.AddHours(1).ToString("yyyy/MM/dd HH:mm:ss")
                        increment = ladate00.AddHours(2).ToString("yyyy/MM/dd HH:mm:ss")
                        debutincrem = debutvarsec
                        voieaenregistrer = lebcle("valeur")
                        boucle = False
                    ElseIf ladate00 <= debutvarsec Then
                        voieaenregistrer = lebcle("valeur")
                        debutincrem = ladate00
                    ElseIf ladate00 > increment Then
                        time = ladate00 - debutincrem
                        var1 = (lebcle("valeur") - Val(voieaenregistrer)) * time.TotalSeconds / 3600
                        Do While ladate00 > increment
                            driver = dtsoutparam.Log.Rows.Add()
                            driver.Ladate = increment.ToString("yyyy/MM/dd HH:mm:ss")
                            driver.Libelle = lebcle("libelle")
                            driver.Voie = lebcle("voie")
                            driver.Valeur = var1.ToString("N9")
                            driver.Item("name") = "du " + debutvarsec.ToString + "  au  " + increment.ToString
                            debutvarsec = debutvarsec.AddHours(1).ToString("yyyy/MM/dd HH:mm:ss")
                            increment = increment.AddHours(1).ToString("yyyy/MM/dd HH:mm:ss")
                            voieaenregistrer = lebcle("valeur")
                            debutincrem = ladate00
                            time = ladate00 - debutincrem
                            var1 = (lebcle("valeur") - Val(voieaenregistrer)) * time.TotalSeconds / 3600

                        Loop
                        voieaenregistrer = lebcle("valeur")
                        debutincrem = ladate00
                        time = ladate00 - debutincrem
                        var1 = (lebcle("valeur") - Val(voieaenregistrer)) * time.TotalSeconds / 3600

                    End If

                End If
            Next

        Next
        ' Without a "~" in the name, this is the first selected input file, which is then
        ' overwritten.
        fileName = Replace(fileName, "~", "_", 1, -1, CompareMethod.Binary)
        mytableformatted.WriteXml(fileName)
        dtsoutparam.Log.Clear()
        dtsoutparam.Dispose()
        dts3.Log.Clear()
        dts3.Dispose()


    End Sub

    ''' <summary>
    ''' Each tick sends one test mail; the interval is set in ChargeConfig_applique.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Envoi_mail()

    End Sub

    ''' <summary>
    ''' Builds a mail from the stored sender, recipient and SMTP server. Subject and body are
    ''' translated text followed by the current time formatted with sinfo(8). SendAsync returns at
    ''' once, and errors raised while building or starting the send are ignored.
    ''' </summary>
    Private Sub Envoi_mail()
        Dim uneadressemail As Net.Mail.MailMessage

        Dim client_smtp As Net.Mail.SmtpClient
        Try
            uneadressemail = New Net.Mail.MailMessage(Adresse_mail_Exp, Adresse_mail_Dest)
            client_smtp = New Net.Mail.SmtpClient(Serveur_smtp)

            uneadressemail.Subject = sinfo(7) + Date.Now.ToString(sinfo(8))
            uneadressemail.BodyEncoding = Encoding.UTF8
            uneadressemail.Body = sinfo(9) + Date.Now.ToString(sinfo(8))

            client_smtp.SendAsync(uneadressemail, Nothing)
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Shows the validation dialog modally at a fixed position.
    ''' </summary>
    Private Sub VersionIllimitéeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionIllimitéeToolStripMenuItem.Click
        Validation.Top = 100
        Validation.Left = 100
        Validation.WindowState = FormWindowState.Normal
        Validation.ShowDialog()
    End Sub

    Private Sub NouvelEssaiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' The timer is stopped while Verif_Licence runs, since that check may open modal dialogs. It
    ''' is then restarted with a random interval of 50,000 to 59,999 ms from RandomInt.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Timer3.Stop()
        Verif_Licence()
        Me.Timer3.Interval = RandomInt(50000, 60000)
        Me.Timer3.Start()
    End Sub

    ''' <summary>
    ''' Periodic licence check. It rebuilds MachineId, rereads the key and user id, and compares
    ''' them the same way Form1_Load does. Only a full match of key, machine and user returns early.
    ''' Every other case turns on Versiondemo, hides all interface windows through Deconnexion and
    ''' reaches the common tail. The tail stores Licence "DEMO" and, unless the validation dialog is
    ''' already open, stops the test mail, shows that dialog modally and closes this form.
    ''' </summary>
    Private Sub Verif_Licence()

        Liste_IdMat()
        Dim Cle_Reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Chemin_HKCU, True)
        ClefReg = Cle_Reg.GetValue("clef_licence", String.Empty)

        IdUser = Cle_Reg.GetValue("id_user", String.Empty)


        ' With no key or no user id, Licence is first set to "VIRGIN" and then overwritten with
        ' "DEMO" in the tail.
        If ClefReg = String.Empty Or IdUser = String.Empty Then
            Try
                Cle_Reg.SetValue("Licence", "VIRGIN")
                Cle_Reg.Flush()
            Catch ex As Exception
            End Try
            Versiondemo = True
            Deconnexion()

        ElseIf codage(melange(MachineId, lettres(UCase(Scramble(IdUser)), 10)), 7) = ClefReg Then
            Try
                Cle_Reg.SetValue("Licence", "DEMO")
                Cle_Reg.Flush()
            Catch ex As Exception
            End Try
            Cle_Reg.Close()
            Exit Sub

        ElseIf lettres(UCase(Scramble(IdUser)), 10) = Tri_Iduser(decodage(ClefReg, 7)) Then
            Versiondemo = True
            Deconnexion()
            Try
                Cle_Reg.SetValue("Licence", "DEMO")
                Cle_Reg.Flush()
            Catch ex As Exception
            End Try

            If Validation.Visible = False Then
                MsgBox(sinfo(10))
                Me.Timer2.Stop()

                Validation.ShowDialog()
                Me.Close()
            End If

        Else
            Versiondemo = True
            Deconnexion()

        End If

        Try
            Cle_Reg.SetValue("Licence", "DEMO")
            Cle_Reg.Flush()
        Catch ex As Exception
        End Try
        Cle_Reg.Close()

        If Validation.Visible = False Then
            MsgBox(sinfo(11))
            Me.Timer2.Stop()

            Validation.ShowDialog()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hides every interface window and removes its entry from the window menu, then disables the
    ''' connection menus and the window menu. The windows stay in LesFenetres, so they keep their
    ''' keys and their board objects.
    ''' </summary>
    Private Sub Deconnexion()

        Dim lafenetre As MainForm

        For Each lafenetre In LesFenetres.Values
            Me.FenêtresToolStripMenuItem.DropDownItems.RemoveByKey(lafenetre.Name.ToString)
            lafenetre.Hide()

        Next

        Me.ConnexionToolStripMenuItem.Enabled = False
        Me.Cnx_Locale.Enabled = False
        Me.FenêtresToolStripMenuItem.Enabled = False
    End Sub


    Private Sub LicenceToolStripMenuItem1_Click()


    End Sub

    ''' <summary>
    ''' Builds the machine fingerprint from WMI data. It starts with the version and core count of
    ''' the first processor. While the collected text is shorter than 1000 characters, it adds the
    ''' MAC address and name of the first adapter whose NetConnectionStatus is 0, then one more
    ''' scripted step. Each step swallows its own errors, so a step that fails adds nothing.
    ''' </summary>
    Private Sub Liste_IdMat()
        MachineId = String.Empty

        Try
            Dim Searcher As New System.Management.ManagementObjectSearcher("root/CIMV2", "Select * from Win32_Processor")

            For Each oReturn As System.Management.ManagementObject In Searcher.Get()
                MachineId += oReturn.GetPropertyValue("Version")
                MachineId += oReturn.GetPropertyValue("NumberOfCores")
                Exit For
            Next
        Catch ex As Exception
        End Try
        Try
            ' Sets Macad from the first adapter configuration that passes the IPEnabled test and
            ' has a MAC address; this value is not added to MachineId.
            Dim Searcher As New System.Management.ManagementObjectSearcher("root/CIMV2", "Select * from Win32_NetworkAdapterConfiguration")

            For Each oReturn As System.Management.ManagementObject In Searcher.Get()
                If oReturn.GetPropertyValue("IPEnabled") = 2 Then
                    If Not oReturn.GetPropertyValue("macaddress") Is Nothing Then
                        Macad = oReturn.GetPropertyValue("macaddress")
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
        End Try


        If Len(MachineId) < 1000 Then
            Try
                Dim Searcher As New System.Management.ManagementObjectSearcher("root/CIMV2", "Select * from Win32_NetworkAdapter")

                For Each oReturn As System.Management.ManagementObject In Searcher.Get()
                    If oReturn.GetPropertyValue("NetConnectionStatus") = 0 Then
                        MachineId += oReturn.GetPropertyValue("MACAddress").ToString
                        MachineId += oReturn.GetPropertyValue("Name")
                        Exit For
                    End If

                Next
            Catch ex As Exception
            End Try
        End If

        If Len(MachineId) < 1000 Then
            Try
                Dim shell As Object
                Dim shellobj2 As Object
                shell = CreateObject("Wscript.shell", String.Empty)
                shellobj2 = shell.run(shell.ExpandEnvironmentStrings("cscript %systemroot%/system32/slmgr.vbs -dlv"))
                MachineId += shellobj2.NumberOfCores.ToString
            Catch ex As Exception
            End Try
        End If
        MachineId += String.Empty
        ' Scramble gives 64 uppercase hex characters. lettres keeps A to F and shifts each digit
        ' by tens into a letter, so '0' (48) becomes 'D' (68) and '9' (57) becomes 'M' (77). It
        ' stops at ten, so MachineId is always ten letters long.
        MachineId = lettres(UCase(Scramble(MachineId)), 10)
    End Sub
    ''' <summary>
    ''' Returns a whole number from min to max - 1. Rnd is below 1, so Int(Rnd × (max - min)) lies
    ''' between 0 and max - min - 1. Randomize reseeds from the system timer on every call.
    ''' </summary>
    Public Function RandomInt(ByVal min As Integer, ByVal max As Integer) As Integer
        Randomize()
        Return min + Int(Rnd() * (max - min)).ToString
    End Function
    ''' <summary>
    ''' Reversible letter shift used for licence keys. In each of ten passes, every character is
    ''' lowered by its left neighbour's code mod 10, the first character using its right neighbour
    ''' instead. Codes below 65 ('A') wrap up by 26. Changes are made in place, so each character
    ''' sees its neighbour as already changed in this pass. Example: 'A' (65) after 'C' (67) becomes
    ''' 58, wrapped to 84, 'T'. The text needs at least two characters, and an empty one is returned
    ''' unchanged.
    ''' </summary>
    Public Function codage(ByVal texteacoder As String, ByVal type As Integer) As String
        Dim tampon As String = String.Empty
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim carnum As Integer
        k = type

        For j = 1 To 10

            For i = 1 To Len(texteacoder)
                If (i = 1) Then
                    carnum = Asc(Mid(texteacoder, i, 1)) - (Asc(Mid(texteacoder, i + 1, 1)) Mod 10)
                Else
                    carnum = Asc(Mid(texteacoder, i, 1)) - (Asc(Mid(texteacoder, i - 1, 1)) Mod 10)
                End If

                If (carnum < 65) Then
                    carnum = 90 - (64 - carnum)
                End If

                Mid(texteacoder, i, 1) = Chr(carnum).ToString
            Next
        Next
        Return texteacoder
    End Function
    ''' <summary>
    ''' Undoes codage. The passes run from the last character to the first and add the neighbour's
    ''' code mod 10 instead of subtracting it, wrapping codes above 90 ('Z') down by 26. Going
    ''' backwards, each character still sees its left neighbour encoded, as in codage, while
    ''' position 1 sees position 2 already restored. Example: 'T' (84) after 'C' gives 84 + 7 = 91,
    ''' wrapped to 65, 'A'.
    ''' </summary>
    Public Function decodage(ByVal texteacoder As String, ByVal type As Integer) As String
        Dim tampon As String = String.Empty
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim carnum As Integer
        k = type

        For j = 1 To 10
            For i = Len(texteacoder) To 1 Step -1
                If (i = 1) Then
                    carnum = Asc(Mid(texteacoder, i, 1)) + (Asc(Mid(texteacoder, i + 1, 1)) Mod 10)
                Else
                    carnum = Asc(Mid(texteacoder, i, 1)) + (Asc(Mid(texteacoder, i - 1, 1)) Mod 10)
                End If

                If (carnum > 90) Then
                    carnum = 64 + (carnum - 90)
                End If
                Mid(texteacoder, i, 1) = Chr(carnum).ToString
            Next
        Next
        Return texteacoder
    End Function
    ''' <summary>
    ''' Interleaves two strings character by character for the length of data1, so melange("ABC",
    ''' "xyz") gives "AxByCz". Where data2 runs out, Mid returns an empty string and the remaining
    ''' characters of data1 follow one after another.
    ''' </summary>
    Public Function melange(ByVal data1 As String, ByVal data2 As String) As String
        Dim contenu As String = String.Empty
        For i As Integer = 1 To Len(data1)
            contenu = contenu + Mid(data1, i, 1) + Mid(data2, i, 1)
        Next
        Return contenu
    End Function
    ''' <summary>
    ''' Keeps the characters at even positions, which after melange are those of the second string:
    ''' Tri_Iduser("AxByCz") gives "xyz".
    ''' </summary>
    Public Function Tri_Iduser(ByVal data1 As String) As String
        Dim contenu As String = String.Empty
        For i As Integer = 2 To Len(data1) Step 2
            contenu += Mid(data1, i, 1)
        Next
        Return contenu
    End Function
    ''' <summary>
    ''' Keeps characters whose code is 65 to 122 and raises any code of 64 or less in steps of 10
    ''' until it passes 64. Codes of 123 and above are kept as they are, and collection stops at
    ''' longueur characters. Example: '3' (51) becomes 61 and then 71, 'G'. Input shorter than
    ''' longueur gives a shorter result.
    ''' </summary>
    Public Function lettres(ByVal texteacoder As String, ByVal longueur As Integer) As String
        Dim i As Integer
        Dim carnum As Integer
        lettres = String.Empty
        For i = 1 To Len(texteacoder)
            If (Asc(Mid(texteacoder, i, 1))) > 64 And (Asc(Mid(texteacoder, i, 1))) < 123 Then
                lettres += Mid(texteacoder, i, 1)
            Else
                carnum = Asc(Mid(texteacoder, i, 1))
                Do While (carnum <= 64 And carnum < 123)
                    carnum += 10
                Loop
                lettres += Chr(carnum)
            End If
            If Len(lettres) = longueur Then
                Exit For
            End If
        Next
        Return lettres
    End Function

    ''' <summary>
    ''' SHA-256 of the UTF-8 bytes as 64 uppercase hexadecimal characters; the same text always
    ''' gives the same result, which the licence comparison depends on.
    ''' </summary>
    Private Function Scramble(ByVal theText As String) As String
        Dim i As Integer
        Dim builder As StringBuilder
        Dim objsha256 As New SHA256Managed()
        Dim bvar As Byte() = Encoding.UTF8.GetBytes(theText)
        Dim hash__1 As Byte() = objsha256.ComputeHash(bvar)
        objsha256.Clear()
        builder = New StringBuilder()
        For i = 0 To hash__1.Length - 1
            builder.Append(hash__1(i).ToString("X2"))
        Next
        Return builder.ToString()
    End Function

    ''' <summary>
    ''' Same as Scramble but with SHA-1, giving 40 hexadecimal characters.
    ''' </summary>
    Private Function Scrambl(ByVal theText As String) As String
        Dim i As Integer
        Dim sBuilder As StringBuilder
        Dim sha1 As SHA1Managed = New SHA1Managed()
        Dim data() As Byte = Encoding.UTF8.GetBytes(theText)
        Dim result() As Byte = sha1.ComputeHash(data)
        sha1.Clear()
        sBuilder = New StringBuilder()

        For i = 0 To result.Length - 1
            ' Change int to 2-digit hex string.
            sBuilder.Append(result(i).ToString("X2"))
        Next i

        ' Return the hexadecimal string.
        Return sBuilder.ToString()
    End Function

    ''' <summary>
    ''' Same as Scramble but with MD5, giving 32 hexadecimal characters.
    ''' </summary>
    Private Function Scra(ByVal theText As String) As String
        Dim i As Integer
        Dim oMD5Hasher As System.Security.Cryptography.MD5CryptoServiceProvider = New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim sBuilder As StringBuilder
        ' Compute the hash for the given string.
        Dim data() As Byte = System.Text.Encoding.UTF8.GetBytes(theText)
        Dim result() As Byte = oMD5Hasher.ComputeHash(data)

        oMD5Hasher.Clear()
        sBuilder = New StringBuilder()

        For i = 0 To result.Length - 1
            ' Change int to 2-digit hex string.
            sBuilder.Append(result(i).ToString("X2"))
        Next i

        ' Return the hexadecimal string.
        Return sBuilder.ToString()
    End Function

    ''' <summary>
    ''' Concatenates XML logs. The schema comes from the first selected file, the rows of every file
    ''' are read into that one table, and files that fail to read are skipped. The merged table is
    ''' written to the first selected path with "~" replaced by "_", so without a "~" it overwrites
    ''' that file.
    ''' </summary>
    Private Sub LectureDunLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConcaténationDeXMLToolStripMenuItem.Click
        Dim dts As DataSet
        Dim fileName As String = String.Empty
        Me.OpenFileDialog1.Filter = sinfo(12)
        Me.OpenFileDialog1.FilterIndex = 1
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.FileName = String.Empty
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.ShowDialog()
        fileName = Me.OpenFileDialog1.FileName
        If fileName = String.Empty Then Exit Sub
        dts = New DataSet

        Dim nombreficlu As Short
        Dim tab111 As New DataTable
        Dim i As Short
        dts.ReadXmlSchema(Me.OpenFileDialog1.FileNames(0))
        tab111 = dts.Tables(0)
        nombreficlu = Me.OpenFileDialog1.FileNames.GetLength(0)
        For i = 0 To nombreficlu - 1
            Try
                tab111.ReadXml(Me.OpenFileDialog1.FileNames(i))
            Catch ex As Exception

            End Try
        Next
        fileName = Replace(fileName, "~", "_", 1, -1, CompareMethod.Binary)
        tab111.WriteXml(fileName)
        tab111.Clear()
        tab111.Dispose()
    End Sub

    Private Sub PhidgetManager_Attach(ByVal sender As Object, ByVal e As Phidgets.Events.AttachEventArgs) Handles PhidgetManager.Attach

    End Sub

    Private Sub PhidgetManager_Detach(ByVal sender As Object, ByVal e As Phidgets.Events.DetachEventArgs) Handles PhidgetManager.Detach

    End Sub

    Private Sub PhidgetManager_ServerConnect(ByVal sender As Object, ByVal e As Phidgets.Events.ServerConnectEventArgs) Handles PhidgetManager.ServerConnect

    End Sub

    Private Sub PhidgetManager_ServerDisconnect(ByVal sender As Object, ByVal e As Phidgets.Events.ServerDisconnectEventArgs) Handles PhidgetManager.ServerDisconnect

    End Sub


    ''' <summary>
    ''' 621355968000000000 ticks is midnight on 1 January 1970, so this inverts DateToStamp: a stamp
    ''' of 86400 gives 2 January 1970.
    ''' </summary>
    Public Function StampToDate(ByVal vnStamp As Long) As Date
        ' convert the type long to a date based on Ticks
        Return DateAdd("s", vnStamp, New Date(621355968000000000))
    End Function
    ''' <summary>
    ''' Whole seconds from 1 January 1970 to the given date, with no time-zone conversion.
    ''' </summary>
    Public Function DateToStamp(ByVal vdDate As Date) As Long

        DateToStamp = DateDiff("s", #1/1/1970#, vdDate)
    End Function

    ''' <summary>
    ''' Creates and shows a new MainForm titled sinfo(13) followed by the card text, and stores it
    ''' in LesFenetres. It adds a menu entry for the window here and in each other open window, all
    ''' wired to Focus_Fenetre, then returns the key so the caller can open the board.
    ''' </summary>
    Public Function affiche_interface(ByVal Carte As String) As String
        ' Static, so numbers keep rising for the program's lifetime and keys are never reused;
        ' SortedList.Add would throw on a repeated key.
        Static numerofenetre As Integer = 1
        Dim tndf As String
        tndf = "Interface_" + numerofenetre.ToString()

        LesFenetres.Add(tndf, New MainForm)

        LesFenetres(tndf).Name = tndf
        LesFenetres(tndf).Text = sinfo(13) + Carte
        LesFenetres(tndf).Show()
        Dim affichage_onglet As ToolStripItem
        Dim FenetreLocal As MainForm
        Me.FenêtresToolStripMenuItem.Enabled = True
        affichage_onglet = Me.FenêtresToolStripMenuItem.DropDownItems.Add(LesFenetres(tndf).Name, Nothing, AddressOf Focus_Fenetre)

        affichage_onglet.Name = LesFenetres(tndf).Name.ToString()
        affichage_onglet.Text = LesFenetres(tndf).Text.ToString()

        For Each FenetreLocal In LesFenetres.Values
            If tndf <> FenetreLocal.Name Then
                affichage_onglet = FenetreLocal.Menu_fenetres.DropDownItems.Add(tndf, Nothing, AddressOf Focus_Fenetre)
                affichage_onglet.Name = tndf
                affichage_onglet.Text = sinfo(13) + Carte
            End If
        Next
        numerofenetre += 1
        Return tndf
    End Function
    ''' <summary>
    ''' Menu entries carry the window key in Name. An entry whose text equals this form's name
    ''' restores this form; any other entry is looked up in LesFenetres by its Name.
    ''' </summary>
    Public Sub Focus_Fenetre(ByVal sender As Object, ByVal e As System.EventArgs)

        If sender.ToString() = Me.Name Then
            Me.WindowState = FormWindowState.Normal
            Me.Focus()
        Else
            LesFenetres(sender.Name.ToString).WindowState = FormWindowState.Normal
            LesFenetres(sender.Name.ToString).Focus()
        End If
    End Sub

#Region "phidget"

    Private Sub erreur_Phidgets_Error(ByVal sender As Object, ByVal e As Phidgets.Events.ErrorEventArgs)


    End Sub

    ''' <summary>
    ''' Opens a board attached to this computer. The Cnx_Locale item connects at once to any board.
    ''' The other item first shows FenetredeConnexion and uses its card number, where 0 or an empty
    ''' field means any board. Phidget errors are reported by code, and the window is then passed to
    ''' cartedemonnage.
    ''' </summary>
    Private Sub ConnexionLocaleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocaleToolStripMenuItem.Click, Cnx_Locale.Click
        FenetredeConnexion.local_cnx = True
        Dim local As Boolean = False
        If sender.Name = "Cnx_Locale" Then
            FenetredeConnexion.go_cnx = True
            local = True

        Else
            FenetredeConnexion.ShowDialog()
        End If

        If FenetredeConnexion.go_cnx = True Then

            Dim launched As String
            Dim tndf As String

            If Val(FenetredeConnexion.Carte.Text) = 0 Or local = True Then
                launched = affiche_interface(sinfo(14))
                LesFenetres(launched).Com_local = False
                LesFenetres(launched).Board.open()
            Else

                tndf = affiche_interface(FenetredeConnexion.Carte.Text)
                Try

                    LesFenetres(tndf).Com_local = False
                    LesFenetres(tndf).Board.open(CInt(FenetredeConnexion.Carte.Text))

                Catch ex As Phidgets.PhidgetException
                    Dim title As String = "Phidget Exception"
                    Dim Code As Integer = ex.Code

                    ' Codes 8 and 32770 also close the board again; the other codes only show a
                    ' message.
                    If (Code = 8) Then
                        MessageBox.Show(sinfo(15) + " : le canal est occupé, un deuxieme logiciel doit etre connecté ou l'autodetect doit etre coché", title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        LesFenetres(tndf).Board.close()
                    ElseIf (Code = 12) Then
                        MessageBox.Show(sinfo(16), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ElseIf (Code = 32769) Then
                        MessageBox.Show(sinfo(17), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ElseIf (Code = 32770) Then
                        MessageBox.Show(sinfo(18), title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        LesFenetres(tndf).Board.close()
                    Else
                        MessageBox.Show("Erreur sur " + sender.ToString() + " Description : " + ex.Description + " Code : " + ex.Code.ToString + " Type : " + ex.Type.ToString + ".", title, MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End If
                    LesFenetres(tndf).cartedemonnage()


                Catch ex As Exception

                    MessageBox.Show("Erreur : " + ex.Data.ToString + " Message : " + ex.Message.ToString + ".", "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens a board through a network server, using the address, port and password typed in
    ''' FenetredeConnexion; card number 0 opens it without a serial number.
    ''' </summary>
    Private Sub ConnexionRéseauToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RéseauToolStripMenuItem.Click
        FenetredeConnexion.local_cnx = False
        FenetredeConnexion.ShowDialog()

        If FenetredeConnexion.go_cnx = True Then
            ' Refuses a new try within 25 seconds of the last card-menu attempt. It then resets
            ' the time with Nothing, so the next attempt passes this check.
            If DateDiff(DateInterval.Second, Tentative_cnx_reseau, Now) < 25 Then
                MsgBox(sinfo(19))
                Exit Sub
            End If

            Tentative_cnx_reseau = Nothing

            ' An empty address or a port below 1 stops here, before any window is created.
            If (FenetredeConnexion.IP.Text.Length < 1) Or (Val(FenetredeConnexion.Port.Text.ToString) < 1) Then
                MsgBox(sinfo(20))
                Exit Sub
            End If

            Dim tndf As String

            If Val(FenetredeConnexion.Carte.Text) = 0 Then
                tndf = affiche_interface(sinfo(21))
                LesFenetres(tndf).Com_local = True

                LesFenetres(tndf).Board.open(FenetredeConnexion.IP.Text, CInt(FenetredeConnexion.Port.Text), FenetredeConnexion.mdp.Text)
            Else

                tndf = affiche_interface(FenetredeConnexion.Carte.Text)
                LesFenetres(tndf).Com_local = True

                LesFenetres(tndf).Board.open(Val(FenetredeConnexion.Carte.Text), FenetredeConnexion.IP.Text, CInt(FenetredeConnexion.Port.Text), FenetredeConnexion.mdp.Text)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a simulated interface; the static counter gives each one a distinct title.
    ''' </summary>
    Private Sub NouvelleFenetreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimuléeToolStripMenuItem.Click
        Dim tndf As String
        Static compteur As Integer = 0

        compteur += 1

        tndf = affiche_interface(sinfo(22) + compteur.ToString)
        LesFenetres(tndf).Simule_connexion_Click()

    End Sub

    ''' <summary>
    ''' Connects the card chosen in the Connexion menu. sender.ToString gives the item text, the
    ''' card name, which must match a Carte row and is also passed to CInt as the board serial
    ''' number. All checks run before any window is created: remote cards need a port above 0, and
    ''' no open window may carry the same title. Remote attempts must also be 25 seconds apart and
    ''' need an address.
    ''' </summary>
    Public Sub Connexion_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lacarte As Dataset1.CarteRow = DS_F1.Carte.FindBycarte(sender.ToString())
        If lacarte Is Nothing Then
            MessageBox.Show(sinfo(23), sinfo(24))
            Exit Sub
        End If
        If lacarte("Locale") = False And Val(lacarte.Port) <= 0 Then
            MessageBox.Show(sinfo(25), sinfo(24))
            Exit Sub
        End If

        Dim tndf As String
        Dim lafenetre As MainForm

        For Each lafenetre In LesFenetres.Values
            ' A window already carrying the title this card would get means the card is open.
            If sinfo(13) + sender.ToString() = lafenetre.Text Then
                MessageBox.Show(sinfo(26), sinfo(27))
                Exit Sub
            End If
        Next

        If lacarte("Locale") = False Then
            If DateDiff(DateInterval.Second, Tentative_cnx_reseau, Now) < 25 Then
                MsgBox(sinfo(28))
                Exit Sub
            End If
            ' Recorded before the address check, so even a refused attempt starts the 25-second
            ' wait.
            Tentative_cnx_reseau = Now
            If lacarte.Adresse.Length < 1 Or Val(lacarte.Port) < 1 Then
                MsgBox(sinfo(29))
                Exit Sub
            End If
        End If

        tndf = affiche_interface(sender.ToString())
        Try
            If lacarte("Locale") = False Then
                LesFenetres(tndf).Com_local = True
                ' Remote board: the serial number, address, port and password come from the Carte
                ' row.
                LesFenetres(tndf).Board.open(CInt(sender.ToString()), lacarte.Adresse, lacarte.Port, lacarte.MdP)
            Else
                LesFenetres(tndf).Com_local = False
                LesFenetres(tndf).Board.open(CInt(sender.ToString()))
            End If
        Catch ex As Phidgets.PhidgetException
            ' For this code the new window is closed again; for other errors it stays open.
            If ex.Code = 12 Then
                MessageBox.Show("La carte est deja utilisee", "Connexion", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                MessageBox.Show(sinfo(26), sinfo(27), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                LesFenetres(tndf).Close()
            Else
                MessageBox.Show("Erreur : " + ex.Message.ToString + " Code : " + ex.Code.ToString + " Description : " + ex.Description.ToString + " Type : " + ex.Type.ToString, "Phidget", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MessageBox.Show("Erreur : " + ex.Message.ToString, "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ConversionDeLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConversionDeLogToolStripMenuItem.Click
        OpenFileDialog()
    End Sub

    Private Sub ConfigurationGénéraleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurationGénéraleToolStripMenuItem.Click
        Form4.ShowDialog()
    End Sub

    ''' <summary>
    ''' Loads the selected XML logs into a new Form3. The schema of the first file defines the
    ''' table, every file's rows are read into it, and the window title is the first file's name.
    ''' </summary>
    Private Sub VoirUnLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoirUnLogToolStripMenuItem.Click, AjouterLesLogsToolStripMenuItem.Click
        Dim fileName As String
        Dim f As Form3 = New Form3()
        f = New Form3

        fileName = String.Empty

        Me.OpenFileDialog1.Filter = sinfo(12)
        Me.OpenFileDialog1.FilterIndex = 1
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.FileName = String.Empty
        Me.OpenFileDialog1.Multiselect = True

        Me.OpenFileDialog1.ShowDialog()

        fileName = Me.OpenFileDialog1.FileName

        If fileName = String.Empty Then Exit Sub

        f.Dataset3.ReadXmlSchema(Me.OpenFileDialog1.FileNames(0))
        Me.dtF1 = f.Dataset3.Tables(0)

        Dim nombreficlu As Short = Me.OpenFileDialog1.FileNames.GetLength(0)
        f.Text = Me.OpenFileDialog1.SafeFileNames(0)


        For i As Short = 0 To nombreficlu - 1

            Me.dtF1.ReadXml(Me.OpenFileDialog1.FileNames(i))
        Next

        f.DataGridView2.DataSource = f.Dataset3

        ' Placed relative to this form, 23 pixels down and 450 to the right.
        f.Top = Me.Top + 23
        f.Left = Me.Left + 450

        f.WindowState = FormWindowState.Normal
        f.Show()
        f.Focus()
    End Sub

    Private Sub AProposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AProposToolStripMenuItem.Click
        Dim msg(4) As String
        msg(0) = "Automatisation PCR version "
        msg(1) = Version
        msg(2) = " du "
        msg(3) = DateVersion
        msg(4) = "."

        MsgBox(String.Concat(msg), MsgBoxStyle.OkOnly, sinfo(30))
    End Sub

    Private Sub GérerLaListeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GérerLaListeToolStripMenuItem.Click
        Liste_Cnx.Show()

    End Sub

    Private Sub Config_Capteur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Config_Capteur.Click
        Liste_config.ShowDialog()
    End Sub

    Private Sub VersionPhidgetToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionPhidgetToolStripMenuItem4.Click
        MsgBox(Phidgets.Phidget.LibraryVersion.ToString)
    End Sub

    ''' <summary>
    ''' Toggles this form's TopMost; the button turns green-yellow while it is on.
    ''' </summary>
    Private Sub au_top_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles au_top.Click
        If TopMost = False Then
            TopMost = True
            Me.au_top.BackColor = Color.GreenYellow

        Else
            TopMost = False
            Me.au_top.BackColor = Color.Silver
        End If
    End Sub

#End Region

    Private Sub AideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AideToolStripMenuItem.Click
        ' Opens the Accueil.htm topic of the help file chosen for the current language.
        Help.ShowHelp(Nothing, Fichier_aide, HelpNavigator.Topic, "Accueil.htm")
    End Sub

    ''' <summary>
    ''' Each language item switches the UI culture and reapplies the texts through Traduction. It
    ''' also stores the choice under "langue" so Form1_Load restores it on the next start.
    ''' </summary>
    Private Sub FrançaisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Francais_ToolStripMenuItem.Click
        Langue_ToolStripMenuItem.Image = My.Resources._1306674169_france
        System.Threading.Thread.CurrentThread.CurrentUICulture = langfr
        langue = "fr"
        Traduction()

        Dim regk As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Chemin_HKCU, True)
        regk.SetValue("langue", langue)
        regk.Flush()

    End Sub

    Private Sub AnglaisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Anglais_ToolStripMenuItem.Click
        Langue_ToolStripMenuItem.Image = My.Resources._1306674336_Australia
        System.Threading.Thread.CurrentThread.CurrentUICulture = langen
        langue = "en"
        Traduction()

        Dim regk As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Chemin_HKCU, True)
        regk.SetValue("langue", langue)
        regk.Flush()
    End Sub

    Private Sub EspagnolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Espagnol_ToolStripMenuItem.Click
        Langue_ToolStripMenuItem.Image = My.Resources._1306674263_Spain
        System.Threading.Thread.CurrentThread.CurrentUICulture = langes
        langue = "es"
        Traduction()

        Dim regk As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Chemin_HKCU, True)
        regk.SetValue("langue", langue)
        regk.Flush()

    End Sub

    ''' <summary>
    ''' Reapplies every translatable text from the resources for the current UI culture. It sets the
    ''' window title, help file and web address, then each top-level label and button (with button
    ''' tooltips), each MenuStrip item and its submenu items, and finally all 32 sinfo messages.
    ''' Resource names are the control name plus ".Text" or ".ToolTip", and GetString returns
    ''' Nothing for a missing name, leaving that text empty. Only direct children of the form are
    ''' visited.
    ''' </summary>
    Public Sub Traduction()
        Dim ctrl As System.Windows.Forms.Control
        Dim tst As System.Windows.Forms.MenuStrip
        Dim dropdown As System.Windows.Forms.ToolStripMenuItem
        Dim item As Object
        Me.Text = Me.ressources_en.GetString("Me")
        Me.Fichier_aide = Me.ressources_en.GetString("Fichier_aide")
        Me.siteweb = Me.ressources_en.GetString("siteweb")
        Me.HelpProvider1.HelpNamespace = Fichier_aide

        For Each ctrl In Me.Controls

            ' Controls are matched on the text of their type name, so any type whose name contains
            ' "Label" or "Button" is treated the same way.
            If ctrl.GetType.ToString.Contains("Label") Then
                ctrl.Text = Me.ressources_en.GetString(ctrl.Name.ToString & ".Text")

            ElseIf ctrl.GetType.ToString.Contains("Button") Then
                ctrl.Text = Me.ressources_en.GetString(ctrl.Name.ToString & ".Text")
                Me.ToolTip1.SetToolTip(ctrl, Me.ressources_en.GetString(ctrl.Name.ToString & ".ToolTip"))

            ElseIf ctrl.GetType.ToString.Contains("MenuStrip") Then
                tst = ctrl
                For Each dropdown In tst.Items
                    dropdown.Text = Me.ressources_en.GetString(dropdown.Name.ToString & ".Text")
                    dropdown.ToolTipText = Me.ressources_en.GetString(dropdown.Name.ToString & ".ToolTip")
                    ' The window menu is skipped, since affiche_interface adds its entries at run
                    ' time with window keys as names rather than resource names.
                    If dropdown.Name <> "FenêtresToolStripMenuItem" Then
                        If dropdown.GetType.ToString.Contains("ToolStripMenuItem") Then
                            For Each item In dropdown.DropDownItems

                                If item.GetType.ToString.Contains("ToolStripSeparator") Then
                                    If item.Name = "ToolStripSeparator2" Then
                                        ' Reaching this separator skips the remaining items of
                                        ' this submenu and moves on to the next top-level item.
                                        GoTo suivant
                                    End If
                                End If
                                If item.GetType.ToString.Contains("ToolStripMenuItem") Then
                                    Dim zero As System.Windows.Forms.ToolStripDropDownItem = item
                                    item.Text = Me.ressources_en.GetString(item.Name.ToString & ".Text")
                                    item.ToolTipText = Me.ressources_en.GetString(item.Name.ToString & ".ToolTip")
                                End If
                            Next

                        End If
                    End If
suivant:
                Next
            End If
        Next
        Dim aaa As Integer = 0
        ' Fills sinfo(0) to sinfo(31) from sinfo0 to sinfo31. The messages other methods show stay
        ' empty until this has run once.
        For aaa = 0 To sinfo.Length - 1
            sinfo(aaa) = Me.ressources_en.GetString("sinfo" + aaa.ToString)
        Next
    End Sub
End Class
