' Checks the library's logging and registry helpers against the real file system, Mono's isolated
' storage, the event log and the registry. Each logging test writes a new GUID marker and then
' looks for it, because log files and event logs persist between runs. Each registry test works in
' its own GUID-named key under Tests, so no test sees values left by another.
Imports System.IO
Imports valviRel.Tools.Globals

Public Class LibraryTests

    ''' <summary>
    ''' Where the assertions expect LogStyles.File to append its records: a Logs folder under the
    ''' application base, in a file named after the app domain.
    ''' </summary>
    Private Shared ReadOnly LogFile As String = AppDomain.CurrentDomain.BaseDirectory & "/Logs/" & AppDomain.CurrentDomain.FriendlyName & ".txt"

    Private Shared Function NewKey() As Registry
        Return Reg("Tests\" & Guid.NewGuid.ToString("N"))
    End Function

    <Fact>
    Public Sub LogMessageToFileAppendsRecordsUnderLogs()
        Dim marker As String = Guid.NewGuid.ToString
        Messages.LogMessage(marker, "LibraryTests.File", Messages.LogStyles.File)
        Messages.LogMessage(New InvalidOperationException(marker & "-ex"), "LibraryTests.File", Messages.LogStyles.File)
        Dim text As String = File.ReadAllText(LogFile)
        ' Line endings are brought to CRLF: LF becomes CRLF, and CR CRLF is turned back into CRLF.
        ' For example, "a" plus LF and "a" plus CRLF both end up as "a" plus CRLF, so the record
        ' matches however the file was written.
        Assert.Contains("FunctionName:" & vbTab & "LibraryTests.File" & vbCrLf & "Message:" & vbTab & marker & vbCrLf, text.Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf))
        Assert.Contains("Message:" & vbTab & marker & "-ex", text)
    End Sub

    <Fact>
    Public Sub OtherLogStylesLogNothing()
        Dim marker As String = Guid.NewGuid.ToString
        Messages.LogMessage(marker, "LibraryTests.Other", Messages.LogStyles.Error)
        Messages.LogMessage(New Exception(marker), "LibraryTests.Other", Messages.LogStyles.LogFile)
        ' Passes when the log file is missing or lacks the marker, so the Error and LogFile styles
        ' must write nothing to it.
        Assert.False(File.Exists(LogFile) AndAlso File.ReadAllText(LogFile).Contains(marker))
    End Sub

    <Fact>
    Public Sub LogMessageToIsolatedStorageAppendsToTheUsersFile()
        Dim marker As String = Guid.NewGuid.ToString
        Messages.LogMessage(marker, "LibraryTests.Iso", Messages.LogStyles.IsolateStorage)
        ' The library's own per-user, per-domain store: a file named after the user below Mono's
        ' isolated storage root.
        Dim root As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ".isolated-storage")
        ' Every file named after the user is searched at any depth below the root, because the
        ' store's subfolder names are not given here.
        Assert.Contains(Directory.GetFiles(root, Environment.UserName, SearchOption.AllDirectories), Function(f) File.ReadAllText(f).Contains("Message:" & vbTab & marker))
    End Sub

    <Fact>
    Public Sub LogMessageToEventViewerWritesAnEntryUnderTheTitlesSource()
        Dim marker As String = Guid.NewGuid.ToString
        Messages.LogMessage(marker, "LibraryTestsSource", Messages.LogStyles.EventViewer, "LibraryTestsLog")
        Messages.LogMessage(New Exception(marker & "-ex"), "LibraryTestsSource", Messages.LogStyles.EventViewer, "LibraryTestsLog")
        Using log As New EventLog("LibraryTestsLog")
            Dim messages As List(Of String) = log.Entries.Cast(Of EventLogEntry).Select(Function(entry) entry.Message).ToList
            ' A plain message is stored after a leading newline, while an exception's entry puts
            ' its text after "Message:", a newline and a tab.
            Assert.Contains(vbNewLine & marker, messages)
            Assert.Contains(messages, Function(m) m.Contains("Message:" & vbNewLine & vbTab & marker & "-ex"))
        End Using
    End Sub

    <Fact>
    Public Sub ViewEventActionsCreateClearAndDelete()
        Messages.ViewEventActions(Messages.ViewEventAction.CreateEvent, "ActionsSource", "ActionsLog")
        Assert.True(EventLog.Exists("ActionsLog"))
        Assert.Equal("ActionsLog", EventLog.LogNameFromSourceName("ActionsSource", "."))

        Messages.LogMessage("entry", "ActionsSource", Messages.LogStyles.EventViewer, "ActionsLog")
        ' The log had just received one entry, so a count of 0 shows that clearing removed it.
        Messages.ViewEventActions(Messages.ViewEventAction.ClearEvents, "ActionsSource", "ActionsLog")
        Using log As New EventLog("ActionsLog")
            Assert.Equal(0, log.Entries.Count)
        End Using

        ' The source is deleted first and the log afterwards, and each step is checked right after
        ' it runs.
        Messages.ViewEventActions(Messages.ViewEventAction.DeleteEventSource, "ActionsSource", "ActionsLog")
        Assert.False(EventLog.SourceExists("ActionsSource"))
        Messages.ViewEventActions(Messages.ViewEventAction.DeleteEvent, "ActionsSource", "ActionsLog")
        Assert.False(EventLog.Exists("ActionsLog"))
    End Sub

    <Fact>
    Public Sub RegistryReadsWhatItWritesAndDefaultsWhatIsMissing()
        Dim key As Registry = NewKey()
        ' A missing value returns the given default, or Nothing when no default is passed; a new
        ' key has no subkeys and no values.
        Assert.Equal("none", key.ReadRegKey("Value", "none"))
        Assert.Empty(key.GetSubKeyList())
        Assert.Empty(key.GetSubKeyValueList())
        key.WriteRegKey("Value", "text")
        key.WriteRegKey("Number", 42)
        Assert.Equal("text", key.ReadRegKey("Value"))
        ' The number comes back as the integer 42, not as text.
        Assert.Equal(42, key.ReadRegKey("Number"))
        Assert.Equal("none", key.ReadRegKey("Missing", "none"))
        Assert.Null(key.ReadRegKey("Missing"))
        Assert.Equal({"Number", "Value"}, key.GetSubKeyValueList().OrderBy(Function(n) n))
    End Sub

    <Fact>
    Public Sub RegistryKeepsEncryptedValuesEncrypted()
        Dim key As Registry = NewKey()
        ' An encrypted value that was never written reads as an empty string.
        Assert.Equal("", key.ReadRegKeyEnc("usr"))
        key.WriteRegKeyEnc("usr", "pass word")
        ' Read without decryption, the stored value is neither the text nor contains it.
        Assert.NotEqual("pass word", key.ReadRegKey("usr"))
        Assert.DoesNotContain("pass word", CStr(key.ReadRegKey("usr")))
        Assert.Equal("pass word", key.ReadRegKeyEnc("usr"))
    End Sub

    <Fact>
    Public Sub RegistryCreatesNestedSubKeysAndDeletesWholeTrees()
        Dim key As Registry = NewKey()
        ' Creating game\Schedule\0 also creates game and Schedule, so game is listed once, beside
        ' other.
        key.CreateSubKey("game\Schedule\0")
        key.CreateSubKey("other")
        Assert.Equal({"game", "other"}, key.GetSubKeyList().OrderBy(Function(n) n))
        ' Deleting a subtree that doesn't exist throws nothing; deleting game removes its nested
        ' Schedule\0 along with it.
        key.DeleteSubKeyTree("missing")
        key.DeleteSubKeyTree("game")
        Assert.Equal({"other"}, key.GetSubKeyList())
    End Sub

End Class
