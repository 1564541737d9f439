Public Class Liste_Cnx
    Private RM As New Resources.ResourceManager("ui_multilangue", System.Reflection.Assembly.GetExecutingAssembly)
    Dim CultureEN As New System.Globalization.CultureInfo("en-US")
    Dim CultureFR As New System.Globalization.CultureInfo("fr-FR")
    Dim CultureESP As New System.Globalization.CultureInfo("es-ES")
    ''' <summary>
    ''' Msg(10) has eleven slots, 0 to 10. Traduction fills them from resource keys Msg0 to Msg10.
    ''' </summary>
    Dim Msg(10) As String

    Public Sub New()
        InitializeComponent()
        AddHandler Créer.Click, AddressOf Nouveau_Click
    End Sub

    Private Sub Quitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Quitter.Click
        ' This discards every Carte edit since the last AcceptChanges, which is the one at load or
        ' the last save or delete.
        My.Forms.Form1.DS_F1.Carte.RejectChanges()
        Me.Dispose()
    End Sub

    Private Sub Liste_Cnx_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim Langue_Courante As String
        Langue_Courante = My.Forms.Form1.Langue

        Select Case Langue_Courante
            Case "fr"
                System.Threading.Thread.CurrentThread.CurrentUICulture = CultureFR
            Case "en"
                System.Threading.Thread.CurrentThread.CurrentUICulture = CultureEN
            Case "es"
                System.Threading.Thread.CurrentThread.CurrentUICulture = CultureESP
            Case Else
                ' Any Form1.langue value other than "fr", "en" or "es" falls back to English.
                System.Threading.Thread.CurrentThread.CurrentUICulture = CultureEN
        End Select

        ' This must follow the culture switch, because RM.GetString reads the thread's
        ' CurrentUICulture.
        Call Traduction()
        ' This sets the baseline that Quitter's RejectChanges returns to, so closing only undoes
        ' edits made in this window.
        My.Forms.Form1.DS_F1.Carte.AcceptChanges()
        ' The "Id_Config" value of each row must match an ID_Config in DV_Config_Titre, or the grid
        ' raises DataError. Set before the rebind below: Mono binds a column, and gives a combo
        ' column's list to its cells, only when the grid makes the rows.
        Me.IdConfigDataGridViewTextBoxColumn.DataPropertyName = "Id_Config"
        Me.IdConfigDataGridViewTextBoxColumn.DataSource = My.Forms.Form1.DV_Config_Titre
        Me.IdConfigDataGridViewTextBoxColumn.ValueMember = "ID_Config"
        Me.IdConfigDataGridViewTextBoxColumn.DisplayMember = "ID_Config"
        ' This rebinds the grid from the designer's Dataset1 to Form1's view, so edits land in
        ' Form1.DS_F1.
        Me.DataGridView1.DataSource = My.Forms.Form1.DV_Carte_Liste


    End Sub

    Private Sub DataGridView1_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValidated
        Dim CellTest As Boolean
        CellTest = DataGridView1.CanFocus
    End Sub

    Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        ' Mono's list editor starts on the first configuration, not on the card's own.
        If TypeOf e.Control Is ComboBox Then CType(e.Control, ComboBox).SelectedValue = DataGridView1.CurrentCell.Value
    End Sub

    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged


        ' CanFocus is false until the form is visible, so values set during binding do not enable
        ' Enregistrer.
        If DataGridView1.CanFocus Then
            Enregistrer.Enabled = True
            ' The message answers the user's own edit of the current cell (ticking Locale, or typing
            ' an address, port or password), not the clearing below, which changes other cells.
            If e.ColumnIndex = DataGridView1.CurrentCell.ColumnIndex And (DataGridView1.CurrentRow.Cells("PortDataGridViewTextBoxColumn").Value <> String.Empty Or DataGridView1.CurrentRow.Cells("AdresseDataGridViewTextBoxColumn").Value <> String.Empty Or DataGridView1.CurrentRow.Cells("MdPDataGridViewTextBoxColumn").Value <> String.Empty) And DataGridView1.CurrentRow.Cells("LocaleDataGridViewTextBoxColumn").Value = True Then
                MsgBox(Msg(1))
            End If
            ' A local board keeps no address, port or password. Each assignment raises
            ' CellValueChanged again.
            If DataGridView1.CurrentRow.Cells("LocaleDataGridViewTextBoxColumn").Value = True Then
                DataGridView1.CurrentRow.Cells("PortDataGridViewTextBoxColumn").Value = String.Empty
                DataGridView1.CurrentRow.Cells("AdresseDataGridViewTextBoxColumn").Value = String.Empty
                DataGridView1.CurrentRow.Cells("MdPDataGridViewTextBoxColumn").Value = String.Empty
            End If
        End If
    End Sub

    Private Sub EnregistrerCnx(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Enregistrer.Click
        Enregistrer.Enabled = False
        ' This commits the edits so that a later Quitter cannot revert what was just written.
        My.Forms.Form1.DS_F1.Carte.AcceptChanges()
        My.Forms.Form1.DS_F1.WriteXml(My.Forms.Form1.fichier_config)
    End Sub

    Private Sub Supprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Supprimer.Click
        Dim Name_Carte_Sup As String = String.Empty

        If DataGridView1.CurrentRow IsNot Nothing Then
            ' The serial number is both the Carte key and the key of the board's menu item.
            Name_Carte_Sup = DataGridView1.CurrentRow.Cells("NumserieDataGridViewTextBoxColumn").Value.ToString

            If System.Windows.Forms.MessageBox.Show(Msg(6) & Name_Carte_Sup, Msg(7), MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
                Dim row As DataRow = My.Forms.Form1.DS_F1.Carte.FindBycarte(Name_Carte_Sup)
                row.Delete()
                ' This also commits and saves any other pending Carte edits, and the deletion can
                ' no longer be undone by Quitter.
                My.Forms.Form1.DS_F1.Carte.AcceptChanges()

                'Sauvegarde du fichier de configuration
                My.Forms.Form1.DS_F1.WriteXml(My.Forms.Form1.fichier_config)

                'MAJ Liste des cartes 
                My.Forms.Form1.ConnexionToolStripMenuItem.DropDownItems.RemoveByKey(Name_Carte_Sup)
            End If
        End If
    End Sub

    Private Sub Nouveau_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The serial number column is read-only in the grid, so the new card's key is asked for here.
        Dim Name_Carte_New As String = InputBox(NumserieDataGridViewTextBoxColumn.HeaderText, Créer.Text)

        If My.Forms.Form1.DS_F1.Carte.FindBycarte(Name_Carte_New) IsNot Nothing Then
            MsgBox(Msg(10))
        ElseIf Name_Carte_New <> String.Empty Then
            ' A new card is local and uses the first listed configuration.
            My.Forms.Form1.DS_F1.Carte.AddCarteRow(Name_Carte_New, My.Forms.Form1.DV_Config_Titre(0)("Id_Config"), True, True, String.Empty, String.Empty, String.Empty)
            ' Saved at once, as a deletion is, so Quitter cannot drop a card that has a menu item.
            My.Forms.Form1.DS_F1.Carte.AcceptChanges()
            My.Forms.Form1.DS_F1.WriteXml(My.Forms.Form1.fichier_config)

            'MAJ Liste des cartes 
            My.Forms.Form1.ConnexionToolStripMenuItem.DropDownItems.Add(Name_Carte_New, Nothing, AddressOf My.Forms.Form1.Connexion_Click).Name = Name_Carte_New
        End If
    End Sub

    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        If e.ThrowException = True Then
            MsgBox(e.ThrowException.ToString & vbNewLine & e.Exception.ToString)
        End If
    End Sub

    Private Sub DataGridView1_CausesValidationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CausesValidationChanged

    End Sub

    ''' <summary>
    ''' Only top-level controls are translated. Each one's text comes from its Name plus "_F".
    ''' </summary>
    Sub Traduction()
        Me.Text = RM.GetString("List_Cnx")

        For Each Control_F As Control In Me.Controls

            If Control_F.GetType.ToString.Contains("Button") Then
                Control_F.Text = RM.GetString(Control_F.Name.ToString & "_F")
            ElseIf Control_F.GetType.ToString.Contains("Label") Then
                Control_F.Text = RM.GetString(Control_F.Name.ToString & "_F")
            ElseIf Control_F.GetType.ToString.Contains("CheckBox") Then
                Control_F.Text = RM.GetString(Control_F.Name.ToString & "_F")
            ElseIf Control_F.GetType.ToString.Contains("StatusStrip") Then
            ElseIf Control_F.GetType.ToString.Contains("MenuStrip") Then
                Dim A_FP As MenuStrip = DirectCast(Control_F, MenuStrip)
                For Each Control_F_Object As ToolStripMenuItem In A_FP.Items
                    Control_F_Object.Text = RM.GetString(Control_F_Object.Name.ToString & "_F")
                    Control_F_Object.ToolTipText = RM.GetString(Control_F_Object.Name.ToString & "_T")
                    If Control_F_Object.GetType.ToString.Contains("ToolStripDropDownButton") Then
                        For Each control_F_dropdown In Control_F_Object.DropDownItems
                            If control_F_dropdown.GetType.ToString.Contains("ToolStripSeparator") AndAlso control_F_dropdown.Tag = "Fin" Then
                                Exit For
                            ElseIf control_F_dropdown.GetType.ToString.Contains("ToolStripDropDownButton") Then
                                Dim tooldropdown As ToolStripDropDownItem = DirectCast(control_F_dropdown, ToolStripDropDownItem)
                                control_F_dropdown.Text = RM.GetString(control_F_dropdown.Name.ToString & "_F")
                            End If
                        Next
                    End If
                Next
            End If
        Next

        Dim f As Integer = 0

        For f = 0 To Msg.Length - 1
            Msg(f) = RM.GetString("Msg" & f.ToString)
        Next

    End Sub

End Class
