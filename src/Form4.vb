' Lets the user edit the mail and log settings held in the "AppliConfig" table of Form1's DataSet,
' send a test mail, and control Form1's periodic-mail timer. Load sets the UI culture from
' Form1.langue, runs Traduction, then fills the controls from the table. The test-mail checkbox
' and period box act on Form1.Timer2 at once. Closing writes every field back to the table and to
' Form1's fields, then saves the whole DataSet to Form1.fichier_config. Traduction also fills
' comp_tab, whose entries 1 to 3 give the test-mail subject, body and success text.
Imports System.Globalization
Imports System.Threading
Imports System.Net.Mail

Public Class Form4
    Private dtb As DataTable
    ''' <summary>
    ''' Upper bound 10, so 11 slots, indices 0 to 10, all filled by Traduction.
    ''' </summary>
    Private comp_tab(10) As String
    Private traductionform As New System.Resources.ResourceManager("acquisition.AcqForm4", System.Reflection.Assembly.GetExecutingAssembly)
    Private cult_chti As New CultureInfo("en-GB")
    Private cult_pof As New CultureInfo("fr-FR")
    Private cult_esp As New CultureInfo("es-ES")

    Private Sub configuration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Places this window at a fixed offset from Form1's current position.
        Me.Top = My.Forms.Form1.Top + 23
        Me.Left = My.Forms.Form1.Left + 330

        ' The UI culture must be set before Traduction, because GetString looks up the current UI
        ' culture; any code other than "fr", "en" or "es" falls back to en-GB.
        Select Case My.Forms.Form1.langue
            Case "fr"
                Thread.CurrentThread.CurrentUICulture = cult_pof

            Case "en"
                Thread.CurrentThread.CurrentUICulture = cult_chti
            Case "es"
                Thread.CurrentThread.CurrentUICulture = cult_esp

            Case Else
                Thread.CurrentThread.CurrentUICulture = cult_chti

        End Select

        'Langue par défaut --> Anglais
        Traduction()
        ' Set before the stored period is loaded below, so the control's minimum of 1 is already
        ' in force when its text is set.
        Me.MailTestPeriodNumeric.Minimum = 1
        dtb = My.Forms.Form1.DS_F1.Tables("AppliConfig")
        ' Find looks rows up by primary key, and column 1 holds the value. Every key used here
        ' must exist as a row in AppliConfig.
        Me.SenderAddressTextBox.Text = dtb.Rows.Find("adresse_mail_exp")(1)
        Me.RecipientAddressTextBox.Text = dtb.Rows.Find("adresse_mail_dest")(1)
        Me.SmtpServerTextBox.Text = dtb.Rows.Find("Serveur_smtp")(1)
        Me.LogSizeTextBox.Text = dtb.Rows.Find("Taille_log")(1)

        ' The stored value goes through CBool, so it must be convertible to Boolean, such as
        ' "True" or "False".
        Me.SendMailCheckBox.Checked = CBool(dtb.Rows.Find("mail_debut_ok")(1))


        Me.MailTestEnabledCheckBox.Checked = CBool(dtb.Rows.Find("mail_test_on")(1))
        Me.MailTestPeriodNumeric.Text = dtb.Rows.Find("mail_test_periode")(1)

    End Sub

    Private Sub close_config(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub


    Private Sub Mail_test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestMailButton.Click

        Try
            Dim exp As String = Me.SenderAddressTextBox.Text
            Dim dest As String = Me.RecipientAddressTextBox.Text
            Dim smtp As String = Me.SmtpServerTextBox.Text
            ' The MailMessage and SmtpClient constructors can throw on a malformed address or
            ' empty server name, and the Catch below reports that.
            Dim msg As New MailMessage(exp, dest)
            Dim cl As New SmtpClient(smtp)
            ' comp_tab(2) serves as the DateTime format string, so each test mail carries the time
            ' it was sent.
            msg.Subject = comp_tab(1) & DateTime.Now.ToString(comp_tab(2))
            msg.BodyEncoding = System.Text.Encoding.UTF8
            msg.Body = comp_tab(1) & DateTime.Now.ToString(comp_tab(2))
            ' A new client gets the handler on each click, so each send raises exactly one
            ' callback.
            AddHandler cl.SendCompleted, AddressOf SendCompletedCallback
            ' SendAsync returns at once; the button stays disabled until SendCompletedCallback
            ' enables it again, which blocks a second send while one is in progress.
            cl.SendAsync(msg, Nothing)
            Me.TestMailButton.Enabled = False
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Error is checked before Cancelled, so a failed send shows the exception message rather than
    ''' the cancellation notice; every path enables the button again.
    ''' </summary>
    Private Sub SendCompletedCallback(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

        If Not (e.Error Is Nothing) Then
            MsgBox(e.[Error].Message, MsgBoxStyle.Exclamation)
        ElseIf e.Cancelled Then
            MsgBox("Envoi annulé", MsgBoxStyle.Information)
        Else
            MsgBox(comp_tab(3), MsgBoxStyle.Information)
        End If
        Me.TestMailButton.Enabled = True
    End Sub

    Private Sub Taille_log_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogSizeTextBox.TextChanged
        ' Val reads the leading number of the text, and an empty box gives 0; with "1048576" the
        ' labels show 1,024.00 and 1.00, with digit grouping from TriState.True.
        Me.LogSizeKbValueLabel.Text = FormatNumber(Val(Me.LogSizeTextBox.Text) / 1024, 2, TriState.True).ToString
        Me.LogSizeMbValueLabel.Text = FormatNumber(Val(Me.LogSizeTextBox.Text) / 1024 / 1024, 2, TriState.True).ToString
    End Sub

    ''' <summary>
    ''' Each row is written back before Form1's copies, and AcceptChanges runs before WriteXml,
    ''' which saves the whole DataSet, other tables included.
    ''' </summary>
    Private Sub Form4_config_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


        dtb.Rows.Find("adresse_mail_exp")(1) = Me.SenderAddressTextBox.Text
        dtb.Rows.Find("adresse_mail_dest")(1) = Me.RecipientAddressTextBox.Text
        dtb.Rows.Find("Serveur_smtp")(1) = Me.SmtpServerTextBox.Text
        dtb.Rows.Find("Taille_log")(1) = Me.LogSizeTextBox.Text
        dtb.Rows.Find("mail_debut_ok")(1) = Me.SendMailCheckBox.Checked
        dtb.Rows.Find("mail_test_on")(1) = Me.MailTestEnabledCheckBox.Checked
        dtb.Rows.Find("mail_test_periode")(1) = Me.MailTestPeriodNumeric.Text

        My.Forms.Form1.Adresse_mail_Exp = Me.SenderAddressTextBox.Text
        My.Forms.Form1.Adresse_mail_Dest = Me.RecipientAddressTextBox.Text
        My.Forms.Form1.Serveur_smtp = Me.SmtpServerTextBox.Text
        My.Forms.Form1.Taille_log = Me.LogSizeTextBox.Text
        My.Forms.Form1.Envoi_mail_Ok = Me.SendMailCheckBox.Checked
        My.Forms.Form1.mail_test_on = Me.MailTestEnabledCheckBox.Checked
        My.Forms.Form1.mail_test_periode = Me.MailTestPeriodNumeric.Text

        dtb.AcceptChanges()
        My.Forms.Form1.DS_F1.WriteXml(My.Forms.Form1.fichier_config)

    End Sub

    ''' <summary>
    ''' Acts on Form1.Timer2 at once, without waiting for the form to close.
    ''' </summary>
    Private Sub mail_test_on_f4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MailTestEnabledCheckBox.CheckedChanged
        If Me.MailTestEnabledCheckBox.Checked Then
            My.Forms.Form1.Timer2.Start()
        Else
            My.Forms.Form1.Timer2.Stop()
        End If
        My.Forms.Form1.mail_test_on = Me.MailTestEnabledCheckBox.Checked
    End Sub

    Private Sub mail_test_periode_f4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MailTestPeriodNumeric.TextChanged
        ' The period counts in minutes: "5" gives 5 × 1000 × 60 = 300000 ms, and a value below 1
        ' or non-numeric text is clamped to 1 minute.
        My.Forms.Form1.Timer2.Interval = Math.Max(1, Val(Me.MailTestPeriodNumeric.Text)) * 1000 * 60
        My.Forms.Form1.mail_test_periode = Me.MailTestPeriodNumeric.Text
    End Sub
#Region "traduction"

    ''' <summary>
    ''' Resource keys are the control name plus ".Text"; the match goes by type-name substring, and
    ''' only tab pages, their direct children and the form's direct controls are visited.
    ''' </summary>
    Sub Traduction()
        Me.Text = traductionform.GetString("Form4.Text")
        Dim i As Integer

        For Each ctb As TabPage In MailTabControl.TabPages()
            ctb.Text = traductionform.GetString(ctb.Name.ToString & ".Text")
            For Each ctl As Control In ctb.Controls
                If ctl.GetType.ToString.Contains("Label") Or ctl.GetType.ToString.Contains("Button") Or ctl.GetType.ToString.Contains("CheckBox") Then
                    ctl.Text = traductionform.GetString(ctl.Name.ToString & ".Text")
                End If

            Next
        Next

        For Each contrôle As Control In Me.Controls

            If contrôle.GetType.ToString.Contains("Label") Then
                contrôle.Text = traductionform.GetString(contrôle.Name.ToString & ".Text")
            ElseIf contrôle.GetType.ToString.Contains("Button") Then
                contrôle.Text = traductionform.GetString(contrôle.Name.ToString & ".Text")
            ElseIf contrôle.GetType.ToString.Contains("CheckBox") Then
                contrôle.Text = traductionform.GetString(contrôle.Name.ToString & ".Text")
            ElseIf contrôle.GetType.ToString.Contains("Groupbox") Then

            ElseIf contrôle.GetType.ToString.Contains("MenuStrip") Then
                With DirectCast(contrôle, MenuStrip)
                    For Each item As ToolStripMenuItem In .Items
                        item.Text = traductionform.GetString(item.Name.ToString & ".Text")
                        item.ToolTipText = traductionform.GetString(item.Name.ToString & ".ToolTipText")

                        If item.GetType.ToString.Contains("ToolStripMenuItem") Then
                            For Each dropdown In item.DropDownItems
                                ' A separator tagged "Fin" ends the walk of that drop-down, so the
                                ' items after it keep their text.
                                If dropdown.GetType.ToString.Contains("ToolStripSeparator") AndAlso dropdown.Tag = "Fin" Then
                                    Exit For
                                ElseIf dropdown.GetType.ToString.Contains("ToolStripMenuItem") Then
                                    Dim sousmenu As ToolStripDropDownItem = dropdown
                                    dropdown.Text = traductionform.GetString(dropdown.Name.ToString & ".Text")
                                End If
                            Next
                        End If
                    Next
                End With
            End If

        Next

        ' Fills slots 0 through 10 from the keys "comp_tab.0" to "comp_tab.10".
        For i = 0 To comp_tab.Length - 1
            comp_tab(i) = traductionform.GetString("comp_tab." & i.ToString)
        Next

    End Sub
#End Region

End Class
