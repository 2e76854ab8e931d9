Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.ComponentModel
Imports valviRel.Tools
Imports valviRel.Tools.Globals

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Minimizes the form in place; nothing else is stored or reset.
    ''' </summary>
    Private Sub btn_Minimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Minimize.Click
        WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Saves the list panel's new width through curReg under the "pnl_AppList" value on every
    ''' splitter move, so the latest width is always the one stored.
    ''' </summary>
    Private Sub Splitter1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter1.SplitterMoved
        curReg.WriteRegKey("pnl_AppList", pnl_AppList.Width)
    End Sub


    ''' <summary>
    ''' Works together with lbl_ErrorMessage_VisibleChanged: showing the label starts this timer,
    ''' and the first tick hides the label, clears its text and stops the timer. Each message
    ''' therefore stays up for one timer interval. If the label is visible at tick time, the tick
    ''' does nothing else.
    ''' </summary>
    Private Sub tim_ErrorMessage_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tim_ErrorMessage.Tick
        If lbl_ErrorMessage.Visible Then
            lbl_ErrorMessage.Visible = False
            lbl_ErrorMessage.Text = String.Empty
            tim_ErrorMessage.Stop()
        End If
    End Sub

    ''' <summary>
    ''' The timer starts only on a change to visible. Setting Visible = True on a label that is
    ''' already showing raises no VisibleChanged, so a second message shown in that state keeps the
    ''' interval that is already running.
    ''' </summary>
    Private Sub lbl_ErrorMessage_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_ErrorMessage.VisibleChanged
        If lbl_ErrorMessage.Visible Then
            tim_ErrorMessage.Start()
        End If
    End Sub


    Private Sub ProgressBar1_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgressBar1.VisibleChanged
    End Sub


    ''' <summary>
    ''' Runs for both the check and the uncheck of this radio button. Choosing the processes mode
    ''' turns off the folder inputs, and picking any other radio turns them back on. The sender is
    ''' used late-bound through .checked.
    ''' </summary>
    Private Sub rad_SelectProcesses_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad_SelectProcesses.CheckedChanged
        Try
            btn_Browse.Enabled = Not sender.checked
            txt_SelectedDirectory.Enabled = Not sender.checked
            txt_ExtensionFilter.Enabled = Not sender.checked
        Catch ex As Exception
            LogMessage(ex, Me.GetType.ToString & ".rad_SelectProcesses_CheckedChanged", Messages.LogStyles.Error, "valviRel")
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds lst_AppList from one of three sources chosen by the radio buttons: the whole C:\
    ''' drive, the folder typed in txt_SelectedDirectory, or the running processes. It then shows a
    ''' one-off count banner.
    ''' </summary>
    Private Sub btn_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Search.Click
        Dim di As IO.DirectoryInfo
        Dim drivePath As String = ""

        Try
            Cursor = Cursors.WaitCursor
            ' The button stays disabled while the scan runs. The Finally block turns it back on
            ' even after an early Exit Sub or an exception.
            btn_Search.Enabled = False
            ' Brings the System tab forward so the results are visible while the list fills.
            TabControl1.SelectedTab = tab_System

            ProgressBar1.Minimum = 0
            lst_AppList.Items.Clear()
            lst_AppList.Refresh()

            ' If none of the three radios is checked, drivePath stays empty and the DirectoryInfo
            ' constructor below throws, which ends in the Catch log.
            If rad_SelectAll.Checked Then drivePath = "C:\"
            If rad_SelectDirectory.Checked Then
                ' An empty folder box aborts the search. Exit Sub inside Try still runs Finally,
                ' so the cursor, progress bar and button are restored.
                If txt_SelectedDirectory.Text = Nothing Then
                    Exit Sub
                End If
                drivePath = txt_SelectedDirectory.Text
            End If

            ' RunningProcess and addFile are the routines that fill lst_AppList. addFile gets the
            ' root DirectoryInfo and walks it from there.
            If rad_SelectProcesses.Checked Then
                RunningProcess(True)
            Else
                di = New IO.DirectoryInfo(drivePath)
                addFile(di)
            End If

            ' lst_AppList.Tag holds a template with <Check> and <Total> placeholders. For example,
            ' "<Check> / <Total>" with 2 checked items out of 57 becomes "2 / 57". Making the
            ' label visible starts the auto-hide timer.
            If lst_AppList.Items.Count > 0 Then
                Dim s As String = lst_AppList.Tag
                s = s.Replace("<Check>", lst_AppList.CheckedItems.Count)
                s = s.Replace("<Total>", lst_AppList.Items.Count)
                lbl_ErrorMessage.Text = s
                lbl_ErrorMessage.Visible = True
                s = Nothing
            End If
        Catch ex As Exception
            LogMessage(ex, Me.GetType.ToString & ".btn_Search_Click", Messages.LogStyles.Error, "valviRel")
        Finally
            Cursor = Cursors.Default
            ' Hides and zeroes the progress bar after every search, successful or not, so the next
            ' search starts from an empty bar.
            ProgressBar1.Visible = False
            ProgressBar1.Value = 0
            btn_Search.Enabled = True
            di = Nothing
            drivePath = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Opens the folder picker at the folder already typed, if there is one. Only an OK or Yes
    ''' result writes the chosen path back; a cancel leaves the text box as it was.
    ''' </summary>
    Private Sub btn_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Browse.Click
        Try
            FolderBrowserDialog1.Description = rad_SelectDirectory.Text
            If Not txt_SelectedDirectory.Text = Nothing Then
                FolderBrowserDialog1.SelectedPath = txt_SelectedDirectory.Text
            End If

            Select Case FolderBrowserDialog1.ShowDialog
                Case Windows.Forms.DialogResult.OK, Windows.Forms.DialogResult.Yes
                    txt_SelectedDirectory.Text = FolderBrowserDialog1.SelectedPath

            End Select
        Catch ex As Exception
            LogMessage(ex, Me.GetType.ToString & ".btn_Browse_Click", Messages.LogStyles.Error, "valviRel")
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both lists. Each ListViewItem's Tag holds the full file path. GetItemAt is called
    ''' late-bound on the sender and returns Nothing over empty space, which clears the tooltip. The
    ''' file-info popup appears only when the path exists on disk, so items whose files are gone
    ''' show no popup.
    ''' </summary>
    Private Sub lst_List_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lst_Monitored.MouseMove, lst_AppList.MouseMove
        Dim list As ListViewItem

        list = sender.GetItemAt(e.X, e.Y)
        Try
            If list Is Nothing Then
                ToolTip1.SetToolTip(sender, "")
                Exit Sub
            End If

            Dim fi As New IO.FileInfo(list.Tag.ToString)
            If fi.Exists Then
                popupFileInfo(sender, list.Tag.ToString)
            End If
            fi = Nothing


        Catch ex As Exception
            LogMessage(ex, Me.GetType.ToString & ".lst_List_MouseMove", Messages.LogStyles.Error, "valviRel")
        Finally
            list = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' All three detail text boxes route here, but only txt_AppPath is read, so every box shows the
    ''' same file's info. The "masteradmin" entry, compared ignoring case, has no real file and gets
    ''' an empty tooltip.
    ''' </summary>
    Private Sub txt_AppPath_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_AppName.MouseMove, txt_AppFileName.MouseMove, txt_AppPath.MouseMove
        Try
            If txt_AppPath.Text Is Nothing OrElse txt_AppPath.Text = Nothing OrElse txt_AppName.Text.ToLower = "masteradmin".ToLower Then
                ToolTip1.SetToolTip(sender, "")
                Exit Sub
            End If
            Dim fi As New IO.FileInfo(txt_AppPath.Text)
            If fi.Exists Then
                popupFileInfo(sender, txt_AppPath.Text)
            End If
            fi = Nothing
        Catch ex As Exception
            LogMessage(ex, Me.GetType.ToString & ".txt_AppPath_MouseMove", Messages.LogStyles.Error, "valviRel")
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' NewApp is set in lst_Monitored_ItemCheck when a newly checked program receives default
    ''' settings. The first time the pointer leaves the monitored list afterwards, doClose(True) is
    ''' called once and the flag is cleared.
    ''' </summary>
    Private Sub lst_Monitored_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_Monitored.MouseLeave
        Try
            If NewApp Then
                doClose(True)
                NewApp = False
            End If
        Catch ex As Exception
            LogMessage(ex, Me.GetType.ToString & ".lst_Monitored_MouseLeave", Messages.LogStyles.Error, "valviRel")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the detail pane from a scanned item: Text gives the display name and Tag gives the
    ''' path. InfoLoaded stays False here, so later field edits do not set isDirty until another
    ''' handler sets it back to True. The Loaded guard skips the work while the form is still
    ''' starting up.
    ''' </summary>
    Private Sub lst_AppList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_AppList.SelectedIndexChanged
        InfoLoaded = False
        If Not Loaded Then Exit Sub

        pic_Monitored.Visible = False
        Try
            Me.Cursor = Cursors.WaitCursor
            If lst_AppList.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            txt_AppName.Text = lst_AppList.SelectedItems(0).Text.ToString
            txt_AppFileName.Text = getAppName(lst_AppList.SelectedItems(0).Tag.ToString, True)
            txt_AppPath.Text = lst_AppList.SelectedItems(0).Tag.ToString
            ' For a scanned item the monitored marker comes from isMonitored on the path. The
            ' schedule group stays hidden, since settings are edited only from the monitored list.
            pic_Monitored.Visible = isMonitored(lst_AppList.SelectedItems(0).Tag.ToString)
            isProcessRunning(getAppName(lst_AppList.SelectedItems(0).Tag.ToString, False))
            grb_AppSchedule.Visible = False
        Catch ex As Exception
            LogMessage(ex, Me.GetType.ToString & ".lst_AppList_SelectedIndexChanged", Messages.LogStyles.Error, "valviRel")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Checking a scanned item moves it to the monitored list, but only while the System tab is
    ''' selected. A clone goes into lst_Monitored and the original is removed. isListed on the
    ''' item's path blocks duplicates and shows msg_InList instead. Unchecking does nothing here.
    ''' </summary>
    Private Sub lst_AppList_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles lst_AppList.ItemCheck
        InfoLoaded = False
        Try
            If e.NewValue = CheckState.Checked Then
                If TabControl1.SelectedTab Is tab_System Then
                    If Not isListed(lst_AppList.Items(e.Index).Tag) Then
                        lst_Monitored.Items.Add(lst_AppList.Items.Item(e.Index).Clone)
                        ' Removed once this event is over: the list still checks the item after
                        ' raising ItemCheck, and fails on an item it no longer holds.
                        BeginInvoke(New MethodInvoker(AddressOf lst_AppList.Items(e.Index).Remove))
                        lst_AppList.Refresh()
                    Else
                        MessageBox.Show("'" & lst_AppList.Items(e.Index).Text & "'" & vbCrLf & msg_InList.Text, msg_InList.Tag, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        Catch ex As Exception
            LogMessage(ex, Me.GetType.ToString & ".lst_AppList_ItemCheck", Messages.LogStyles.Error, "valviRel")
        End Try
    End Sub


    ''' <summary>
    ''' Loads the detail pane for the selected monitored item. A checked item gets its stored
    ''' schedule from the registry key "valviRel
    ''' GameTimeController\&lt;account&gt;\Applications\&lt;name&gt;", unless isNew reports it as
    ''' new, and the schedule group is shown. An empty list resets the pane to defaults: check value
    ''' 1, notify-before 5.
    ''' </summary>
    Private Sub lst_Monitored_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_Monitored.SelectedIndexChanged
        InfoLoaded = False
        If Not Loaded Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor
            If lst_Monitored.Items.Count > 0 Then
                If lst_Monitored.SelectedItems.Count = 0 Then
                    Exit Sub
                End If

                txt_AppName.Text = lst_Monitored.SelectedItems(0).Text.ToString
                txt_AppFileName.Text = getAppName(lst_Monitored.SelectedItems(0).Tag.ToString, True)
                txt_AppPath.Text = lst_Monitored.SelectedItems(0).Tag.ToString
                pic_Monitored.Visible = lst_Monitored.SelectedItems(0).Checked
                isProcessRunning(getAppName(lst_Monitored.SelectedItems(0).Tag.ToString, False))
                If lst_Monitored.SelectedItems(0).Checked Then
                    If Not isNew(lst_Monitored.SelectedItems(0).Text) Then
                        GetInfoFromRegistry("valviRel GameTimeController\" & cbo_UserAccount.Text & "\Applications\" & txt_AppName.Text)
                    End If
                    grb_AppSchedule.Visible = True
                Else
                    grb_AppSchedule.Visible = False
                End If
            Else
                txt_AppName.Enabled = True
                txt_AppFileName.Text = String.Empty
                txt_AppName.Text = String.Empty
                txt_AppPath.Text = String.Empty
                txt_AppMess.Text = String.Empty
                nup_AppCheck.Value = 1
                nup_NotifyBefore.Value = 5
                pic_Monitored.Visible = False
                grb_AppSchedule.Visible = False
            End If
        Catch ex As Exception
            LogMessage(ex, Me.GetType.ToString & ".lst_Monitored_SelectedIndexChanged", Messages.LogStyles.Error, "valviRel")
        Finally
            ' Set in Finally, after every field has been written. The load itself therefore never
            ' counts as an edit, and from now on the shared change handler marks real edits as
            ' dirty.
            isDirty = False
            InfoLoaded = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Controls entry to and exit from monitoring. Unchecking asks Yes/No/Cancel. Yes removes the
    ''' registry settings and returns a clone to the scanned list. No leaves the item unchecked
    ''' without deleting anything. Cancel forces the check back on and shows the schedule again.
    ''' Checking highlights the item and loads either the stored settings or defaults.
    ''' </summary>
    Private Sub lst_Monitored_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles lst_Monitored.ItemCheck
        InfoLoaded = False
        If Not Loaded Then Exit Sub

        Try
            pic_Monitored.Visible = False
            grb_AppSchedule.Visible = False


            If e.NewValue = CheckState.Unchecked OrElse e.NewValue = CheckState.Indeterminate Then
                Select Case MessageBox.Show(msg_RemoveItemMonitored.Text, msg_RemoveItemMonitored.Tag, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case Windows.Forms.DialogResult.OK, Windows.Forms.DialogResult.Yes
                        lst_Monitored.Items(e.Index).BackColor = Color.White
                        lst_Monitored.Items(e.Index).ForeColor = Color.Black
                        ' The registry entry is deleted by the item's display text, the same name
                        ' used to build the key path when loading.
                        deleteFromRegistry(lst_Monitored.Items(e.Index).Text)

                        lst_AppList.Items.Add(lst_Monitored.Items.Item(e.Index).Clone).Checked = False
                        If lst_Monitored.Items.Count > 0 Then
                            lst_Monitored.Items(0).Selected = True
                        End If
                    Case Windows.Forms.DialogResult.No, Windows.Forms.DialogResult.None
                        e.NewValue = CheckState.Unchecked
                    Case Windows.Forms.DialogResult.Cancel, Windows.Forms.DialogResult.Ignore
                        e.NewValue = CheckState.Checked
                        grb_AppSchedule.Visible = True
                        pic_Monitored.Visible = True
                        InfoLoaded = True
                    Case Windows.Forms.DialogResult.Abort, Windows.Forms.DialogResult.Retry
                        Exit Sub
                    Case Else
                        Exit Sub
                End Select
            ElseIf e.NewValue = CheckState.Checked Then
                ' Monitored rows are marked with the splitter's back color and white text.
                ' Unmonitoring resets them to white and black.
                lst_Monitored.Items(e.Index).BackColor = Splitter1.BackColor
                lst_Monitored.Items(e.Index).ForeColor = Color.White
                lst_Monitored.Items(e.Index).Selected = True
                ' A known program reloads its saved schedule. A new one gets defaults and sets
                ' NewApp, which lst_Monitored_MouseLeave acts on later.
                If Not isNew(lst_Monitored.Items(e.Index).Text) Then
                    GetInfoFromRegistry("valviRel GameTimeController\" & cbo_UserAccount.Text & "\Applications\" & txt_AppName.Text)
                Else
                    Dim d As Date


                    NewApp = True
                    ' Builds today's date at 00:00:00. Every "From" picker gets this value.
                    d = New Date(Year(Now), Month(Now), Microsoft.VisualBasic.Day(Now), 0, 0, 0)
                    dtp_SundayFrom.Value = d
                    dtp_MondayFrom.Value = d
                    dtp_TuesdayFrom.Value = d
                    dtp_WednesdayFrom.Value = d
                    dtp_ThursdayFrom.Value = d
                    dtp_FridayFrom.Value = d
                    dtp_SaturdayFrom.Value = d

                    ' Midnight plus 23 h 59 min 59 s gives 23:59:59 on the same day, so each
                    ' default window covers the whole day.
                    dtp_SundayTo.Value = d.AddHours(23).AddMinutes(59).AddSeconds(59)
                    dtp_MondayTo.Value = d.AddHours(23).AddMinutes(59).AddSeconds(59)
                    dtp_TuesdayTo.Value = d.AddHours(23).AddMinutes(59).AddSeconds(59)
                    dtp_WednesdayTo.Value = d.AddHours(23).AddMinutes(59).AddSeconds(59)
                    dtp_ThursdayTo.Value = d.AddHours(23).AddMinutes(59).AddSeconds(59)
                    dtp_FridayTo.Value = d.AddHours(23).AddMinutes(59).AddSeconds(59)
                    dtp_SaturdayTo.Value = d.AddHours(23).AddMinutes(59).AddSeconds(59)

                    ' The default daily allowance is 120 minutes for every weekday.
                    nup_SundayFor.Value = 120
                    nup_MondayFor.Value = 120
                    nup_TuesdayFor.Value = 120
                    nup_WednesdayFor.Value = 120
                    nup_ThursdayFor.Value = 120
                    nup_FridayFor.Value = 120
                    nup_SaturdayFor.Value = 120
                    ' The default warning text uses the $APPLICATION$ and $MINUTESLEFT$
                    ' placeholders.
                    txt_AppMess.Text = "$APPLICATION$ terminera dans $MINUTESLEFT$; minutes."
                    d = Nothing
                End If
                grb_AppSchedule.Visible = True
                pic_Monitored.Visible = True

                InfoLoaded = True
            End If


        Catch ex As Exception
            LogMessage(ex, Me.GetType.ToString & ".lst_Monitored_ItemCheck", Messages.LogStyles.Error, "valviRel")
        Finally
            ' Runs on every path, so none of the default values above or the registry loads leave
            ' the form marked as modified.
            isDirty = False
        End Try
    End Sub

    ''' <summary>
    ''' Any click on the tab strip first clears the detail pane and hides the schedule. The pane is
    ''' then refilled for the tab now showing.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        Try
            txt_AppName.Enabled = True
            txt_AppFileName.Text = String.Empty
            txt_AppName.Text = String.Empty
            txt_AppPath.Text = String.Empty
            nup_AppCheck.Value = 1
            nup_NotifyBefore.Value = 5
            pic_Monitored.Visible = False
            grb_AppSchedule.Visible = False

            ' The Master tab edits a pseudo entry stored under the Applications key as
            ' "MasterAdmin". Its name box is locked so the key name cannot change. InfoLoaded is
            ' off during the load and back on after it, with isDirty cleared, so loading is not
            ' counted as an edit.
            If TabControl1.SelectedTab Is tab_Master Then
                InfoLoaded = False

                GetInfoFromRegistry("valviRel GameTimeController\" & cbo_UserAccount.Text & "\Applications\MasterAdmin")

                pic_Monitored.Visible = True
                txt_AppFileName.Text = "MasterAdmin"
                txt_AppName.Text = "MasterAdmin"
                txt_AppName.Enabled = False
                grb_AppSchedule.Visible = True
                isDirty = False
                InfoLoaded = True
            End If

            If TabControl1.SelectedTab Is tab_Monitored Then
                If lst_Monitored.Items.Count > 0 Then
                    ' Deselecting and then reselecting item 0 forces SelectedIndexChanged even
                    ' when that item was already selected. This refills the pane that was just
                    ' cleared above.
                    lst_Monitored.Items(0).Selected = False
                    lst_Monitored.Items(0).Selected = True
                    lst_Monitored.Items(0).Focused = True
                End If
            End If

            If TabControl1.SelectedTab Is tab_System Then
                If lst_AppList.Items.Count > 0 Then
                    ' The same toggle for the scanned list: it re-raises
                    ' lst_AppList_SelectedIndexChanged for the first item.
                    lst_AppList.Items(0).Selected = False
                    lst_AppList.Items(0).Selected = True
                    lst_AppList.Items(0).Focused = True
                End If
            End If

        Catch ex As Exception
            LogMessage(ex, Me.GetType.ToString & ".TabControl1_Click", Messages.LogStyles.Error, "valviRel")
        End Try
    End Sub


    ''' <summary>
    ''' Switching accounts hides any open schedule and reloads the monitored list through
    ''' getList2Monitor for the new account.
    ''' </summary>
    Private Sub cbo_UserAccount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_UserAccount.SelectedIndexChanged
        grb_AppSchedule.Visible = False
        getList2Monitor()
    End Sub

    Private Sub pic_Web_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic_Web.Click
        ' The link target comes from the "www" registry value. The literal is used only when that
        ' value is absent.
        Process.Start(curReg.ReadRegKey("www", "http://www.vendor.example"))
    End Sub

    Private Sub pic_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic_About.Click
        Dim Formular As New frm_About
        Formular.ShowDialog(Me)
        Formular = Nothing
    End Sub

    Private Sub pic_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic_Help.Click
        ' The help file lives in a subfolder named after the first two characters of curLanguage.
        ' For example, "de-DE" opens "<startup>\de\valviRel GameTimeController.chm".
        Help.ShowHelp(Me, Application.StartupPath & "\" & Mid(curLanguage, 1, 2) & "\valviRel GameTimeController.chm")
    End Sub

    Private Sub pic_Key_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic_Key.Click
        Dim Formular As New frm_Settings
        Formular.ShowDialog(Me)
        Formular = Nothing
    End Sub

    Private Sub pic_Support_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic_Support.Click
        ' Builds a mailto: link from the "Support" registry value, falling back to the literal
        ' address, and hands it to the shell.
        Process.Start("mailto:" & curReg.ReadRegKey("Support", "support@vendor.example"))
    End Sub


    ''' <summary>
    ''' One handler for every schedule and message control. It does nothing while InfoLoaded is
    ''' False, so only user edits after a completed load set isDirty. For a "To" picker that is
    ''' earlier than its "From" picker, "To" is moved to From + 60 min. For example, From 18:00 with
    ''' To set to 17:00 becomes 19:00.
    ''' </summary>
    Private Sub AppSettings_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_TuesdayAllowed.CheckedChanged, nup_TuesdayFor.ValueChanged, dtp_TuesdayTo.ValueChanged, dtp_TuesdayFrom.ValueChanged, chk_MondayAllowed.CheckedChanged, nup_MondayFor.ValueChanged, dtp_MondayTo.ValueChanged, dtp_MondayFrom.ValueChanged, chk_SundayAllowed.CheckedChanged, nup_SundayFor.ValueChanged, dtp_SundayTo.ValueChanged, dtp_SundayFrom.ValueChanged, chk_SaturdayAllowed.CheckedChanged, nup_SaturdayFor.ValueChanged, dtp_SaturdayTo.ValueChanged, txt_AppName.TextChanged, nup_NotifyBefore.ValueChanged, txt_AppMess.TextChanged, nup_AppCheck.ValueChanged, dtp_SaturdayFrom.ValueChanged, chk_FridayAllowed.CheckedChanged, nup_FridayFor.ValueChanged, dtp_FridayTo.ValueChanged, dtp_FridayFrom.ValueChanged, chk_ThursdayAllowed.CheckedChanged, nup_ThursdayFor.ValueChanged, dtp_ThursdayTo.ValueChanged, dtp_ThursdayFrom.ValueChanged, chk_WednesdayAllowed.CheckedChanged, nup_WednesdayFor.ValueChanged, dtp_WednesdayTo.ValueChanged, dtp_WednesdayFrom.ValueChanged
        If Not InfoLoaded Then Exit Sub
        With sender
            If .GetType Is GetType(DateTimePicker) Then
                ' Writing the corrected value raises this handler again. That second pass finds To
                ' >= From and only keeps isDirty set. Changing a "From" picker never adjusts its
                ' "To".
                If sender Is dtp_SundayTo AndAlso dtp_SundayTo.Value < dtp_SundayFrom.Value Then dtp_SundayTo.Value = dtp_SundayFrom.Value.AddMinutes(60)
                If sender Is dtp_MondayTo AndAlso dtp_MondayTo.Value < dtp_MondayFrom.Value Then dtp_MondayTo.Value = dtp_MondayFrom.Value.AddMinutes(60)
                If sender Is dtp_TuesdayTo AndAlso dtp_TuesdayTo.Value < dtp_TuesdayFrom.Value Then dtp_TuesdayTo.Value = dtp_TuesdayFrom.Value.AddMinutes(60)
                If sender Is dtp_WednesdayTo AndAlso dtp_WednesdayTo.Value < dtp_WednesdayFrom.Value Then dtp_WednesdayTo.Value = dtp_WednesdayFrom.Value.AddMinutes(60)
                If sender Is dtp_ThursdayTo AndAlso dtp_ThursdayTo.Value < dtp_ThursdayFrom.Value Then dtp_ThursdayTo.Value = dtp_ThursdayFrom.Value.AddMinutes(60)
                If sender Is dtp_FridayTo AndAlso dtp_FridayTo.Value < dtp_FridayFrom.Value Then dtp_FridayTo.Value = dtp_FridayFrom.Value.AddMinutes(60)
                If sender Is dtp_SaturdayTo AndAlso dtp_SaturdayTo.Value < dtp_SaturdayFrom.Value Then dtp_SaturdayTo.Value = dtp_SaturdayFrom.Value.AddMinutes(60)
            End If
            If isDirty = False Then isDirty = True
        End With
    End Sub

    ''' <summary>
    ''' Entering the banner, bottom panel, tab control, list panel or window buttons, or focusing
    ''' the monitored list, all call doClose(False).
    ''' </summary>
    Private Sub isModified(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnl_AppList.MouseEnter, TabControl1.MouseEnter, lst_Monitored.GotFocus, lst_Monitored.MouseEnter, pnl_Bottom.MouseEnter, pnl_Banner.MouseEnter, btn_Close.MouseEnter, btn_Minimize.MouseEnter
        doClose(False)
    End Sub

    ''' <summary>
    ''' Whenever the license picture becomes visible, the license text is shown both in the
    ''' auto-hiding banner and in a message box titled with lbl_License.Tag.
    ''' </summary>
    Private Sub pic_License_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic_License.VisibleChanged
        If pic_License.Visible Then
            lbl_ErrorMessage.Text = lbl_License.Text
            lbl_ErrorMessage.Visible = True
            MessageBox.Show(lbl_License.Text, lbl_License.Tag.ToString, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when a monitored item has the same name as txt_AppName, ignoring case, but
    ''' a different path. The same name with the same path is the entry itself and counts as no
    ''' conflict. Only the first item with a matching name is checked, because of Exit For.
    ''' </summary>
    Public Function NameExist() As Boolean
        Dim nameTaken As Boolean = False
        Try
            For Each t As ListViewItem In lst_Monitored.Items
                nameTaken = (t.Text.ToLower = txt_AppName.Text.ToLower)
                If nameTaken Then
                    If (t.Tag.ToString.ToLower = txt_AppPath.Text.ToLower) Then
                        nameTaken = False
                    Else
                        ' On a conflict the user is warned and the monitored list is locked. The
                        ' name box turns black on lime and takes focus, so the name must be
                        ' changed before another item can be chosen.
                        MessageBox.Show("'" & txt_AppName.Text & "'" & vbCrLf & msg_InList.Text, msg_InList.Tag, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        lst_Monitored.Enabled = False
                        txt_AppName.BackColor = Color.Black
                        txt_AppName.ForeColor = Color.Lime

                        lbl_ErrorMessage.Text = "***** " & lbl_AppName.Text & "=" & txt_AppName.Text & " *****"
                        lbl_ErrorMessage.Visible = True
                        txt_AppName.Focus()
                    End If
                    Exit For
                End If
            Next
            ' With no conflict, the name box gets its normal colors back and the monitored list is
            ' unlocked again.
            If Not nameTaken Then
                txt_AppName.BackColor = lbl_AppName.BackColor
                txt_AppName.ForeColor = Color.White
                lst_Monitored.Enabled = True
            End If
            ' The return value is fixed here, so setting nameTaken = False in Finally does not change
            ' it. If an exception is caught, the function ends without a Return and gives False.
            Return nameTaken
        Catch ex As Exception
            LogMessage(ex, Me.GetType.ToString & ".NameExist", Messages.LogStyles.Error, "valviRel")
        Finally
            nameTaken = False
        End Try
    End Function

End Class
