Imports System.Globalization

Imports valviRel.Tools.Globals
Imports valviRel.Tools.Globals.Messages

Public Class frm_Settings

    ''' <summary>
    ''' Stays False until Load has filled and preselected the language list, so that the
    ''' SelectedIndexChanged events raised by binding and preselecting are ignored instead of
    ''' changing the culture and writing the registry.
    ''' </summary>
    Dim isLoaded As Boolean = False
    Friend WithEvents Password As System.Windows.Forms.Form = Me

    Public Sub New()

        ' -- Cet appel est requis par le Concepteur Windows Forms.
        InitializeComponent()

        ' -- Ajoutez une initialisation quelconque après l'appel InitializeComponent()
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
        System.GC.Collect()

    End Sub

    Private Sub frm_Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        setLanguages()

        ' Each item is a NewListItem built in setLanguages, and its ValueMember holds a culture
        ' name such as "en-GB". If no item matches curLanguage, the combo keeps the selection it
        ' got when it was bound.
        For Each li As NewListItem In cbo_Language.Items
            If li.ValueMember.ToString = curLanguage Then
                cbo_Language.SelectedItem = li
                Exit For
            End If
        Next

        ' Shows the stored licence key so that it can be checked or reactivated.
        txt_License.Text = CStr(curReg.ReadRegKey("License"))

        ' A valid licence hides the request and activation controls and the main form's licence
        ' picture. Otherwise the main form's licence label text is shown, with its Tag as the
        ' caption, so that Tag must not be Nothing.
        If (isValidLicense()) Then
            btn_Activate.Visible = False
            btn_Request.Visible = False
            rad_byMail.Visible = False
            rad_byWeb.Visible = False
            frmMain.pic_License.Visible = False
        Else
            btn_Activate.Visible = True
            btn_Request.Visible = True
            rad_byMail.Visible = True
            rad_byWeb.Visible = True
            MessageBox.Show(frmMain.lbl_License.Text(), frmMain.lbl_License.Tag.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' Set last, so that only changes the user makes from here on reach the language handler.
        isLoaded = True

    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)

        If e.KeyCode = Keys.Escape AndAlso Me.CancelButton IsNot Nothing Then Me.CancelButton.PerformClick()

    End Sub

    Private Sub btn_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Save.Click

        ' The password is kept encrypted under the value "usr" and is read and written only
        ' through the Enc methods.
        Dim tmpReg = New Tools.Globals.Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", "valviRel GameTimeController")

        Try
            ' Both the old password and the confirmation must match. For example, old correct, new
            ' "a", confirm "b" shows the error and keeps the form open. Empty new and confirm
            ' boxes pass.
            If txt_OldPassword.Text = tmpReg.ReadRegKeyEnc("usr") AndAlso txt_NewPassword.Text = txt_NewPasswordConfirm.Text Then
                tmpReg.WriteRegKeyEnc("usr", txt_NewPassword.Text)
                Me.Close()
            Else
                msg_ErrorPassword.Visible = True
                MessageBox.Show(msg_ErrorPassword.Text, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            ' A registry failure is only logged, and the form stays open.
            LogMessage(ex, Me.GetType().ToString & ".btn_Save_Click", LogStyles.Error, "valviRel")
        Finally
            tmpReg = Nothing
        End Try
    End Sub

    Private Sub cbo_Language_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_Language.SelectedIndexChanged

        If Not (isLoaded) Then Exit Sub

        Try
            ' SelectedValue is the item's ValueMember, e.g. "de-DE". It is applied to the thread's
            ' UI culture, dfi is refreshed from that culture, times on this form are reformatted,
            ' and then the choice is saved as CurrentLanguage.
            curLanguage = cbo_Language.SelectedValue.ToString()
            ' With useUserOverride False, the culture's default formats are used and the user's
            ' regional overrides are ignored.
            System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(curLanguage.ToLower(), False)
            dfi = DirectCast(System.Threading.Thread.CurrentThread.CurrentUICulture.GetFormat(GetType(DateTimeFormatInfo)), DateTimeFormatInfo)
            AssignTimeFormat(Me)
            curReg.WriteRegKey("CurrentLanguage", curLanguage)
        Catch ex As Exception
            LogMessage(ex, Me.GetType().ToString & ".cbo_Language_SelectedIndexChanged", LogStyles.Error, "valviRel")
        Finally

        End Try

    End Sub

    Public Sub setLanguages()

        Dim lstLanguages As New ArrayList

        Try

            lstLanguages.Add(New NewListItem("fr-FR", DisplayLanguage("fr-FR")))
            lstLanguages.Add(New NewListItem("fr-CA", DisplayLanguage("fr-CA")))
            lstLanguages.Add(New NewListItem("fr-BE", DisplayLanguage("fr-BE")))
            lstLanguages.Add(New NewListItem("en-CA", DisplayLanguage("en-CA")))
            lstLanguages.Add(New NewListItem("en-US", DisplayLanguage("en-US")))
            lstLanguages.Add(New NewListItem("en-GB", DisplayLanguage("en-GB")))
            lstLanguages.Add(New NewListItem("en-AU", DisplayLanguage("en-AU")))
            lstLanguages.Add(New NewListItem("it-IT", DisplayLanguage("it-IT")))
            lstLanguages.Add(New NewListItem("es-ES", DisplayLanguage("es-ES")))
            lstLanguages.Add(New NewListItem("de-DE", DisplayLanguage("de-DE")))
            lstLanguages.Add(New NewListItem("pt-PT", DisplayLanguage("pt-PT")))

            ' Binding fires SelectedIndexChanged, which is the reason for the isLoaded guard.
            ' DisplayMember and ValueMember name NewListItem properties.
            cbo_Language.DataSource = lstLanguages
            cbo_Language.DisplayMember = "DisplayMember"
            cbo_Language.ValueMember = "ValueMember"

        Catch ex As Exception
            LogMessage(ex, Me.GetType().ToString & ".setLanguages", LogStyles.Error, "valviRel")
        Finally
            lstLanguages = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Receives full culture names such as "fr-CA". The CultureInfo is built outside the Try, so an
    ''' unknown name throws to the caller, and only the DisplayName read is covered here.
    ''' </summary>
    Public Function DisplayLanguage(ByVal cultureName As String) As String

        Dim lng As New CultureInfo(cultureName)
        Try
            Return lng.DisplayName
        Catch ex As Exception
            LogMessage(ex, Me.GetType().ToString & ".DisplayLanguage", LogStyles.Error, "valviRel")
            Return cultureName
        Finally
        End Try

    End Function

    Private Sub btn_Activate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Activate.Click

        frmMain.pic_License.Visible = False

        ' Whitespace-only input is skipped, but the untrimmed text is what gets applied.
        If Not (Trim(txt_License.Text) = "") Then
            ApplyLicense(txt_License.Text)
        End If

        ' Validity is checked again whatever happened above. On success the main form's monitored
        ' list is cleared and rebuilt through getList2Monitor.
        If (isValidLicense()) Then
            btn_Activate.Visible = False
            btn_Request.Visible = False
            rad_byMail.Visible = False
            rad_byWeb.Visible = False
            msg_LicenseRequested.Visible = False
            frmMain.pic_License.Visible = False
            frmMain.lst_Monitored.Items.Clear()
            frmMain.getList2Monitor()
        Else
            frmMain.pic_License.Visible = True
            btn_Activate.Visible = True
            btn_Request.Visible = True
            rad_byMail.Visible = True
            rad_byWeb.Visible = True
            msg_LicenseRequested.Visible = True
        End If

    End Sub

    Private Sub btn_Request_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Request.Click

        ' The two radio buttons share a group and rad_byMail starts checked, so at most one
        ' request is sent. The message is shown either way.
        If rad_byMail.Checked Then RequestLicense(Module1.FormatType.Email)
        If rad_byWeb.Checked Then RequestLicense(Module1.FormatType.WWW)
        msg_LicenseRequested.Visible = True

    End Sub

    ''' <summary>
    ''' The form has no border, so these picture boxes stand in for the title-bar minimize and close
    ''' buttons.
    ''' </summary>
    Private Sub btn_Minimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Minimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Close.Click
        Me.Close()
    End Sub

End Class
