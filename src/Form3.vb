''' <summary>
''' A history window whose grid captions follow the language chosen in Form1. On load it sets the
''' thread's UI culture from `Form1.langue` and runs `Traduction` to pull every caption from the
''' `languages` resources. It then appends the caller-set title suffix and sorts the grid. The
''' Fermer button clears `dt2` and then either closes or only hides the form, as set by `jeferme`.
''' </summary>
Public Class Form3

    Public chargee As Boolean = False
    Dim dt2 As New DataTable
    ''' <summary>
    ''' When False, Fermer only hides the form, so the same instance can be shown again.
    ''' </summary>
    Public jeferme As Boolean = True

    ''' <summary>
    ''' VB bounds are inclusive, so this holds 11 entries, indexes 0 to 10.
    ''' </summary>
    Dim TableauLibelle(10) As String
    Dim rm As New System.Resources.ResourceManager("Acquisition.languages", System.Reflection.Assembly.GetExecutingAssembly)
    Dim UICultureAngl As New System.Globalization.CultureInfo("en")
    Dim UICultureFR As New System.Globalization.CultureInfo("fr")
    Dim UICultureEsp As New System.Globalization.CultureInfo("es")


    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Because the handler is for Me.Load, sender is this form, so this keeps the caption as it
        ' was before `Traduction` replaces it.
        Dim paramplus As String = sender.Text.ToString
        'Gestion de la langue
        Dim lalang As String = My.Forms.Form1.langue
        Select Case lalang
            Case "fr"
                System.Threading.Thread.CurrentThread.CurrentUICulture = UICultureFR
            Case "en"
                System.Threading.Thread.CurrentThread.CurrentUICulture = UICultureAngl
            Case "es"
                System.Threading.Thread.CurrentThread.CurrentUICulture = UICultureEsp
            ' Any other language code falls back to English.
            Case Else
                System.Threading.Thread.CurrentThread.CurrentUICulture = UICultureAngl
        End Select
        ' This must follow the culture change, because `rm.GetString` without a culture argument
        ' reads `CurrentUICulture`.
        Traduction()

        ' For example, a caption of " - Voie 2" becomes the translated title followed by " - Voie
        ' 2".
        Me.Text = Me.Text & paramplus

        DataGridView2.Sort(DataGridView2.Columns(0), System.ComponentModel.ListSortDirection.Descending)

    End Sub

    Private Sub Fermer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Fermer.Click
        ' The table is emptied even when the form is only hidden, so a re-shown form starts empty.
        dt2.Clear()

        If jeferme Then
            Me.Close()
        Else

            Me.Hide()

        End If


    End Sub

    Private Sub btstopdefil_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Stop_Défilement.Click

    End Sub
    Public Sub Traduction()
        Dim tmpctrl As Control
        Dim i As Integer
        For Each tmpctrl In Me.Controls

        Next

        Me.Text = rm.GetString("frmhisto")
        Me.LadateDataGridViewTextBoxColumn.HeaderText = rm.GetString("Dategrille")
        Me.LibelleDataGridViewTextBoxColumn.HeaderText = rm.GetString("Libellegrille")
        Me.ValeurDataGridViewTextBoxColumn.HeaderText = rm.GetString("Valeurgrille")
        Me.VoieDataGridViewTextBoxColumn.HeaderText = rm.GetString("Voiegrille")

        'Boucle pour le parcours de la collection
        For Each ctrl As Control In Me.Controls
            'Contrôle du type du contrôle
            If ctrl.GetType().ToString.Contains("Button") Then
                ctrl.Text = rm.GetString(ctrl.Name.ToString & "Text")
            ElseIf ctrl.GetType().ToString.Contains("Label") Then
                ctrl.Text = rm.GetString(ctrl.Name.ToString & "Text")
            ElseIf ctrl.GetType().ToString.Contains("GroupBox") Then
                ctrl.Text = rm.GetString(ctrl.Name.ToString & "Text")
            ElseIf ctrl.GetType().ToString.Contains("MenuStrip") Then
                Dim mnuTemp As MenuStrip
                mnuTemp = ctrl
                Dim ts As ToolStripMenuItem
                For Each ts In mnuTemp.Items
                    ts.Text = rm.GetString(ts.Name.ToString & "Text")
                    ts.ToolTipText = rm.GetString(ts.Name.ToString & "ToolTipText")
                    If ts.GetType().ToString.Contains("ToolStripMenuItem") Then
                        For Each subSubItem In ts.DropDownItems
                            If subSubItem.GetType().ToString.Contains("ToolStripSeparator") Then
                                ' A separator whose text is "-" ends the loop, so items after it
                                ' keep their old text.
                                If subSubItem.Text = "-" Then
                                    Exit For
                                End If

                            End If
                            If subSubItem.GetType().ToString.Contains("ToolStripMenuItem") Then
                                Dim item2 As ToolStripDropDownItem
                                item2 = subSubItem
                                ' Submenu items get only their Text, not a tooltip.
                                subSubItem.Text = rm.GetString(subSubItem.Name.ToString & "Text")
                            End If
                        Next
                    End If
                Next

            End If
        Next
        ' Fills the keys Libelle0 through Libelle10.
        For i = 0 To TableauLibelle.Length - 1
            TableauLibelle(i) = rm.GetString("Libelle" & i.ToString)
        Next
    End Sub

End Class
