Imports System.Data.SqlTypes
Imports System.Management
Imports System.Drawing
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security
Imports System.Security.Permissions
Imports System.Threading

Imports valviRel.Tools.Globals

Partial Public Class frm_Main

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shows the login dialog over the disabled main form. Only an OK result re-enables the form
    ''' and starts loading the monitored list. Abort records a failed login and returns with the
    ''' form still disabled. Cancel or any other result leaves both passPWD and the disabled state
    ''' as they were.
    ''' </summary>
    Public Sub PromptLogin()

        Dim _login As New frm_Login()

        Try

            ' Disabling the form first keeps it inert while the dialog is open; the OK branch is
            ' the only place that turns it back on.
            Me.Enabled = False
            _login.TopLevel = True

            Select Case _login.ShowDialog(Me)

                Case System.Windows.Forms.DialogResult.Abort
                    ' Exit Sub still runs the Finally block, so _login is disposed on every path
                    ' out of this method.
                    GlobalVar.passPWD = False
                    Exit Sub

                Case System.Windows.Forms.DialogResult.OK
                    GlobalVar.passPWD = True

                    '-- Must figure out others things now
                    ' getList2Monitor fills the form's lists, so it runs on the form's own thread.
                    getList2Monitor()

                    Me.Enabled = True
                    ' PauseService runs only after a successful login, once the monitored list has
                    ' been loaded.
                    PauseService()

                Case System.Windows.Forms.DialogResult.Cancel
                Case Else

            End Select

        Catch ex As Exception

            Messages.LogMessage(ex, Me.GetType.ToString & ".PromptLogin", Messages.LogStyles.Normal, "valviRel")

        Finally

            _login.Dispose()
            _login = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' Recursively fills lst_AppList with one unchecked item for each file in thisDirectory and its
    ''' subfolders whose extension is in the semicolon-separated filter. The item text is getAppName
    ''' of the file and the Tag holds the full path, which is the value isMonitored and isListed
    ''' compare against. Example: the filter "exe;com" searches "*.exe" and then "*.com".
    ''' </summary>
    Public Sub addFile(ByVal thisDirectory As DirectoryInfo)

        Dim di As DirectoryInfo
        Dim fi As FileInfo
        Dim li As ListViewItem

        Dim extensions As String()

        Try

            Dim i As Integer
            ' Each entry is used as a bare extension and gets "*." put in front of it, so the
            ' filter is written without dots, like exe;bat.
            extensions = txt_ExtensionFilter.Text.Split(";"c)
            If extensions.Length > 0 Then

                For i = 0 To extensions.Length - 1
                    ' The progress bar is rescaled for each extension. Maximum is the match count
                    ' for that one pattern, and Value returns to 0 after the pattern, so the bar
                    ' shows progress within the current extension only.
                    Me.ProgressBar1.Maximum = thisDirectory.GetFiles("*." & extensions(i)).Length
                    Me.ProgressBar1.Visible = (ProgressBar1.Maximum > 0)

                    For Each fi In thisDirectory.GetFiles("*." & extensions(i))

                        li = New ListViewItem(getAppName(fi.FullName))
                        li.Checked = False
                        li.Tag = fi.FullName
                        If li.Checked Then
                            li.BackColor = System.Drawing.Color.Wheat

                        Else
                            li.BackColor = Color.White

                        End If

                        lst_AppList.Refresh()
                        lst_AppList.Items.Add(li)

                        ProgressBar1.Value += 1

                    Next fi
                    ProgressBar1.Value = 0

                Next i
            End If

            ' Each subfolder is searched except the recycle folder and the volume information
            ' folder, with names compared after upper-casing both sides. An exception inside a
            ' subfolder's call is caught by that call, so the parent still goes on to its
            ' remaining subfolders.
            If thisDirectory.GetDirectories.Length > 0 Then

                For Each di In thisDirectory.GetDirectories

                    If Not (di.Name.ToUpper = "RECYCLER".ToUpper OrElse _
                            di.Name.ToUpper = "System Volume Information".ToUpper) Then
                        addFile(di)

                    End If

                Next di

            End If

        Catch ex As Exception

            Messages.LogMessage(ex, Me.GetType.ToString & ".addFile", Messages.LogStyles.Normal, "valviRel")

        Finally

            extensions = Nothing
            fi = Nothing
            di = Nothing
            li = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' Finds processes named ProcessName on the local machine. For the first one whose name matches
    ''' ignoring case, it writes the ID, CPU time and virtual memory into lbl_ProcessID and shows
    ''' pic_RunningOK. Both are cleared first, so a name with no match leaves them blank.
    ''' </summary>
    Public Sub isProcessRunning(ByVal ProcessName As String)

        Me.lbl_ProcessID.Text = String.Empty
        Me.pic_RunningOK.Visible = False
        Dim listMess As String
        Dim processes As Process()

        Try

            Dim i As Integer
            ' GetProcessesByName matches the process name without its extension, so "notepad"
            ' finds notepad.exe but "notepad.exe" finds nothing.
            processes = Process.GetProcessesByName(ProcessName, Environment.MachineName)

            If processes.Length > 0 Then
                For i = 0 To processes.Length - 1

                    If processes.Length > 0 AndAlso processes(i).ProcessName.ToLower = ProcessName.ToLower Then
                        listMess = "ID:" & processes(i).Id.ToString

                        If Not IsNothing(processes(i).UserProcessorTime) Then
                            ' Minutes is the minutes component of the TimeSpan, not its total, so
                            ' 1 hour 5 minutes of user time shows as T:5.
                            listMess &= vbTab & "  T:" & processes(i). _
                                        UserProcessorTime.Minutes

                        End If

                        If Not IsNothing(processes(i).VirtualMemorySize64) Then
                            listMess &= vbTab & "  M:" & processes(i). _
                                        VirtualMemorySize64

                        End If

                        Me.lbl_ProcessID.Text = listMess
                        Me.pic_RunningOK.Visible = True

                        ' Leaving at the first match means only one instance is reported, even
                        ' when several are running; Finally still clears the locals.
                        Exit Sub

                    End If

                Next i

            End If

        Catch ex As Exception

            Messages.LogMessage(ex, Me.GetType.ToString & ".isProcessRunning", Messages.LogStyles.Normal, "valviRel")

        Finally

            listMess = Nothing
            processes = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' Adds one unchecked item for each running local process to lst_AppList. The text comes from
    ''' getAppName of the main module path and the Tag holds that full path. Processes for which
    ''' getAppName returns an empty string are not added.
    ''' </summary>
    Public Sub RunningProcess(Optional ByVal showList As Boolean = True)

        Dim Li As ListViewItem
        Dim strAppName As String = String.Empty
        Dim processes As Process()

        Try

            Dim i As Integer
            processes = Process.GetProcesses(Environment.MachineName)
            If processes.Length > 0 Then

                For i = 0 To processes.Length - 1

                    ' Reading Modules or MainModule throws for processes the caller may not
                    ' inspect. The inner catch drops that one process and the loop moves on to the
                    ' next.
                    Try

                        If Not IsNothing(processes(i).Modules) Then
                            strAppName = getAppName(processes(i). _
                                                         MainModule.FileName)

                            If Not IsNothing(strAppName) AndAlso strAppName <> String.Empty Then
                                Li = New ListViewItem(strAppName)
                                Li.Checked = False
                                Li.Tag = processes(i).MainModule.FileName

                                lst_AppList.Refresh()
                                lst_AppList.Items.Add(Li)

                            End If

                        End If

                    Catch ex1 As Exception

                    End Try

                Next i
            End If

        Catch ex As Exception

            Messages.LogMessage(ex, Me.GetType.ToString & ".RunningProcess", Messages.LogStyles.Normal, "valviRel")

        Finally

            Li = Nothing
            processes = Nothing
            strAppName = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Returns the file name of FileName, with or without its extension. It returns an empty string
    ''' for an empty name, for exactly MasterAdmin, or for any path containing the controller's own
    ''' names, so those never appear as candidates. Example: "C:\Games\doom.exe" gives "doom", or
    ''' "doom.exe" when keepExtension is True.
    ''' </summary>
    Public Function getAppName(ByVal FileName As String, Optional ByVal keepExtension As Boolean = False) As String

        If FileName = String.Empty OrElse FileName.ToLower() = "MasterAdmin".ToLower() OrElse _
           FileName.ToLower().Contains("valviRel_GameTimeController".ToLower()) OrElse FileName.ToLower().Contains("pritaVik".ToLower()) Then

            Return String.Empty

        End If

        Dim fi As New FileInfo(FileName)
        Dim appName As String

        Try

            If Not keepExtension Then
                ' Cutting the Extension off the end turns "setup.exe" into "setup".
                appName = fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length)

            Else
                appName = fi.Name

            End If

            Return appName

        Catch ex As Exception

            ' Errors are logged and turned into an empty name, which the list builders treat as a
            ' file to skip.
            Messages.LogMessage(ex, Me.GetType.ToString & ".getAppName", Messages.LogStyles.Normal, "valviRel")
            Return String.Empty

        Finally

            fi = Nothing
            appName = Nothing
        End Try

    End Function

    ''' <summary>
    ''' True when a checked item in lst_Monitored has a Tag equal to FileName, ignoring case.
    ''' Unchecked items do not count, unlike in isListed. Any exception during the loop is logged
    ''' and answers False.
    ''' </summary>
    Public Function isMonitored(ByVal FileName As String) As Boolean
        Dim li As ListViewItem
        Try

            For Each li In lst_Monitored.CheckedItems
                If li.Tag.ToString.ToLower = FileName.ToLower Then
                    Return True
                End If
            Next li

            Return False

        Catch ex As Exception

            Messages.LogMessage(ex, Me.GetType.ToString & ".isMonitored", Messages.LogStyles.Normal, "valviRel")
            Return False

        Finally

        End Try
    End Function

    ''' <summary>
    ''' Uses the same case-insensitive Tag comparison as isMonitored but looks at every item
    ''' whatever its check state. getList2Monitor uses it so the same path is never added twice.
    ''' </summary>
    Public Function isListed(ByVal FileName As String) As Boolean
        Dim li As ListViewItem
        Try

            For Each li In lst_Monitored.Items
                If li.Tag.ToString.ToLower = FileName.ToLower Then
                    Return True
                End If
            Next li

            Return False

        Catch ex As Exception

            Messages.LogMessage(ex, Me.GetType.ToString & ".isListed", Messages.LogStyles.Normal, "valviRel")
            Return False

        Finally

        End Try

    End Function

    ''' <summary>
    ''' Tells whether ApplicationName has no subkey yet under the Applications key of the account
    ''' chosen in cbo_UserAccount, comparing names ignoring case. Any error is logged and answers
    ''' True, so the application is then treated as new.
    ''' </summary>
    Public Function isNew(ByVal ApplicationName As String) As Boolean
        Dim reg As Registry

        Try
            reg = New Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", "valviRel GameTimeController\" & Me.cbo_UserAccount.Text & "\Applications")
            For Each strKey As String In reg.GetSubKeyList()

                If strKey.ToLower() = ApplicationName.ToLower() Then
                    Return False

                End If

            Next strKey

            Return True

        Catch ex As Exception

            Messages.LogMessage(ex, Me.GetType.ToString & ".isNew", Messages.LogStyles.Normal, "valviRel")
            Return True

        Finally
            reg = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds lst_Monitored from the registry for the chosen account. Each subkey under
    ''' Applications becomes a checked, coloured item whose text is the subkey name and whose Tag is
    ''' its FilePath value. MasterAdmin and paths already in the list are skipped. PromptLogin
    ''' calls this after the login, and it sets Loaded, which GetInfoFromRegistry needs before it will
    ''' do anything.
    ''' </summary>
    Public Sub getList2Monitor()

        Dim MasterQuestion As Boolean

        If Me.cbo_UserAccount.Text = String.Empty Then
            Exit Sub
        End If

        Dim li As ListViewItem
        Dim regApps As Registry
        Dim regApp As Registry
        Dim UserAccount As String = String.Empty
        Dim Path As String = ""

        Try

            If Not IsNothing(Me.cbo_UserAccount.Text) Then

                If Me.cbo_UserAccount.Text = String.Empty Then
                    Exit Sub

                End If

                UserAccount = Me.cbo_UserAccount.Text()
                ' When this is False, the loop below leaves after the first key other than
                ' MasterAdmin, so at most one program is listed, and Finally shows pic_License.
                MasterQuestion = Module1.isValidLicense()

                regApps = New Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", "valviRel GameTimeController\" & UserAccount & "\Applications")
                ' ListView.Clear removes the columns as well as the items.
                lst_Monitored.Clear()
                For Each strKey As String In regApps.GetSubKeyList()

                    Path = ""
                    regApp = New Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", "valviRel GameTimeController\" & UserAccount & "\Applications\" & strKey)
                    ' Only FilePath is taken here; the other values of a program key are read by
                    ' GetInfoFromRegistry.
                    For Each strVal As String In regApp.GetSubKeyValueList()

                        Select Case strVal

                            Case "FilePath"
                                Path = regApp.ReadRegKey(strVal)

                        End Select

                    Next strVal

                    If strKey.ToLower <> "MasterAdmin".ToLower Then

                        li = New ListViewItem
                        If Not isListed(Path) Then
                            li.Text = strKey
                            li.Tag = Path
                            li.Checked = True
                            ' Monitored entries use the splitter's background colour with white
                            ' text, which sets them apart from the white candidate items.
                            li.BackColor = Splitter1.BackColor
                            li.ForeColor = System.Drawing.Color.White
                            lst_Monitored.Items.Add(li)
                            lst_Monitored.Refresh()

                        End If

                        If Not MasterQuestion Then
                            Exit For
                        End If

                    End If

                Next strKey

                ' Loaded is set here and again in Finally, so GetInfoFromRegistry works even when
                ' this load stopped early on an error.
                Loaded = True

                ' With at least one program listed, the schedule panel is shown and the first item
                ' is selected and focused. The switch to the monitored tab happens even when the
                ' list is empty.
                If lst_Monitored.Items.Count > 0 Then
                    Me.grb_AppSchedule.Visible = True
                    Me.lst_Monitored.Items(0).Selected = True
                    Me.lst_Monitored.Items(0).Focused = True

                End If
                Me.TabControl1.SelectedTab = Me.tab_Monitored

            End If

        Catch ex As Exception

            Messages.LogMessage(ex, Me.GetType.ToString & ".getList2Monitor", Messages.LogStyles.Normal, "valviRel")

        Finally
            ' The license picture is shown whenever MasterQuestion is False, which includes an
            ' error thrown before the license check ran.
            pic_License.Visible = Not (MasterQuestion)

            li = Nothing
            Path = Nothing
            regApps = Nothing
            regApp = Nothing
            Loaded = True
            MasterQuestion = False

        End Try

    End Sub

    ''' <summary>
    ''' Loads one program's settings from RegistryPath under the same root into the form. Values on
    ''' the key itself fill the detection fields, and nested day subkeys fill the per-day controls.
    ''' It returns at once until getList2Monitor has set Loaded.
    ''' </summary>
    Public Sub GetInfoFromRegistry(ByVal RegistryPath As String)

        If Not Loaded Then
            Exit Sub
        End If

        Dim regApp As Registry
        Dim regSchedule As Registry
        Dim regDay As Registry

        Dim strKey As String
        Dim strDayNumber As String
        Dim strValue As String
        Dim strDayValue As String

        Dim readTime As Date
        Dim timeValue As DateTime

        Try

            ' The message box is first reset to the default kept in its Tag, so a program with no
            ' Msg value does not keep the previous program's message.
            Me.txt_AppMess.Text = Me.txt_AppMess.Tag.ToString

            regApp = New Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", RegistryPath)

            '-- Detection Configs
            For Each strValue In regApp.GetSubKeyValueList()
                Select Case strValue
                    Case "FileName"
                        ' The default is built from whatever txt_AppPath holds when this value is
                        ' reached, so it depends on whether FilePath came earlier in the value
                        ' list.
                        Me.txt_AppFileName.Text = regApp.ReadRegKey(strValue, getAppName(Me.txt_AppPath.Text, True))

                    Case "FilePath"
                        Me.txt_AppPath.Text = regApp.ReadRegKey(strValue, Me.txt_AppPath.Text)

                    Case "Msg"
                        Me.txt_AppMess.Text = regApp.ReadRegKey(strValue, Me.txt_AppMess.Text)

                    Case "TimeNotice"
                        ' TimeNotice falls back to 5 and RunEvery to 1. A NumericUpDown throws
                        ' when given a value outside its Minimum to Maximum range, and the outer
                        ' catch then ends the whole load.
                        Me.nup_NotifyBefore.Value = CInt(regApp.ReadRegKey(strValue, 5))

                    Case "RunEvery"
                        Me.nup_AppCheck.Value = regApp.ReadRegKey(strValue, 1)

                End Select
            Next strValue

            ' Below each subkey of RegistryPath sits one subkey per day, named 0 to 6 for Sunday
            ' to Saturday, holding the values Allowed, From, To and TimeLimit. Example: a day key
            ' named 3 whose Allowed value is True checks chk_WednesdayAllowed.
            For Each strKey In regApp.GetSubKeyList()

                regSchedule = New Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", RegistryPath & "\" & strKey)
                For Each strDayNumber In regSchedule.GetSubKeyList()

                    regDay = New Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", RegistryPath & "\" & strKey & "\" & strDayNumber)
                    For Each strDayValue In regDay.GetSubKeyValueList()

                        Select Case strDayValue

                            Case "Allowed"
                                ' CDbl throws for a day key name that is not numeric, and the
                                ' outer catch then drops the rest of the load. A number outside 0
                                ' to 6 matches no control and is ignored.
                                If CDbl(strDayNumber) = 0 Then
                                    Me.chk_SundayAllowed.Checked = regDay.ReadRegKey(strDayValue, False)

                                End If

                                If CDbl(strDayNumber) = 1 Then
                                    Me.chk_MondayAllowed.Checked = regDay.ReadRegKey(strDayValue, False)

                                End If

                                If CDbl(strDayNumber) = 2 Then
                                    Me.chk_TuesdayAllowed.Checked = regDay.ReadRegKey(strDayValue, False)

                                End If

                                If CDbl(strDayNumber) = 3 Then
                                    Me.chk_WednesdayAllowed.Checked = regDay.ReadRegKey(strDayValue, False)

                                End If

                                If CDbl(strDayNumber) = 4 Then
                                    Me.chk_ThursdayAllowed.Checked = regDay.ReadRegKey(strDayValue, False)

                                End If

                                If CDbl(strDayNumber) = 5 Then
                                    Me.chk_FridayAllowed.Checked = regDay.ReadRegKey(strDayValue, False)
                                End If

                                If CDbl(strDayNumber) = 6 Then
                                    Me.chk_SaturdayAllowed.Checked = regDay.ReadRegKey(strDayValue, False)

                                End If

                            Case "From"
                                If IsDate(regDay.ReadRegKey(strDayValue)) Then

                                    ' Only the time of day is kept: a stored 21:15:00 becomes
                                    ' today's date at 21:15:00, whatever date was saved with it.
                                    readTime = CDate(regDay.ReadRegKey(strDayValue))
                                    timeValue = New DateTime(Year(Now), _
                                                             Month(Now), _
                                                             Microsoft.VisualBasic.Day(Now), _
                                                             Hour(readTime), _
                                                             Minute(readTime), _
                                                             Second(readTime))

                                Else
                                    timeValue = Today
                                End If

                                If CDbl(strDayNumber) = 0 Then
                                    Me.dtp_SundayFrom.Value = timeValue
                                End If

                                If CDbl(strDayNumber) = 1 Then
                                    Me.dtp_MondayFrom.Value = timeValue
                                End If

                                If CDbl(strDayNumber) = 2 Then
                                    Me.dtp_TuesdayFrom.Value = timeValue
                                End If

                                If CDbl(strDayNumber) = 3 Then
                                    Me.dtp_WednesdayFrom.Value = timeValue
                                End If

                                If CDbl(strDayNumber) = 4 Then
                                    Me.dtp_ThursdayFrom.Value = timeValue
                                End If

                                If CDbl(strDayNumber) = 5 Then
                                    Me.dtp_FridayFrom.Value = timeValue
                                End If

                                If CDbl(strDayNumber) = 6 Then
                                    Me.dtp_SaturdayFrom.Value = timeValue
                                End If

                            Case "To"
                                If IsDate(regDay.ReadRegKey(strDayValue)) Then

                                    readTime = CDate(regDay.ReadRegKey(strDayValue))
                                    timeValue = New DateTime(Year(Now), _
                                                             Month(Now), _
                                                             Microsoft.VisualBasic.Day(Now), _
                                                             Hour(readTime), _
                                                             Minute(readTime), _
                                                             Second(readTime))

                                Else
                                    timeValue = Today.AddHours(23).AddMinutes(59).AddSeconds(59)
                                End If

                                If CDbl(strDayNumber) = 0 Then
                                    Me.dtp_SundayTo.Value = timeValue
                                End If

                                If CDbl(strDayNumber) = 1 Then
                                    Me.dtp_MondayTo.Value = timeValue
                                End If

                                If CDbl(strDayNumber) = 2 Then
                                    Me.dtp_TuesdayTo.Value = timeValue
                                End If

                                If CDbl(strDayNumber) = 3 Then
                                    Me.dtp_WednesdayTo.Value = timeValue
                                End If

                                If CDbl(strDayNumber) = 4 Then
                                    Me.dtp_ThursdayTo.Value = timeValue
                                End If

                                If CDbl(strDayNumber) = 5 Then
                                    Me.dtp_FridayTo.Value = timeValue
                                End If

                                If CDbl(strDayNumber) = 6 Then
                                    Me.dtp_SaturdayTo.Value = timeValue
                                End If

                            Case "TimeLimit"
                                If CDbl(strDayNumber) = 0 Then
                                    ' The same day number picks the minutes control, and 60 is
                                    ' passed as the default minutes when reading TimeLimit.
                                    Me.nup_SundayFor.Value = CInt(regDay.ReadRegKey(strDayValue, 60))
                                End If

                                If CDbl(strDayNumber) = 1 Then
                                    Me.nup_MondayFor.Value = CInt(regDay.ReadRegKey(strDayValue, 60))
                                End If

                                If CDbl(strDayNumber) = 2 Then
                                    Me.nup_TuesdayFor.Value = CInt(regDay.ReadRegKey(strDayValue, 60))
                                End If

                                If CDbl(strDayNumber) = 3 Then
                                    Me.nup_WednesdayFor.Value = CInt(regDay.ReadRegKey(strDayValue, 60))
                                End If

                                If CDbl(strDayNumber) = 4 Then
                                    Me.nup_ThursdayFor.Value = CInt(regDay.ReadRegKey(strDayValue, 60))
                                End If

                                If CDbl(strDayNumber) = 5 Then
                                    Me.nup_FridayFor.Value = CInt(regDay.ReadRegKey(strDayValue, 60))
                                End If

                                If CDbl(strDayNumber) = 6 Then
                                    Me.nup_SaturdayFor.Value = CInt(regDay.ReadRegKey(strDayValue, 60))
                                End If

                        End Select

                        ' Both are reset after every value, so a From or To value that is not a
                        ' date gets the default schedule's 00:00:00 or 23:59:59 rather than the
                        ' time read for an earlier day.
                        readTime = Nothing
                        timeValue = Nothing

                    Next strDayValue

                Next strDayNumber

            Next strKey

        Catch ex As Exception

            ' Exit Sub still runs Finally. Controls already filled before the error keep what was
            ' read, and the rest keep their earlier contents.
            Messages.LogMessage(ex, Me.GetType.ToString & ".GetInfoFromRegistry", Messages.LogStyles.Normal, "valviRel")
            Exit Sub

        Finally

            regApp = Nothing
            regSchedule = Nothing
            regDay = Nothing

        End Try

    End Sub

End Class
