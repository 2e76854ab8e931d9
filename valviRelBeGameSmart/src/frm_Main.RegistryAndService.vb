Imports System.ServiceProcess
Imports System
Imports Microsoft.Win32
Imports System.Net.NetworkInformation
Imports System.Text
Imports System.Management
Imports valviRel.Tools
Imports System.Runtime.InteropServices
Imports System.Security

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "--------------------- Extra Sub's ---------------------"
    ''' <summary>
    ''' Deletes a registry sub key
    ''' </summary>
    Sub deleteFromRegistry(ByVal RegistryPath As String)
        ' Returning here or at the Loaded check, before the Try, leaves isDirty unchanged because
        ' the Finally never runs.
        If cbo_UserAccount.Text = String.Empty Then Exit Sub
        Dim objRegistry As Globals.Registry = Nothing
        Dim UserAccount As String = String.Empty
        If Not Loaded Then Exit Sub
        Try
            If Not IsNothing(cbo_UserAccount.Text) Then
                If cbo_UserAccount.Text = String.Empty Then Exit Sub
                UserAccount = cbo_UserAccount.Text
                ' RegistryPath is relative to the selected account's Applications key, so it names
                ' one program entry; deleting the whole tree removes its Schedule day subkeys
                ' along with it.
                objRegistry = New Globals.Registry(Registry.LocalMachine, "Software", "ValtaRen", "valviRel GameTimeController\" & UserAccount & "\Applications")
                objRegistry.DeleteSubKeyTree(RegistryPath)
            End If
        Catch ex As Exception
            ' Errors are only logged, so the caller cannot tell whether the entry was removed.
            Globals.Messages.LogMessage(ex, Me.GetType.ToString & ".deleteFromRegistry")
        Finally
            objRegistry = Nothing
            isDirty = False
        End Try
    End Sub

    ''' <summary>
    ''' Sets the application details into the registry
    ''' </summary>
    Sub SetInfo2Registry()
        ' Writes the edited program's details and all seven day schedules under the selected
        ' account, creating or renaming its key as needed; returning here, before the Try, skips
        ' the Finally, so the flags and panel keep their state.
        If cbo_UserAccount.Text = String.Empty Then Exit Sub
        Dim applicationsPath As String = ""
        Dim ObjRegistry As valviRel.Tools.Globals.Registry
        Dim UserAccount As String = String.Empty
        Dim newAppName As String = ""
        Dim oldAppName As String = ""
        Try
            ' Paths containing either of two fixed names are never saved; both sides are
            ' lowercased, so case is ignored, and this exit is inside the Try, so the Finally
            ' still resets the flags and enables the panel.
            If txt_AppPath.Text.ToLower.Contains("valviRel_GameTimeController".ToLower) Then Exit Sub
            If txt_AppPath.Text.ToLower.Contains("pritaVik".ToLower) Then Exit Sub
            If Not IsNothing(cbo_UserAccount.Text) Then
                If cbo_UserAccount.Text = String.Empty Then Exit Sub
                UserAccount = cbo_UserAccount.Text
                applicationsPath = "valviRel GameTimeController" & "\" & UserAccount & "\Applications"
                If Not Loaded Then Exit Sub
                If UserAccount = "" Then Exit Sub
                ObjRegistry = New valviRel.Tools.Globals.Registry(Registry.LocalMachine, "Software", "ValtaRen", applicationsPath)
                ' The MasterAdmin path marks the per-user entry made by setNewUser; it always
                ' keeps that key name whatever txt_AppName holds, and no list item is renamed.
                If txt_AppPath.Text.ToLower = "MasterAdmin".ToLower Then
                    newAppName = "MasterAdmin"
                Else
                    newAppName = txt_AppName.Text
                    ' Records the matching item's current name as oldAppName before showing the
                    ' new name; if no Tag matches, oldAppName stays empty.
                    For Each li As ListViewItem In lst_Monitored.Items
                        If li.Tag.ToString.ToLower = txt_AppPath.Text.ToLower Then
                            oldAppName = li.Text
                            li.Text = newAppName
                            lst_Monitored.Refresh()
                            Exit For
                        End If
                    Next
                End If
                ' An existing key whose name equals the new name ignoring case is reopened under
                ' its stored spelling and creation is skipped, so saving an unchanged name
                ' overwrites values in place.
                For Each subkey As String In ObjRegistry.GetSubKeyList
                    If subkey.ToLower = newAppName.ToLower Then
                        ObjRegistry = New valviRel.Tools.Globals.Registry(Registry.LocalMachine, "Software", "ValtaRen", applicationsPath & "\" & subkey)
                        GoTo jumpout
                    End If
                Next
                ' Reached only when no key has the new name, so the entry is new or renamed; the
                ' key under the old name, with its values and schedule, is deleted so a rename
                ' leaves no second entry behind.
                If newAppName.ToLower <> oldAppName Then
                    ObjRegistry.DeleteSubKeyTree(oldAppName)
                End If
                ' Builds the program key, its Schedule key and one numbered subkey per weekday; 0
                ' to 6 runs Sunday to Saturday, the same order as the .NET DayOfWeek values.
                ObjRegistry.CreateSubKey(newAppName)
                ObjRegistry.CreateSubKey(newAppName & "\Schedule")
                ObjRegistry.CreateSubKey(newAppName & "\Schedule\0") 'Sunday
                ObjRegistry.CreateSubKey(newAppName & "\Schedule\1") 'Monday
                ObjRegistry.CreateSubKey(newAppName & "\Schedule\2") 'Tuesday
                ObjRegistry.CreateSubKey(newAppName & "\Schedule\3") 'Wednesday
                ObjRegistry.CreateSubKey(newAppName & "\Schedule\4") 'Thursday
                ObjRegistry.CreateSubKey(newAppName & "\Schedule\5") 'Friday
                ObjRegistry.CreateSubKey(newAppName & "\Schedule\6") 'Saturday
                ' Reopens at the new program key so the value writes below land in it instead of
                ' in Applications.
                ObjRegistry = New valviRel.Tools.Globals.Registry(Registry.LocalMachine, "Software", "ValtaRen", applicationsPath & "\" & newAppName)
jumpout:
                ' Both branches meet here with ObjRegistry pointing at the program's own key.
                ObjRegistry.WriteRegKey("FileName", txt_AppFileName.Text)
                ObjRegistry.WriteRegKey("FilePath", txt_AppPath.Text)
                ObjRegistry.WriteRegKey("Msg", txt_AppMess.Text)
                ObjRegistry.WriteRegKey("TimeNotice", nup_NotifyBefore.Value)
                ObjRegistry.WriteRegKey("RunEvery", nup_AppCheck.Value)

                ' Each day gets a fresh Registry object for its Schedule subkey and the same four
                ' values, so a new per-day field must be added to all seven blocks.
                ObjRegistry = New valviRel.Tools.Globals.Registry(Registry.LocalMachine, "Software", "ValtaRen", applicationsPath & "\" & newAppName & "\Schedule\0") 'Sunday
                ObjRegistry.WriteRegKey("Allowed", chk_SundayAllowed.Checked)
                ' From and To are written as the pickers' full DateTime values, date part
                ' included.
                ObjRegistry.WriteRegKey("From", dtp_SundayFrom.Value)
                ObjRegistry.WriteRegKey("To", dtp_SundayTo.Value)
                ObjRegistry.WriteRegKey("TimeLimit", nup_SundayFor.Value)

                ObjRegistry = New valviRel.Tools.Globals.Registry(Registry.LocalMachine, "Software", "ValtaRen", applicationsPath & "\" & newAppName & "\Schedule\1") 'Monday
                ObjRegistry.WriteRegKey("Allowed", chk_MondayAllowed.Checked)
                ObjRegistry.WriteRegKey("From", dtp_MondayFrom.Value)
                ObjRegistry.WriteRegKey("To", dtp_MondayTo.Value)
                ObjRegistry.WriteRegKey("TimeLimit", nup_MondayFor.Value)

                ObjRegistry = New valviRel.Tools.Globals.Registry(Registry.LocalMachine, "Software", "ValtaRen", applicationsPath & "\" & newAppName & "\Schedule\2") 'Tuesday
                ObjRegistry.WriteRegKey("Allowed", chk_TuesdayAllowed.Checked)
                ObjRegistry.WriteRegKey("From", dtp_TuesdayFrom.Value)
                ObjRegistry.WriteRegKey("To", dtp_TuesdayTo.Value)
                ObjRegistry.WriteRegKey("TimeLimit", nup_TuesdayFor.Value)

                ObjRegistry = New valviRel.Tools.Globals.Registry(Registry.LocalMachine, "Software", "ValtaRen", applicationsPath & "\" & newAppName & "\Schedule\3") 'Wednesday
                ObjRegistry.WriteRegKey("Allowed", chk_WednesdayAllowed.Checked)
                ObjRegistry.WriteRegKey("From", dtp_WednesdayFrom.Value)
                ObjRegistry.WriteRegKey("To", dtp_WednesdayTo.Value)
                ObjRegistry.WriteRegKey("TimeLimit", nup_WednesdayFor.Value)

                ObjRegistry = New valviRel.Tools.Globals.Registry(Registry.LocalMachine, "Software", "ValtaRen", applicationsPath & "\" & newAppName & "\Schedule\4") 'Thursday
                ObjRegistry.WriteRegKey("Allowed", chk_ThursdayAllowed.Checked)
                ObjRegistry.WriteRegKey("From", dtp_ThursdayFrom.Value)
                ObjRegistry.WriteRegKey("To", dtp_ThursdayTo.Value)
                ObjRegistry.WriteRegKey("TimeLimit", nup_ThursdayFor.Value)

                ObjRegistry = New valviRel.Tools.Globals.Registry(Registry.LocalMachine, "Software", "ValtaRen", applicationsPath & "\" & newAppName & "\Schedule\5") 'Friday
                ObjRegistry.WriteRegKey("Allowed", chk_FridayAllowed.Checked)
                ObjRegistry.WriteRegKey("From", dtp_FridayFrom.Value)
                ObjRegistry.WriteRegKey("To", dtp_FridayTo.Value)
                ObjRegistry.WriteRegKey("TimeLimit", nup_FridayFor.Value)

                ObjRegistry = New valviRel.Tools.Globals.Registry(Registry.LocalMachine, "Software", "ValtaRen", applicationsPath & "\" & newAppName & "\Schedule\6") 'Saturday
                ObjRegistry.WriteRegKey("Allowed", chk_SaturdayAllowed.Checked)
                ObjRegistry.WriteRegKey("From", dtp_SaturdayFrom.Value)
                ObjRegistry.WriteRegKey("To", dtp_SaturdayTo.Value)
                ObjRegistry.WriteRegKey("TimeLimit", nup_SaturdayFor.Value)
            End If
        Catch ex As Exception
            ' A failure part-way leaves earlier writes in place: if Wednesday's write throws,
            ' Sunday to Tuesday hold the new values while the later days keep their old ones.
            Globals.Messages.LogMessage(ex, Me.GetType.ToString & ".SetInfo2Registry")
        Finally
            ObjRegistry = Nothing
            isDirty = False
            InfoLoaded = True
            pnl_AppList.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Prompts to save the current entry when it has unsaved edits, or always when byPass is True;
    ''' it only prompts and saves, and nothing here closes the form.
    ''' </summary>
    Sub doClose(Optional ByVal byPass As Boolean = False)
        If byPass OrElse (InfoLoaded AndAlso isDirty AndAlso txt_AppPath.Text <> String.Empty) Then
            ' When NameExist returns True, no prompt is shown and nothing is saved.
            If NameExist() Then Exit Sub
            Select Case MessageBox.Show(msg_SaveItemMonitored.Text, msg_SaveItemMonitored.Tag.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    SetInfo2Registry()
                Case Windows.Forms.DialogResult.No
                    ' Choosing No discards the edits by clearing both flags, so later calls
                    ' without byPass will not prompt until the flags are set again.
                    isDirty = False
                    InfoLoaded = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Fills the account combo from WMI and has setNewUser make sure every listed account has its
    ''' registry entry.
    ''' </summary>
    Sub getUserList()
        Dim mObj As ManagementObject
        Dim mObjCol As ManagementObjectCollection
        Dim mObjSearcher As ManagementObjectSearcher
        Dim strWmiQuery As String
        Try
            ' WMI Query for retrieving logged on Users
            strWmiQuery = "Select * from  Win32_UserAccount"
            strWmiQuery += " WHERE "
            strWmiQuery += "SIDType=1"
            strWmiQuery += " AND FullName=""" & """"
            strWmiQuery += " OR (PasswordChangeable=True"
            strWmiQuery += " AND FullName<>""" & """" & ")"

            mObjSearcher = New ManagementObjectSearcher(strWmiQuery)
            mObjCol = mObjSearcher.Get()

            For Each mObj In mObjCol
                ' Every listed account gets its default registry entry here, so later reads for
                ' any combo entry find an Applications key.
                cbo_UserAccount.Items.Add(mObj("Name").ToString())
                setNewUser(mObj("Name").ToString())
            Next
            ' Sorting after the adds reorders the items, so index 0 is the alphabetically first
            ' name; with no accounts returned, setting index 0 throws and the error is only
            ' logged.
            cbo_UserAccount.Sorted = True
            cbo_UserAccount.SelectedIndex = 0
            mObjCol = Nothing
            mObj = Nothing
            mObjSearcher = Nothing
            strWmiQuery = Nothing
        Catch ex As Exception
            Globals.Messages.LogMessage(ex, Me.GetType.ToString & ".getUserList")
        End Try
    End Sub

    ''' <summary>
    ''' Creates the account's Applications key with a default MasterAdmin entry when the account has
    ''' no key yet; existing accounts are left untouched.
    ''' </summary>
    Sub setNewUser(ByVal UserAccount As String)
        Dim userList As String = "valviRel GameTimeController"
        Dim objRegistry As Globals.Registry = New Globals.Registry(Registry.LocalMachine, "Software", "ValtaRen", userList)
        Dim objApplications As Globals.Registry = Nothing
        Try
            ' The name match ignores case, and Exit Try goes straight to the Finally, skipping all
            ' creation.
            For Each subkey As String In objRegistry.GetSubKeyList
                If subkey.ToLower = UserAccount.ToLower Then
                    Exit Try
                End If
            Next

            objRegistry.CreateSubKey(UserAccount & "\Applications")
            ' MasterAdmin gets the same Schedule\0 to Schedule\6 layout as program entries, but no
            ' day values are written here.
            objRegistry.CreateSubKey(UserAccount & "\Applications\MasterAdmin")
            objRegistry.CreateSubKey(UserAccount & "\Applications\MasterAdmin\Schedule")
            objRegistry.CreateSubKey(UserAccount & "\Applications\MasterAdmin\Schedule\0")
            objRegistry.CreateSubKey(UserAccount & "\Applications\MasterAdmin\Schedule\1")
            objRegistry.CreateSubKey(UserAccount & "\Applications\MasterAdmin\Schedule\2")
            objRegistry.CreateSubKey(UserAccount & "\Applications\MasterAdmin\Schedule\3")
            objRegistry.CreateSubKey(UserAccount & "\Applications\MasterAdmin\Schedule\4")
            objRegistry.CreateSubKey(UserAccount & "\Applications\MasterAdmin\Schedule\5")
            objRegistry.CreateSubKey(UserAccount & "\Applications\MasterAdmin\Schedule\6")
            objApplications = New Globals.Registry(Registry.LocalMachine, "Software", "ValtaRen", "valviRel GameTimeController\" & UserAccount & "\Applications\MasterAdmin")
            ' The defaults are passed as strings, while SetInfo2Registry passes checkbox, picker
            ' and number values for the same names; how each is stored depends on WriteRegKey.
            objApplications.WriteRegKey("FileName", "MasterAdmin")
            objApplications.WriteRegKey("FilePath", "MasterAdmin")
            objApplications.WriteRegKey("RunEvery", "1")
            objApplications.WriteRegKey("TimeNotice", "3")
            ' Msg holds the $MINUTESLEFT$ token in the same value that SetInfo2Registry later
            ' fills from txt_AppMess.
            objApplications.WriteRegKey("Msg", "This application will close in $MINUTESLEFT$; minutes.")
            objApplications = Nothing

        Catch ex As Exception
            Globals.Messages.LogMessage(ex, Me.GetType.ToString & ".setNewUser")
        Finally
            userList = Nothing
            objRegistry = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds a tooltip for sender from the version resource of the file at fi, one labelled line
    ''' per field under four headings; a field missing from the resource leaves only its label, and
    ''' an unreadable file throws, which is logged while the old tooltip stays.
    ''' </summary>
    Sub popupFileInfo(ByVal sender As Object, ByVal fi As String)
        Dim sTip As New StringBuilder
        Try
            sTip.AppendLine("Product")
            sTip.AppendLine(vbTab & "Name:" & System.Diagnostics.FileVersionInfo.GetVersionInfo(fi).ProductName)
            sTip.AppendLine(vbTab & "Description:" & System.Diagnostics.FileVersionInfo.GetVersionInfo(fi).FileDescription)
            sTip.AppendLine(vbTab & "Version:" & System.Diagnostics.FileVersionInfo.GetVersionInfo(fi).ProductVersion)
            sTip.AppendLine(vbTab & "Internal Name:" & System.Diagnostics.FileVersionInfo.GetVersionInfo(fi).InternalName)
            sTip.AppendLine()
            sTip.AppendLine("FileName")
            sTip.AppendLine(vbTab & "Name:" & System.Diagnostics.FileVersionInfo.GetVersionInfo(fi).OriginalFilename)
            sTip.AppendLine(vbTab & "Path:" & System.Diagnostics.FileVersionInfo.GetVersionInfo(fi).FileName)
            sTip.AppendLine(vbTab & "Version:" & System.Diagnostics.FileVersionInfo.GetVersionInfo(fi).FileVersion)
            sTip.AppendLine()
            sTip.AppendLine("Legal")
            sTip.AppendLine(vbTab & "Company Name:" & System.Diagnostics.FileVersionInfo.GetVersionInfo(fi).CompanyName)
            sTip.AppendLine(vbTab & "Copyright:" & System.Diagnostics.FileVersionInfo.GetVersionInfo(fi).LegalCopyright)
            sTip.AppendLine(vbTab & "Trademarks:" & System.Diagnostics.FileVersionInfo.GetVersionInfo(fi).LegalTrademarks)
            sTip.AppendLine()
            sTip.AppendLine("Misc.")
            sTip.AppendLine(vbTab & "Comments:" & System.Diagnostics.FileVersionInfo.GetVersionInfo(fi).Comments)
            sTip.AppendLine(vbTab & "Language:" & System.Diagnostics.FileVersionInfo.GetVersionInfo(fi).Language)
            ' sender must be a Control; any other object fails the conversion here and the error
            ' is logged.
            ToolTip1.SetToolTip(sender, sTip.ToString)
        Catch ex As Exception
            Globals.Messages.LogMessage(ex, Me.GetType.ToString & ".popupFileInfo")
        Finally
            sTip = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Looks for a local service named GameTime, ignoring case, and pauses it when it supports
    ''' pausing; it is remembered in SelectService even when it cannot pause, so RestartService can
    ''' still act on it.
    ''' </summary>
    Public Sub PauseService()
        Dim services() As ServiceController
        Try
            services = ServiceController.GetServices(System.Environment.MachineName)
            For Each srvctrl As ServiceController In services
                If srvctrl.ServiceName.ToLower = "GameTime".ToLower Then
                    SelectService = srvctrl
                    If SelectService.CanPauseAndContinue = True Then
                        ' Pause sends the request and returns without waiting for the service to
                        ' reach the Paused state.
                        SelectService.Pause()
                    End If
                End If
            Next
        Catch ex As Exception
            Globals.Messages.LogMessage(ex, Me.GetType.ToString & ".PauseService")
        Finally
            services = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Continue is used for the Paused and Running states, Start for any other, such as Stopped.
    ''' </summary>
    Public Sub RestartService()
        Try
            If Not IsNothing(SelectService) Then
                ' ServiceController caches Status until Refresh is called, so this may still show
                ' the state read in PauseService before the pause took effect, which is why Running
                ' also leads to Continue.
                Select Case SelectService.Status
                    Case ServiceControllerStatus.Paused, ServiceControllerStatus.Running
                        SelectService.Continue()
                    Case Else
                        SelectService.Start()
                End Select
            End If
        Catch ex As Exception
            ' When Continue or Start fails, the error is logged and Start is tried once more; a
            ' failure of that try is logged as well.
            Globals.Messages.LogMessage(ex, Me.GetType.ToString & ".RestartService")
            Try
                SelectService.Start()
            Catch exStart As Exception
                Globals.Messages.LogMessage(exStart, Me.GetType.ToString & ".RestartService")
            End Try
        End Try
    End Sub


#End Region

End Class
