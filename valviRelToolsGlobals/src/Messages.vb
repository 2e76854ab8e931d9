Imports System.IO
Imports System.IO.IsolatedStorage
Imports System.Diagnostics.EventLog
Imports System.Security.Permissions
Public Module Messages
    ''' <summary>
    ''' Shared by every LogErrorToISO overload: each call replaces it with a fresh per-user,
    ''' domain-scoped store and disposes it before returning, so no state carries over from one call
    ''' to the next.
    ''' </summary>
    Private isoFile As IsolatedStorageFile

    ''' <summary>
    ''' Routes an error object to one of four outputs chosen by LogStyle, with the event log as the
    ''' default. For the event log, FunctionNameTitle becomes the event source and LogName the log,
    ''' so each distinct title is written under its own source.
    ''' </summary>
    Public Sub LogMessage(ByVal ex As Object, ByVal FunctionNameTitle As String, Optional ByVal LogStyle As LogStyles = LogStyles.EventViewer, Optional ByVal LogName As String = "valviRel")
        Try
            Select Case LogStyle
                Case LogStyles.File
                    LogErrorToLogFolder(ex, FunctionNameTitle)
                Case LogStyles.IsolateStorage
                    LogErrorToISO(ex, FunctionNameTitle)
                Case LogStyles.Message
                    ShowLog(ex, FunctionNameTitle)
                Case LogStyles.EventViewer
                    WriteLogEvent(ex, FunctionNameTitle, LogName)
                ' Any LogStyles value outside the four defined ones falls through here and nothing
                ' is logged.
                Case Else
            End Select
        Catch ex2 As Exception
            ' Failures in the file and isolated-storage writers are not caught inside them, so
            ' they surface here as a message box instead of reaching the caller.
            ShowLog(ex2, "Global.Messages.LogMessage")
        End Try
    End Sub

    ''' <summary>
    ''' Same routing as the error-object overload, but for plain text; in the Message style the
    ''' title becomes the message box caption and the text is shown alone, with no Source, Trace or
    ''' Base sections.
    ''' </summary>
    Public Sub LogMessage(ByVal Message As String, ByVal FunctionNameTitle As String, Optional ByVal LogStyle As LogStyles = LogStyles.EventViewer, Optional ByVal LogName As String = "valviRel")
        Try
            Select Case LogStyle
                Case LogStyles.File
                    LogErrorToLogFolder(Message, FunctionNameTitle)
                Case LogStyles.IsolateStorage
                    LogErrorToISO(Message, FunctionNameTitle)
                Case LogStyles.Message
                    ShowLog(Message, String.Empty, String.Empty, String.Empty, FunctionNameTitle)
                Case LogStyles.EventViewer
                    WriteLogEvent(Message, FunctionNameTitle, LogName)
                Case Else
            End Select
        Catch ex2 As Exception
            ShowLog(ex2, "Global.Messages.LogMessage")
        End Try
    End Sub

    ''' <summary>
    ''' The numeric values are fixed, so code that stores or compares them as integers keeps
    ''' working; EventViewer (3) is the default style in both LogMessage overloads.
    ''' </summary>
    Public Enum LogStyles
        IsolateStorage = 0
        File = 1
        Message = 2
        EventViewer = 3
        Information
        Console
        [Error]
        Normal
        LogWarning
        LogFile
    End Enum

    Public Enum ViewEventAction
        ClearEvents
        CreateEvent
        DeleteEvent
        DeleteEventSource
        readEventLogs
    End Enum

    ''' <summary>
    ''' Normalises both names, then runs one event-log management action; any failure is shown in a
    ''' message box rather than thrown to the caller.
    ''' </summary>
    Public Sub ViewEventActions(ByVal Action As ViewEventAction, ByVal Source As String, ByVal LogName As String)
        Try
            Source = ValidateSource(Source)
            ' LogName passes through the same defaulting and 250-character trim as Source, so an
            ' empty or missing log name becomes "valviRel" rather than "Application".
            LogName = ValidateSource(LogName)
            Select Case Action
                Case ViewEventAction.ClearEvents
                    ClearEventLogs(Source, LogName)
                Case ViewEventAction.CreateEvent
                    CreateViewEventLog(Source, LogName)
                Case ViewEventAction.DeleteEvent
                    DeleteViewEventLog(LogName)
                Case ViewEventAction.DeleteEventSource
                    DeleteViewEventSource(Source, LogName)
                Case ViewEventAction.readEventLogs
                    readEventLogs(Source, LogName)
                Case Else
            End Select
        Catch ex As Exception
            ShowLog(ex, "Global.Messages.ViewEventActions")
        End Try
    End Sub

#Region "View Log Code Events"
    ''' <summary>
    ''' Joins the non-empty parts with a blank line between each and shows them in one information
    ''' box. For example, Message1 "A", Message2 "" and Message3 "C" give "A", a blank line, then
    ''' "C".
    ''' </summary>
    Private Sub ShowLog(ByVal Message1 As String, Optional ByVal Message2 As String = "", Optional ByVal Message3 As String = "", Optional ByVal Message4 As String = "", Optional ByVal Title As String = "Message to Display")
        Dim strMessage As String = ""
        ' If Message1 is empty but a later part is not, the text starts with two line breaks,
        ' because the later parts are always prefixed.
        If Message1 <> String.Empty Then strMessage = Message1
        If Message2 <> String.Empty Then strMessage = strMessage & ControlChars.NewLine & ControlChars.NewLine & Message2
        If Message3 <> String.Empty Then strMessage = strMessage & ControlChars.NewLine & ControlChars.NewLine & Message3
        If Message4 <> String.Empty Then strMessage = strMessage & ControlChars.NewLine & ControlChars.NewLine & Message4
        MsgBox(strMessage, MsgBoxStyle.Information, Title)
        strMessage = Nothing
    End Sub
 
    ''' <summary>
    ''' Builds a four-section report from late-bound members, so msgError must expose Message,
    ''' Source, StackTrace and GetBaseException, as an Exception does.
    ''' </summary>
    Private Sub ShowLog(ByVal msgError As Object, Optional ByVal Title As String = "Message to Display")
        Dim strMessage As String = ""
        ' For Nothing the box still appears, with an empty body and only the title.
        If Not IsNothing(msgError) Then
            strMessage = "Message:" & ControlChars.NewLine & ControlChars.Tab & msgError.Message
            strMessage &= ControlChars.NewLine & ControlChars.NewLine
            strMessage &= "Source:" & ControlChars.NewLine & ControlChars.Tab & msgError.Source
            strMessage &= ControlChars.NewLine & ControlChars.NewLine
            strMessage &= "Trace:" & ControlChars.NewLine & ControlChars.Tab & msgError.StackTrace
            strMessage &= ControlChars.NewLine & ControlChars.NewLine
            strMessage &= "Base:" & ControlChars.NewLine & ControlChars.Tab & msgError.GetBaseException.ToString
        End If
        MsgBox(strMessage, MsgBoxStyle.Information, Title)
        strMessage = Nothing
    End Sub
#End Region

#Region "Enter Log Events"
    ''' <summary>
    ''' Writes plain text to the event log as an Information entry, creating the log or source first
    ''' when they are missing; any failure, including a failed permission demand, is shown in a
    ''' message box.
    ''' </summary>
    Private Sub WriteLogEvent(ByVal msgError As String, Optional ByVal Source As String = "valviRel", Optional ByVal LogName As String = "Application")
        Dim Permission As New EventLogPermission, write2Log As New EventLog
        Try
            Source = ValidateSource(Source)
            LogName = ValidateSource(LogName)
            Permission.Demand()
            ' Exists and SourceExists are the shared EventLog members, made callable unqualified
            ' by the module's import of System.Diagnostics.EventLog.
            If Not Exists(LogName) Then CreateViewEventLog(Source, LogName)
            If Not SourceExists(Source) Then CreateViewEventLog(Source, LogName)
            write2Log.Log = LogName
            write2Log.Source = Source
            ' The leading line break makes the text start on its own line in the event viewer.
            write2Log.WriteEntry(ControlChars.NewLine & msgError, EventLogEntryType.Information)
        Catch ex As Exception
            ShowLog(ex, "Global.Messages.WriteLogEvent")
        Finally
            write2Log.Dispose() : write2Log = Nothing : Permission = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Writes the same Message/Source/Trace/Base report that ShowLog displays, but to the event
    ''' log. Passing Nothing writes nothing and raises no error.
    ''' </summary>
    Private Sub WriteLogEvent(ByVal msgError As Object, Optional ByVal Source As String = "valviRel", Optional ByVal LogName As String = "Application")
        Dim Permission As New EventLogPermission, write2Log As New EventLog, strMessage As String = ""
        Try
            If Not IsNothing(msgError) Then
                Source = ValidateSource(Source)
                LogName = ValidateSource(LogName)
                Permission.Demand()
                If Not Exists(LogName) Then CreateViewEventLog(Source, LogName)
                If Not SourceExists(Source) Then CreateViewEventLog(Source, LogName)
                write2Log.Log = LogName
                write2Log.Source = Source
                ' The members of msgError are resolved at run time; an object without them throws
                ' here, and the catch shows that failure instead.
                strMessage = "Message:" & ControlChars.NewLine & ControlChars.Tab & msgError.Message
                strMessage &= ControlChars.NewLine & ControlChars.NewLine
                strMessage &= "Source:" & ControlChars.NewLine & ControlChars.Tab & msgError.Source
                strMessage &= ControlChars.NewLine & ControlChars.NewLine
                strMessage &= "Trace:" & ControlChars.NewLine & ControlChars.Tab & msgError.StackTrace
                strMessage &= ControlChars.NewLine & ControlChars.NewLine
                strMessage &= "Base:" & ControlChars.NewLine & ControlChars.Tab & msgError.GetBaseException.ToString
                ' Exceptions are recorded with the Information entry type, the same as plain
                ' messages.
                write2Log.WriteEntry(ControlChars.NewLine & strMessage, EventLogEntryType.Information)
                write2Log.Dispose() : write2Log = Nothing : Permission = Nothing
            End If
        Catch ex As Exception
            ShowLog(ex, "Global.Messages.WriteLogEvent")
        Finally
            If Not IsNothing(write2Log) Then write2Log.Dispose()
            write2Log = Nothing : Permission = Nothing : strMessage = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Registers Source under LogName, but only when LogName does not yet exist, because
    ''' CreateEventSource creates the log together with its first source. Errors go to the Logs
    ''' folder file rather than a message box.
    ''' </summary>
    Private Sub CreateViewEventLog(ByVal Source As String, ByVal LogName As String)
        ' The following may cause a security exception for not running as an admin. Note: You need 
        ' to create a new event log once and then call it from normal users without issue.
        Dim Permission As New EventLogPermission, create2Log As New EventLog
        Try
            Source = ValidateSource(Source)
            LogName = ValidateSource(LogName)
            Permission.Demand()
            ' If the log already exists, nothing is registered here, even when Source is missing.
            If Not Exists(LogName) Then CreateEventSource(Source, LogName)
        Catch ex As Exception
            ' If this file write itself throws, the exception leaves this catch block and reaches
            ' the caller, which for WriteLogEvent ends in its message box.
            LogErrorToLogFolder(ex, "Global.Messages.CreateViewEventLog")
        Finally
            create2Log.Dispose() : create2Log = Nothing : Permission = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a whole event log, but never Application, Security or System; the name checks ignore
    ''' case, so "SYSTEM" is also kept.
    ''' </summary>
    Private Sub DeleteViewEventLog(ByVal LogName As String)
        ' The following may cause a security exception for not running as an admin. Note: You need 
        ' to create a new event log once and then call it from normal users without issue.
        Dim Permission As New EventLogPermission
        Try
            Permission.Demand()
            If Exists(LogName) Then
                ' ToLower on both sides makes the comparison case-insensitive, and
                ' "Application".ToLower is simply "application".
                If LogName.ToLower = "Application".ToLower OrElse LogName.ToLower = "Security".ToLower Then
                    'Don't Delete.
                ElseIf LogName.ToLower = "System".ToLower Then
                    'Don't Delete.
                Else
                    Delete(LogName)
                End If
            End If
        Catch ex As Exception
            LogErrorToLogFolder(ex, "Global.Messages.DeleteViewEventLog")
        Finally
            Permission = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Removes the registration of Source from whatever log holds it; a source that is not
    ''' registered is skipped silently.
    ''' </summary>
    Private Sub DeleteViewEventSource(ByVal Source As String, ByVal LogName As String)
        ' The following may cause a security exception for not running as an admin. Note: You need 
        ' to create a new event log once and then call it from normal users without issue.
        Dim Permission As New EventLogPermission, create2Log As New EventLog
        Try
            Permission.Demand()
            If Exists(LogName) Then
                ' These settings are not used by DeleteEventSource, which works from the source
                ' name alone.
                create2Log.Log = LogName
                create2Log.Source = Source
            End If
            If SourceExists(Source) Then DeleteEventSource(Source)
        Catch ex As Exception
            LogErrorToLogFolder(ex, "Global.Messages.DeleteViewEventSource")
        Finally
            create2Log = Nothing : Permission = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Empties the named log, but only when both the log exists and Source is registered. Clear
    ''' removes every entry in the log, not just the entries written by Source.
    ''' </summary>
    Private Sub ClearEventLogs(ByVal Source As String, ByVal LogName As String)
        ' The following may cause a security exception for not running as an admin. Note: You need 
        ' to create a new event log once and then call it from normal users without issue.
        Dim Permission As New EventLogPermission, create2Log As New EventLog
        Try
            Permission.Demand()
            If Exists(LogName) Then
                create2Log.Log = LogName
                create2Log.Source = Source
                If SourceExists(Source) Then create2Log.Clear()
            End If
        Catch ex As Exception
            LogErrorToLogFolder(ex, "Global.Messages.ClearEventLogs")
        Finally
            create2Log = Nothing : Permission = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Shows each entry of the log in its own message box, oldest first as Entries returns them, so
    ''' a log with 500 entries opens 500 boxes one after another. A missing log or source shows
    ''' nothing.
    ''' </summary>
    Private Sub readEventLogs(ByVal Source As String, ByVal LogName As String)
        ' The following may cause a security exception for not running as an admin. Note: You need 
        ' to create a new event log once and then call it from normal users without issue.
        Dim Permission As New EventLogPermission, read2Log As New EventLog
        Try
            Permission.Demand()
            If Exists(LogName) Then
                read2Log.Log = LogName
                read2Log.Source = Source
                If SourceExists(Source) Then
                    If read2Log.Entries.Count > 0 Then
                        ' The loop walks the whole log, not only the entries written by Source.
                        For Each objEvent As EventLogEntry In read2Log.Entries
                            ShowLog(objEvent.Message)
                        Next
                    Else
                        ShowLog("There are no entries in the log.")
                    End If
                End If
            End If
        Catch ex As Exception
            LogErrorToLogFolder(ex, "Global.Messages.readEventLogs")
        Finally
            read2Log = Nothing : Permission = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Turns Nothing or an empty name into "valviRel" and cuts anything longer than 250 characters
    ''' down to its first 250. For example, a 300-character name keeps characters 1 to 250, since
    ''' Mid counts from 1.
    ''' </summary>
    Private Function ValidateSource(ByVal Source As String) As String
        Try
            If IsNothing(Source) OrElse Source = String.Empty Then Source = "valviRel"
            If Source.Length > 250 Then Source = Mid(Source, 1, 250)
            Return Source
        Catch exp As Exception
            ' On an unexpected error the name is returned unchanged, after the failure is written
            ' to the Logs folder file.
            LogErrorToLogFolder(exp, "Global.Messages.ValidateSource")
            Return Source
        End Try
    End Function

    ''' <summary>
    ''' Makes a log name usable. Nothing becomes "Application"; each *, ? and \ becomes an
    ''' underscore, so "My*Log?" gives "My_Log_". AppEvent, SysEvent and SecEvent, in any case, are
    ''' mapped to "Application". An empty string is returned as it is.
    ''' </summary>
    Private Function ValidateLogName(ByVal LogName As String) As String
        Try
            If IsNothing(LogName) Then LogName = "Application"
            If InStr(LogName, "*") > 0 Then LogName = LogName.Replace("*", "_")
            If InStr(LogName, "?") > 0 Then LogName = LogName.Replace("?", "_")
            If InStr(LogName, "\") > 0 Then LogName = LogName.Replace("\", "_")
            If LogName.ToLower = "AppEvent".ToLower Then LogName = "Application"
            If LogName.ToLower = "SysEvent".ToLower Then LogName = "Application"
            If LogName.ToLower = "SecEvent".ToLower Then LogName = "Application"
            Return LogName
        Catch exp As Exception
            LogErrorToLogFolder(exp, "Global.Messages.ValidateLogName")
            Return LogName
        End Try
    End Function
#End Region

#Region "Logging Code."
    ''' <summary>
    ''' Appends a record for a classic VB error to a file in the user's isolated store named after
    ''' the current Windows user name; there is no try block, so an I/O error propagates to the
    ''' caller.
    ''' </summary>
    Private Sub LogErrorToISO(ByVal msgError As ErrObject, ByVal FunctionName As String)
        isoFile = IsolatedStorageFile.GetUserStoreForDomain()
        ' FileMode.Append creates the file on first use and adds to its end afterwards, so one
        ' file per user keeps growing across runs.
        Dim userFileStream As IsolatedStorageFileStream = New IsolatedStorageFileStream(Environment.UserName, FileMode.Append, FileAccess.Write, isoFile)
        Dim userWriter As StreamWriter = New StreamWriter(userFileStream)
        'Log the problem to IsolatedStorage
        userWriter.WriteLine("TimeStamp:" & ControlChars.Tab & Date.Now())
        userWriter.WriteLine("LogError:" & ControlChars.Tab & GetType(ErrObject).ToString)
        userWriter.WriteLine("FunctionName:" & ControlChars.Tab & FunctionName)
        userWriter.WriteLine("ErrorNumber:" & ControlChars.Tab & msgError.Number)
        userWriter.WriteLine("Source:" & ControlChars.Tab & ControlChars.Tab & msgError.Source)
        userWriter.WriteLine("Description:" & ControlChars.Tab & msgError.Description)
        ' Erl gives the line number of the failing statement, or 0 when the code that raised the
        ' error has no numbered lines.
        userWriter.WriteLine("Line:" & ControlChars.Tab & msgError.Erl)
        userWriter.WriteLine("----------------------------------------------------------------------------------")
        userWriter.WriteLine()
        ' Closing the writer also closes the underlying isolated storage stream, so the stream
        ' needs no separate close.
        userWriter.Close()
        isoFile.Dispose()
        isoFile.Close()
    End Sub

    ''' <summary>
    ''' Same record layout as the ErrObject overload, but it reads the exception-style members
    ''' Message, Source, StackTrace and GetBaseException from the object at run time.
    ''' </summary>
    Private Sub LogErrorToISO(ByVal msgError As Object, ByVal FunctionName As String)
        isoFile = IsolatedStorageFile.GetUserStoreForDomain()
        Dim userFileStream As IsolatedStorageFileStream = New IsolatedStorageFileStream(Environment.UserName, FileMode.Append, FileAccess.Write, isoFile)
        Dim userWriter As StreamWriter = New StreamWriter(userFileStream)
        'Log the problem to IsolatedStorage
        userWriter.WriteLine("TimeStamp:" & ControlChars.Tab & Date.Now())
        ' GetType(Object) is fixed at compile time, so this line always reads "System.Object"
        ' whatever the real type of msgError is.
        userWriter.WriteLine("LogError:" & ControlChars.Tab & GetType(Object).ToString)
        userWriter.WriteLine("FunctionName:" & ControlChars.Tab & FunctionName)
        userWriter.WriteLine("Message:" & ControlChars.Tab & msgError.Message)
        userWriter.WriteLine("Source:" & ControlChars.Tab & ControlChars.Tab & msgError.Source)
        userWriter.WriteLine("StackTrace:" & ControlChars.Tab & msgError.StackTrace)
        userWriter.WriteLine("BaseException:" & ControlChars.Tab & msgError.GetBaseException.ToString)
        userWriter.WriteLine("----------------------------------------------------------------------------------")
        userWriter.WriteLine()
        userWriter.Close()
        isoFile.Dispose()
        isoFile.Close()
    End Sub

    ''' <summary>
    ''' Appends a plain text record, marked "String", to the same per-user isolated storage file
    ''' that the error overloads use.
    ''' </summary>
    Private Sub LogErrorToISO(ByVal Message As String, ByVal FunctionName As String)
        isoFile = IsolatedStorageFile.GetUserStoreForDomain()
        Dim userFileStream As IsolatedStorageFileStream = New IsolatedStorageFileStream(Environment.UserName, FileMode.Append, FileAccess.Write, isoFile)
        Dim userWriter As StreamWriter = New StreamWriter(userFileStream)
        'Log the message to IsolatedStorage
        userWriter.WriteLine("TimeStamp:" & ControlChars.Tab & Date.Now())
        userWriter.WriteLine("LogError:" & ControlChars.Tab & "String")
        userWriter.WriteLine("FunctionName:" & ControlChars.Tab & FunctionName)
        userWriter.WriteLine("Message:" & ControlChars.Tab & Message)
        userWriter.WriteLine("----------------------------------------------------------------------------------")
        userWriter.WriteLine()
        userWriter.Close()
        isoFile.Dispose()
        isoFile.Close()
    End Sub

    ''' <summary>
    ''' Appends a text record to Logs\&lt;FriendlyName&gt;.txt under the program's base directory.
    ''' For example, an app domain named App.exe writes Logs\App.exe.txt. There is no try block, so
    ''' errors reach the caller.
    ''' </summary>
    Private Sub LogErrorToLogFolder(ByVal Message As String, ByVal FunctionName As String)
        Dim fileSys As FileInfo = New FileInfo(System.AppDomain.CurrentDomain.BaseDirectory & "/Logs/" & System.AppDomain.CurrentDomain.FriendlyName & ".txt")
        ' The Logs folder is created on first use; the StreamWriter then creates the file itself,
        ' because its append flag is True.
        If Not fileSys.Directory.Exists Then fileSys.Directory.Create()
        ' The path mixes the base directory's own separators with forward slashes, which Windows
        ' file APIs accept.
        Dim sw As StreamWriter = New StreamWriter(System.AppDomain.CurrentDomain.BaseDirectory & "/Logs/" & System.AppDomain.CurrentDomain.FriendlyName & ".txt", True)
        sw.WriteLine("TimeStamp:" & ControlChars.Tab & Date.Now())
        sw.WriteLine("LogError:" & ControlChars.Tab)
        sw.WriteLine("FunctionName:" & ControlChars.Tab & FunctionName)
        sw.WriteLine("Message:" & ControlChars.Tab & Message)
        sw.WriteLine("----------------------------------------------------------------------------------")
        sw.WriteLine()
        sw.Flush()
        sw.Close()
        fileSys = Nothing
    End Sub

    ''' <summary>
    ''' Same file and header as the string overload, but it reads exception-style members at run
    ''' time and records the Message, Source, StackTrace and BaseException sections.
    ''' </summary>
    Private Sub LogErrorToLogFolder(ByVal msgError As Object, ByVal FunctionName As String)
        Dim fileSys As FileInfo = New FileInfo(System.AppDomain.CurrentDomain.BaseDirectory & "/Logs/" & System.AppDomain.CurrentDomain.FriendlyName & ".txt")
        If Not fileSys.Directory.Exists Then fileSys.Directory.Create()
        Dim sw As StreamWriter = New StreamWriter(System.AppDomain.CurrentDomain.BaseDirectory & "/Logs/" & System.AppDomain.CurrentDomain.FriendlyName & ".txt", True)
        sw.WriteLine("TimeStamp:" & ControlChars.Tab & Date.Now())
        sw.WriteLine("LogError:" & ControlChars.Tab & GetType(Object).ToString)
        sw.WriteLine("FunctionName:" & ControlChars.Tab & FunctionName)
        sw.WriteLine("Message:" & ControlChars.Tab & msgError.Message)
        sw.WriteLine("Source:" & ControlChars.Tab & ControlChars.Tab & msgError.Source)
        sw.WriteLine("StackTrace:" & ControlChars.Tab & msgError.StackTrace)
        sw.WriteLine("BaseException:" & ControlChars.Tab & msgError.GetBaseException.ToString)
        sw.WriteLine("----------------------------------------------------------------------------------")
        sw.WriteLine()
        ' Together with the WriteLine above, this leaves two blank lines after an error record,
        ' against one after a plain message record.
        sw.Write(ControlChars.NewLine)
        sw.Flush()
        sw.Close()
        fileSys = Nothing
    End Sub
#End Region

End Module
