''' <summary>The card list (Connexion > Gérer la liste), the connection dialog and the checks before a board window.</summary>
Public Class Cartes
    Implements IDisposable

    ''' <summary>
    ''' Every test starts from a fresh registry key, filled in by the installer's code, and a new
    ''' empty working folder, so the test's first Demarrer finds no config_F1.xml.
    ''' </summary>
    Public Sub New()
        Harness.Installer()
    End Sub

    ''' <summary>
    ''' Disposing closes every open form and clears the answered messages, the queued answers and
    ''' the dialog handler, so nothing carries into the next test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Harness.Arreter()
    End Sub

    ''' <summary>
    ''' Expected texts are read from the program's own resources in French, so they follow the
    ''' resource files; fichier is a resource base name such as "ui_multilangue" or
    ''' "Acquisition.Form1".
    ''' </summary>
    Private Shared Function Texte(ByVal fichier As String, ByVal cle As String) As String
        Return New Resources.ResourceManager(fichier, GetType(Acquisition.Form1).Assembly).GetString(cle, New Globalization.CultureInfo("fr-FR"))
    End Function

    ''' <summary>
    ''' Opens the list through its menu item and returns the default instance. The wait lets the
    ''' form load its grid before the test reads it.
    ''' </summary>
    Private Shared Function Liste(ByVal f As Acquisition.Form1) As Acquisition.Liste_Cnx
        f.GérerLaListeToolStripMenuItem.PerformClick()
        Harness.Attendre()
        Return Acquisition.My.MyProject.Forms.Liste_Cnx
    End Function

    ''' <summary>
    ''' Single throws when the card number matches no row or several rows, so a duplicated card
    ''' fails the test too.
    ''' </summary>
    Private Shared Function Ligne(ByVal l As Acquisition.Liste_Cnx, ByVal carte As String) As DataGridViewRow
        Return l.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("NumserieDataGridViewTextBoxColumn").Value.ToString = carte)
    End Function

    ''' <summary>Answers the connection dialog with these fields, then OK.</summary>
    Private Shared Sub Repondre(ByVal carte As String, ByVal adresse As String, ByVal port As String)
        ' The harness timer runs this handler inside the connection dialog's message loop, so the
        ' fields are filled and OK is pressed before the dialog's call returns.
        Harness.Dialogue = Sub(d As Form)
                               Dim c As Acquisition.FenetredeConnexion = CType(d, Acquisition.FenetredeConnexion)
                               c.Carte.Text = carte
                               c.IP.Text = adresse
                               c.Port.Text = port
                               c.OK_Button.PerformClick()
                           End Sub
    End Sub

    <Fact>
    Public Sub UneCarteCreeeEnregistreeRelueEstSupprimeeAvecSonMenu()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Dim l As Acquisition.Liste_Cnx = Liste(f)
        ' Save starts disabled because nothing has been edited yet.
        Assert.False(l.Enregistrer.Enabled)
        ' The creation prompt has exactly one text box; the handler types the card number into it
        ' and closes the prompt with OK.
        Harness.Dialogue = Sub(d As Form)
                               d.Controls.OfType(Of TextBox).Single.Text = "4242"
                               d.DialogResult = DialogResult.OK
                           End Sub
        l.Créer.PerformClick()
        Harness.Attendre()
        Dim g As DataGridView = l.DataGridView1
        ' A new card is local. Mono ticks a box only for a Boolean value.
        Assert.True(Assert.IsType(Of Boolean)(Ligne(l, "4242").Cells("LocaleDataGridViewTextBoxColumn").Value))
        Assert.NotNull(f.ConnexionToolStripMenuItem.DropDownItems("4242"))

        ' The configuration is picked through the combo box editing control, as a user would,
        ' rather than by writing the cell value.
        g.CurrentCell = Ligne(l, "4242").Cells("IdConfigDataGridViewTextBoxColumn")
        g.BeginEdit(True)
        CType(g.EditingControl, ComboBox).SelectedValue = "Config_4"
        g.CurrentCell = Ligne(l, "4242").Cells("LocaleDataGridViewTextBoxColumn")
        g.CurrentCell.Value = False
        g.CurrentCell = Ligne(l, "4242").Cells("PortDataGridViewTextBoxColumn")
        g.CurrentCell.Value = "5001"
        ' Changing the configuration, Locale and the port counts as unsaved edits, which enables
        ' Save; saving disables it again.
        Assert.True(l.Enregistrer.Enabled)
        l.Enregistrer.PerformClick()
        Assert.False(l.Enregistrer.Enabled)

        ' The next start reads the card back from config_F1.xml and lists it under Connexion.
        f = Harness.Demarrer()
        ' The card is read back through the restarted form's dataset. Locale goes through the
        ' indexer and is compared as text, so False is expected as "False".
        Dim relue As Acquisition.Dataset1.CarteRow = f.DS_F1.Carte.FindBycarte("4242")
        Assert.Equal({"Config_4", "False", "5001"}, {relue.Id_Config, relue("Locale").ToString, relue.Port})
        Assert.NotNull(f.ConnexionToolStripMenuItem.DropDownItems("4242"))

        ' The configuration list opens on the card's own configuration, not on the first one.
        l = Liste(f)
        g = l.DataGridView1
        g.CurrentCell = Ligne(l, "4242").Cells("IdConfigDataGridViewTextBoxColumn")
        g.BeginEdit(True)
        Assert.Equal("Config_4", g.EditingControl.Text)
        ' Selecting a cell of the card's row makes it the row that Supprimer deletes.
        g.CurrentCell = Ligne(l, "4242").Cells(0)
        l.Supprimer.PerformClick()
        ' Deletion answers exactly one message: Msg6 followed by the card number.
        Assert.Equal({Texte("ui_multilangue", "Msg6") & "4242"}, Harness.Messages)
        Assert.Null(f.DS_F1.Carte.FindBycarte("4242"))
        Assert.Null(f.ConnexionToolStripMenuItem.DropDownItems("4242"))
        ' A fresh dataset read from the file shows that the deletion reached the disk and that the
        ' default card is still there.
        Dim fichier As New Acquisition.Dataset1
        fichier.ReadXml("config_F1.xml")
        Assert.Null(fichier.Carte.FindBycarte("4242"))
        Assert.NotNull(fichier.Carte.FindBycarte("Config_generale"))
    End Sub

    <Fact>
    Public Sub CocherLocaleAvertitUneFoisEffaceEtQuitterAnnule()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Dim l As Acquisition.Liste_Cnx = Liste(f)
        Dim g As DataGridView = l.DataGridView1
        g.CurrentCell = Ligne(l, "Config_generale").Cells("LocaleDataGridViewTextBoxColumn")
        g.CurrentCell.Value = True
        ' The wait lets the change handlers and the warning box run before the messages are
        ' checked.
        Harness.Attendre()
        Assert.Equal({Texte("ui_multilangue", "Msg1")}, Harness.Messages)
        Dim carte As Acquisition.Dataset1.CarteRow = f.DS_F1.Carte.FindBycarte("Config_generale")
        ' Checking Locale empties the address, port and password in the row itself, before
        ' anything is saved.
        Assert.Equal({"", "", ""}, {carte.Adresse, carte.Port, carte.MdP})

        ' Nothing was saved, so Quitter brings the card back as it was.
        l.Quitter.PerformClick()
        Assert.Equal({"False", "Configuration generale", "capteurs pression", "-"}, {carte("Locale").ToString, carte.Adresse, carte.Port, carte.MdP})
    End Sub

    <Fact>
    Public Sub UneCarteInconnueOuDistanteSansPortEstRefusee()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        ' Connexion_Click is called directly with an item whose text names no card, which gives
        ' sinfo23.
        f.Connexion_Click(New ToolStripMenuItem("9999"), EventArgs.Empty)
        ' The default card is remote, and its port "capteurs pression" is no number.
        f.ConnexionToolStripMenuItem.DropDownItems("Config_generale").PerformClick()
        ' Each refusal gives one message, in click order, and neither opens a board window.
        Assert.Equal({Texte("Acquisition.Form1", "sinfo23"), Texte("Acquisition.Form1", "sinfo25")}, Harness.Messages)
        Assert.Empty(f.LesFenetres)
    End Sub

    <Fact>
    Public Sub UneCarteSansAdresseEstRefuseeEtFaitAttendre25Secondes()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Dim carte As Acquisition.Dataset1.CarteRow = f.DS_F1.Carte.FindBycarte("Config_generale")
        ' An empty address with a numeric port leaves the address as the only reason to refuse.
        carte.Adresse = ""
        carte.Port = "5001"
        Dim item As ToolStripItem = f.ConnexionToolStripMenuItem.DropDownItems("Config_generale")
        item.PerformClick()
        ' The second click comes within the wait that the first refusal started. The three
        ' expected messages are, in order, one for each click and then one for the network dialog.
        item.PerformClick()
        ' The refused card started the wait, which the network dialog respects too.
        Repondre("0", "localhost", "5001")
        f.RéseauToolStripMenuItem.PerformClick()
        Assert.Equal({"sinfo29", "sinfo28", "sinfo19"}.Select(Function(k) Texte("Acquisition.Form1", k)), Harness.Messages)
        Assert.Empty(f.LesFenetres)
    End Sub

    <Fact>
    Public Sub LeDialogueReseauRefuseUneAdresseVide()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        ' Only the address is left empty, so the refusal can come only from it.
        Repondre("0", "", "5001")
        f.RéseauToolStripMenuItem.PerformClick()
        ' The address field is still enabled after the refusal, so it can be corrected.
        Assert.True(Acquisition.My.MyProject.Forms.FenetredeConnexion.IP.Enabled)
        Assert.Equal({Texte("Acquisition.Form1", "sinfo20")}, Harness.Messages)
        Assert.Empty(f.LesFenetres)
    End Sub

    <Fact>
    Public Sub LeDialogueLocalNOffreQueLeNumeroEtAnnulerNeConnecteRien()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        Dim champs As Boolean() = Nothing
        ' The handler only records which fields are enabled, then cancels.
        Harness.Dialogue = Sub(d As Form)
                               Dim c As Acquisition.FenetredeConnexion = CType(d, Acquisition.FenetredeConnexion)
                               champs = {c.Carte.Enabled, c.IP.Enabled, c.Port.Enabled, c.mdp.Enabled}
                               c.Annuler.PerformClick()
                           End Sub
        f.LocaleToolStripMenuItem.PerformClick()
        Assert.Equal({True, False, False, False}, champs)
        ' After Annuler, go_cnx stays False, no message is answered and no board window is listed.
        Assert.False(Acquisition.My.MyProject.Forms.FenetredeConnexion.go_cnx)
        Assert.Empty(Harness.Messages)
        Assert.Empty(f.LesFenetres)
    End Sub

    <Fact>
    Public Sub LaConnexionLocaleVaJusquALaFenetreDeCarte()
        Dim f As Acquisition.Form1 = Harness.Demarrer()
        ' The board window stops in its designer code, on the program's string table (not in these sources).
        Dim ex As NotSupportedException = Assert.Throws(Of NotSupportedException)(Sub() f.Cnx_Locale.PerformClick())
        ' The stack trace shows that the local connection got as far as the board window's
        ' constructor.
        Assert.Contains("MainForm..ctor", ex.StackTrace)
    End Sub
End Class
