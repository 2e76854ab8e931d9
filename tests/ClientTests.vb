' Drives the main, settings and about windows of the client through their controls and public
' methods, then checks the registry, list contents and labels that result. xUnit builds a new
' instance for each test, so each test gets its own temporary folder holding game.exe, other.exe,
' readme.txt and sub/deep.exe. Before each test, the constructor clears the recorded message
' texts, empties the login answer and sets the dialog answer to Yes. Most tests follow the same
' path: SearchFolder finds the exe files, AddProgram moves one into the monitored list, and
' doClose saves it. FakeService lets the service tests see the pause and continue signals.
Imports System.IO
Imports System.Windows.Forms
Imports valviRel.BeGameSmart

Public Class ClientTests
    Implements IDisposable

    ''' <summary>
    ''' A new GUID-named folder for each instance, so a search sees only the four files written in
    ''' the constructor and nothing left by another test.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))

    Public Sub New()
        ResetProduct()
        Shown.Clear()
        LoginPassword = ""
        MessageAnswer = DialogResult.Yes
        ' The sub folder must exist before the loop writes sub/deep.exe; deep is later expected
        ' among the results, so the search reaches into subfolders.
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        For Each name As String In {"game.exe", "other.exe", "readme.txt", "sub/deep.exe"}
            File.WriteAllText(Path.Combine(folder, name), "")
        Next
    End Sub

    ''' <summary>
    ''' Checked for Nothing and IsDisposed because some tests never set frmMain and others dispose
    ''' their window themselves; disposing it twice is avoided.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If frmMain IsNot Nothing AndAlso Not frmMain.IsDisposed Then frmMain.Dispose()
    End Sub

    ''' <summary>
    ''' Sorting makes the assertions independent of the order in which the list is filled;
    ''' duplicates are kept, which the unchecking test counts on.
    ''' </summary>
    Private Shared Function Names(ByVal list As ListView) As List(Of String)
        Return list.Items.Cast(Of ListViewItem).Select(Function(item) item.Text).OrderBy(Function(n) n).ToList
    End Function

    ''' <summary>
    ''' The expected three names show that readme.txt is filtered out by the exe extension, that
    ''' deep.exe in the subfolder is found, and that item texts drop the extension.
    ''' </summary>
    Private Sub SearchFolder(ByVal main As frm_Main)
        main.rad_SelectDirectory.Checked = True
        main.txt_SelectedDirectory.Text = folder
        main.txt_ExtensionFilter.Text = "exe"
        main.btn_Search.PerformClick()
        Assert.Equal({"deep", "game", "other"}, Names(main.lst_AppList))
    End Sub

    ''' <summary>Found program checked in the System tab, then checked in the Monitored tab.</summary>
    Private Function AddProgram(ByVal main As frm_Main, ByVal name As String) As ListViewItem
        ' Checking an item in the found list moves it to the monitored list; DoEvents runs any
        ' work queued on the message loop before the monitored item is looked up.
        main.lst_AppList.Items.Cast(Of ListViewItem).First(Function(item) item.Text = name).Checked = True
        Application.DoEvents()
        ' First throws if the item never reached the monitored list, so the test fails right at
        ' this step.
        Dim monitored As ListViewItem = main.lst_Monitored.Items.Cast(Of ListViewItem).First(Function(item) item.Text = name)
        monitored.Checked = True
        Return monitored
    End Function

    <Fact>
    Public Sub LoginPausesTheServiceAndLeavingContinuesIt()
        ' The stored password is written encrypted under the product key, and the login prompt is
        ' answered with the same text, so the login in the main window passes.
        Reg(ProductKey).WriteRegKeyEnc("usr", "secret")
        LoginPassword = "secret"
        Using service As New FakeService
            Dim main As frm_Main = OpenMain()
            Assert.True(passPWD)
            Assert.True(main.Enabled)
            ' What the close picture does before it ends the program.
            main.RestartService()
            ' The traps append in the order the signals arrive, so this checks that RestartService
            ' pauses the service and then continues it.
            Assert.Equal({"pause", "continue"}, service.Signals())
        End Using
        ' The service is gone: both Starts fail, and the close goes on.
        Call New valviRel.Tools.Globals.Registry(Microsoft.Win32.Registry.LocalMachine, "SYSTEM", "CurrentControlSet", "Services").DeleteSubKeyTree("GameTime")
        ' Record.Exception gives Nothing only when the call completes without throwing.
        Assert.Null(Record.Exception(Sub() frmMain.RestartService()))
    End Sub

    <Fact>
    Public Sub WrongPasswordEndsTheProgram()
        Reg(ProductKey).WriteRegKeyEnc("usr", "secret")
        LoginPassword = "wrong"
        ' Set to True first, so the False below shows that the failed login in the constructor
        ' reset it, not that it was left over.
        passPWD = True
        StartAnswering()
        ' Main runs the window only when the login in its constructor passed.
        frmMain = New frm_Main
        Assert.False(passPWD)
        ' A failed login leaves the window disabled as well.
        Assert.False(frmMain.Enabled)
    End Sub

    <Fact>
    Public Sub AccountsComeFromTheMachineAndGetTheirEntry()
        Dim main As frm_Main = OpenMain()
        ' The account list is filled from the machine's login accounts, and opening the window
        ' creates the MasterAdmin entry under that account with FilePath MasterAdmin.
        Assert.Contains(Account, main.cbo_UserAccount.Items.Cast(Of String))
        Assert.Equal("MasterAdmin", Reg(ProductKey & "\" & Account & "\Applications\MasterAdmin").ReadRegKey("FilePath"))
    End Sub

    <Fact>
    Public Sub UnlicensedMonitoredListShowsOneProgramAndTheNotice()
        ' Two programs are stored for the account, but without a licence only one is listed,
        ' checked, with the licence picture visible and an Unlicensed message shown.
        WriteProgram(Account, "game", Path.Combine(folder, "game.exe"), True, 60)
        WriteProgram(Account, "other", Path.Combine(folder, "other.exe"), True, 60)
        Dim main As frm_Main = OpenMain()
        Assert.Equal(1, main.lst_Monitored.Items.Count)
        Assert.True(main.lst_Monitored.Items(0).Checked)
        Assert.True(main.pic_License.Visible)
        Assert.Contains(Shown, Function(text) text.Contains("Unlicensed"))
    End Sub

    <Fact>
    Public Sub FolderSearchListsFilteredFilesWithACount()
        Dim main As frm_Main = OpenMain()
        SearchFolder(main)
        Assert.Equal({"deep", "game", "other"}, Names(main.lst_AppList))
        ' Three items were found and none is checked yet, hence 0 selected.
        Assert.Equal("Found 3 item(s) with 0 selected", main.lbl_ErrorMessage.Text)
    End Sub

    <Fact>
    Public Sub RunningProcessesAreFoundAndTheSelectedOneIsDescribed()
        ' The started process is killed in Finally even when an assertion fails, so it never
        ' outlives the test.
        Dim game As Process = StartGame("gamefound.exe")
        Try
            Dim main As frm_Main = OpenMain()
            ' With processes chosen, the search lists running processes by name without the
            ' extension; selecting one puts its id at the start of lbl_ProcessID.
            main.rad_SelectProcesses.Checked = True
            main.btn_Search.PerformClick()
            Dim found As ListViewItem = main.lst_AppList.Items.Cast(Of ListViewItem).First(Function(item) item.Text = "gamefound")
            found.Selected = True
            Assert.StartsWith("ID:" & game.Id, main.lbl_ProcessID.Text)
            ' popupFileInfo is called directly with the program's path, and the list's tooltip
            ' must then contain Path: followed by that path.
            main.popupFileInfo(main.lst_AppList, game.StartInfo.FileName)
            Assert.Contains("Path:" & game.StartInfo.FileName, main.ToolTip1.GetToolTip(main.lst_AppList))
        Finally
            game.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub AddedProgramIsSavedWithSevenDaySchedules()
        Dim main As frm_Main = OpenMain()
        SearchFolder(main)
        AddProgram(main, "game")
        Assert.DoesNotContain("game", Names(main.lst_AppList))
        ' doClose(True) saves without asking; the save writes one Schedule subkey for each
        ' weekday, 0 to 6. Subkey 3 is Wednesday, and its limit is the default of 120.
        main.doClose(True)
        Dim app As String = ProductKey & "\" & Account & "\Applications\game"
        Assert.Equal(Path.Combine(folder, "game.exe"), Reg(app).ReadRegKey("FilePath"))
        Assert.Equal({"0", "1", "2", "3", "4", "5", "6"}, Reg(app & "\Schedule").GetSubKeyList().OrderBy(Function(n) n))
        Assert.Equal("120", Reg(app & "\Schedule\3").ReadRegKey("TimeLimit").ToString)

        ' Both controls are changed away from the saved values, so the reload must bring back the
        ' 120 minutes and the end time 23:59:59 from the registry.
        main.nup_WednesdayFor.Value = 5
        main.dtp_WednesdayTo.Value = Today.AddHours(1)
        main.GetInfoFromRegistry(app)
        Assert.Equal(120D, main.nup_WednesdayFor.Value)
        Assert.Equal(Today.AddHours(23).AddMinutes(59).AddSeconds(59), main.dtp_WednesdayTo.Value)
    End Sub

    <Fact>
    Public Sub EditingCorrectsTimesRenamesAndRefusesDuplicateNames()
        Dim main As frm_Main = OpenMain()
        SearchFolder(main)
        AddProgram(main, "other")
        main.doClose(True)
        AddProgram(main, "game")
        main.doClose(True)

        ' An end before the start is corrected to one hour after the start: From 18:00 with To
        ' 17:00 turns To into 19:00.
        main.dtp_MondayFrom.Value = Today.AddHours(18)
        main.dtp_MondayTo.Value = Today.AddHours(17)
        Assert.Equal(Today.AddHours(19), main.dtp_MondayTo.Value)

        ' The name of another monitored program counts as a duplicate, and the monitored list
        ' stays locked until the name is changed.
        main.txt_AppName.Text = "other"
        Assert.True(main.NameExist())
        Assert.False(main.lst_Monitored.Enabled)

        main.txt_AppName.Text = "renamed"
        Assert.False(main.NameExist())
        ' Without True, doClose asks whether to save. The Yes answer stores the program under its
        ' new name, removes the game key, and keeps the corrected Monday end hour of 19 in
        ' Schedule\1.
        MessageAnswer = DialogResult.Yes
        main.doClose()
        Dim applications As String() = Reg(ProductKey & "\" & Account & "\Applications").GetSubKeyList()
        Assert.Contains("renamed", applications)
        Assert.DoesNotContain("game", applications)
        Assert.Equal("19", CDate(Reg(ProductKey & "\" & Account & "\Applications\renamed\Schedule\1").ReadRegKey("To")).Hour.ToString)
    End Sub

    <Fact>
    Public Sub LeavingWithoutSavingKeepsTheRegistry()
        Dim main As frm_Main = OpenMain()
        SearchFolder(main)
        AddProgram(main, "game")
        main.doClose(True)
        main.nup_SundayFor.Value = 7
        ' With No, the Sunday limit of 7 is dropped: Schedule\0 keeps 120, and the question asked
        ' was about saving the changes.
        MessageAnswer = DialogResult.No
        main.doClose()
        Assert.Equal("120", Reg(ProductKey & "\" & Account & "\Applications\game\Schedule\0").ReadRegKey("TimeLimit").ToString)
        Assert.Contains(Shown, Function(text) text.Contains("Save the changes"))
    End Sub

    <Fact>
    Public Sub UncheckingWithYesDeletesTheProgram()
        WriteProgram(Account, "game", Path.Combine(folder, "game.exe"), True, 60)
        Dim main As frm_Main = OpenMain()
        SearchFolder(main)
        MessageAnswer = DialogResult.Yes
        ' Unchecking asks first; with Yes the registry entry is deleted and game returns to the
        ' found list.
        main.lst_Monitored.Items(0).Checked = False
        Assert.DoesNotContain("game", Reg(ProductKey & "\" & Account & "\Applications").GetSubKeyList())
        ' game appears twice: once from the earlier search, which also found the monitored
        ' game.exe, and once put back after the deletion.
        Assert.Equal({"deep", "game", "game", "other"}, Names(main.lst_AppList))
        ' Back in the found list after what was found there before, and unchecked like them.
        Assert.DoesNotContain(main.lst_AppList.Items.Cast(Of ListViewItem), Function(item) item.Checked)
    End Sub

    <Fact>
    Public Sub RegionLeavesOutKeyColouredPixels()
        ' In a 5x1 picture, magenta is set at x 0, 1 and 3; the region must leave those pixels out
        ' and keep 2 and 4, which were never set.
        Using picture As New Drawing.Bitmap(5, 1)
            For Each x As Integer In {0, 1, 3}
                picture.SetPixel(x, 0, Drawing.Color.Magenta)
            Next
            Dim region As Drawing.Region = getRegion(picture, Drawing.Color.Magenta)
            Assert.Equal({False, False, True, False, True}, Enumerable.Range(0, 5).Select(Function(x) region.IsVisible(x, 0)).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub MasterTabLoadsAndSavesTheAccountsSchedule()
        Dim main As frm_Main = OpenMain()
        main.TabControl1.SelectedTab = main.tab_Master
        ' Selecting the tab and clicking it loads the MasterAdmin entry, with a notice 3 minutes
        ' before; SetInfo2Registry then writes the changed Sunday limit to Schedule\0.
        Click(main.TabControl1)
        Assert.Equal("MasterAdmin", main.txt_AppName.Text)
        Assert.Equal(3D, main.nup_NotifyBefore.Value)
        main.nup_SundayFor.Value = 30
        main.SetInfo2Registry()
        Assert.Equal("30", Reg(ProductKey & "\" & Account & "\Applications\MasterAdmin\Schedule\0").ReadRegKey("TimeLimit").ToString)
    End Sub

    <Fact>
    Public Sub SettingsChangePasswordOnlyWhenOldMatchesAndNewAgree()
        Reg(ProductKey).WriteRegKeyEnc("usr", "old")
        LoginPassword = "old"
        OpenMain()
        Using settings As New frm_Settings
            settings.Show()
            Application.DoEvents()
            ' Three saves are tried. A wrong old password and a confirmation that differs from the
            ' new one each leave old stored; only the right old password with matching new fields
            ' stores new.
            settings.txt_OldPassword.Text = "bad"
            settings.txt_NewPassword.Text = "new"
            settings.txt_NewPasswordConfirm.Text = "new"
            settings.btn_Save.PerformClick()
            Assert.Equal("old", Reg(ProductKey).ReadRegKeyEnc("usr"))
            settings.txt_OldPassword.Text = "old"
            settings.txt_NewPasswordConfirm.Text = "other"
            settings.btn_Save.PerformClick()
            Assert.Equal("old", Reg(ProductKey).ReadRegKeyEnc("usr"))
            settings.txt_NewPasswordConfirm.Text = "new"
            settings.btn_Save.PerformClick()
            Assert.Equal("new", Reg(ProductKey).ReadRegKeyEnc("usr"))
        End Using
    End Sub

    <Fact>
    Public Sub SettingsLanguageRelabelsAndIsSaved()
        Dim main As frm_Main = OpenMain()
        Using settings As New frm_Settings
            settings.Show()
            Application.DoEvents()
            ' Choosing French saves fr-FR at once and relabels the already open main window;
            ' lbl_User is still expected to read Account: afterwards.
            settings.cbo_Language.SelectedItem = settings.cbo_Language.Items.Cast(Of NewListItem).First(Function(item) item.ValueMember = "fr-FR")
            Assert.Equal("fr-FR", Reg(ProductKey).ReadRegKey("CurrentLanguage"))
            Assert.Equal("Lundi", main.lbl_Monday.Text)
            Assert.Equal("Account:", main.lbl_User.Text)
        End Using
    End Sub

    <Fact>
    Public Sub LicenceActivationStaysRefused()
        Dim main As frm_Main = OpenMain()
        Using settings As New frm_Settings
            settings.Show()
            Application.DoEvents()
            settings.txt_License.Text = "ANY-KEY"
            ' The key is stored even though AppVal refuses every key, so the licence picture and
            ' the Activate button stay visible.
            settings.btn_Activate.PerformClick()
            Assert.Equal("ANY-KEY", Reg(ProductKey).ReadRegKey("License"))
            Assert.True(main.pic_License.Visible)
            Assert.True(settings.btn_Activate.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AboutListsTheProductAndStartsSystemInformation()
        Dim marker As String = Path.Combine(folder, "msinfo-ran")
        ' This executable script is placed first on PATH under the name the button runs, and it
        ' creates the marker when run.
        File.WriteAllText(Path.Combine(folder, "MSInfo32.exe"), "#!/bin/sh" & vbLf & "touch '" & marker & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(folder, "MSInfo32.exe")).WaitForExit()
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", folder & ":" & oldPath)
        Try
            OpenMain()
            Using about As New frm_About
                about.Show()
                Application.DoEvents()
                Assert.Equal("valviRelBeGameSmart", about.lbl_Product.Text)
                Assert.Contains("valviRelToolsGlobals", about.lst_Dlls.Items.Cast(Of ListViewItem).Select(Function(item) item.Text))
                about.btn_SystemInfo.PerformClick()
                ' Polls up to 50 times at 100 ms, about 5 s, because the script runs in its own
                ' process and may finish after the click returns.
                For wait As Integer = 1 To 50
                    If File.Exists(marker) Then Exit For
                    Threading.Thread.Sleep(100)
                Next
                Assert.True(File.Exists(marker))
            End Using
        Finally
            ' PATH is restored in Finally so later tests start programs from the normal PATH
            ' again.
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
    End Sub

    <Fact>
    Public Sub HelpOpensTheCurrentLanguagesHelpFile()
        Dim viewer As String = Path.Combine(folder, "viewer")
        ' The script writes the arguments it receives to viewer.out; MONO_HELP_VIEWER is pointed
        ' at it before the help picture is clicked.
        File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$@"" > '" & viewer & ".out'" & vbLf)
        Process.Start("chmod", "+x " & viewer).WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Reg(ProductKey).WriteRegKey("CurrentLanguage", "de-DE")
        Dim main As frm_Main = OpenMain()
        Click(main.pic_Help)
        For wait As Integer = 1 To 50
            If File.Exists(viewer & ".out") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' Backslashes become slashes, so the ending compares the same whichever separator the path
        ' was built with.
        Dim opened As String = File.ReadAllText(viewer & ".out").Trim.Replace("\", "/")
        Assert.EndsWith("/de/valviRel GameTimeController.chm", opened)
        ' Under the test host StartupPath is the host's folder: the file is looked for beside the client.
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(GetType(frm_Main).Assembly.Location), "de", "valviRel GameTimeController.chm")))
    End Sub

    <Fact>
    Public Sub WindowRemembersTheListWidth()
        Dim main As frm_Main = OpenMain()
        main.pnl_AppList.Width = 420
        ' OnSplitterMoved is protected, so it is invoked by reflection, as a drag would raise it;
        ' the width saved then is what the next window opens with.
        GetType(Splitter).GetMethod("OnSplitterMoved", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main.Splitter1, New Object() {New SplitterEventArgs(0, 0, 0, 0)})
        main.Dispose()
        Assert.Equal(420, OpenMain().pnl_AppList.Width)
    End Sub

End Class

''' <summary>
''' A process standing in for the running GameTime service: it is registered under Services and
''' named in the lock file, and it records the pause (SIGUSR1) and continue (SIGUSR2) it receives.
''' </summary>
Friend Class FakeService
    Implements IDisposable

    ''' <summary>
    ''' ServiceController looks for the lock file named after the service GameTime and reads a pid
    ''' from it.
    ''' </summary>
    Private Const LockFile As String = "/tmp/GameTime.lock"
    Private ReadOnly signalFile As String = Path.GetTempFileName()
    Private ReadOnly process As Process

    Public Sub New()
        ' The traps append pause on USR1 and continue on USR2. The loop keeps the shell alive,
        ' sleeping in 0.1 s steps so a trap runs soon after its signal arrives.
        process = Process.Start(New ProcessStartInfo("sh", "-c ""trap 'echo pause >> " & signalFile & "' USR1; trap 'echo continue >> " & signalFile & "' USR2; while :; do sleep 0.1; done""") With {.UseShellExecute = False})
        ' This pid is what RunningPid reads and finds in /proc, so the service reads as Running
        ' and Pause and Continue signal this shell.
        File.WriteAllText(LockFile, process.Id.ToString)
        Dim service As New valviRel.Tools.Globals.Registry(Microsoft.Win32.Registry.LocalMachine, "SYSTEM\CurrentControlSet", "Services", "GameTime")
        ' Start reads ImagePath from this key; without the value, Start throws that the service
        ' was not found.
        service.WriteRegKey("ImagePath", "/nonexistent/valviRelBeGameSmartService.exe")
        ' Gives sh time to set its traps; a USR1 that arrived earlier would end the shell, as that
        ' is the default action for the signal.
        Threading.Thread.Sleep(200)
    End Sub

    Public Function Signals() As String()
        ' A trap runs only after the current sleep ends, so this wait lets both lines reach the
        ' file before it is read.
        Threading.Thread.Sleep(500)
        Return File.ReadAllLines(signalFile)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' With the lock file deleted, RunningPid finds nothing, and the service reads as Stopped
        ' for later tests.
        process.Kill()
        File.Delete(LockFile)
    End Sub
End Class
