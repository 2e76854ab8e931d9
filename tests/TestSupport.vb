Imports System.IO
Imports System.Windows.Forms
Imports valviRel.BeGameSmart

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared set-up for the tests: the program's registry key, the client's main window opened as
''' Main opens it, and a timer that answers the login dialog and message boxes the way a user would.
''' </summary>
Friend Module TestSupport

    Friend Const ProductKey As String = "valviRel GameTimeController"
    Friend ReadOnly Account As String = Environment.UserName

    Friend Function Reg(ByVal path As String) As valviRel.Tools.Globals.Registry
        Return New valviRel.Tools.Globals.Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", path)
    End Function

    ''' <summary>
    ''' Starts from a fresh product key with no password and no accounts.
    ''' </summary>
    Friend Sub ResetProduct()
        Reg("").DeleteSubKeyTree(ProductKey)
    End Sub

    ''' <summary>
    ''' Writes one program the way the client's SetInfo2Registry does.
    ''' </summary>
    Friend Sub WriteProgram(ByVal user As String, ByVal name As String, ByVal filePath As String, ByVal allowedToday As Boolean, ByVal minutes As Integer)
        Dim app As String = ProductKey & "\" & user & "\Applications\" & name
        Reg(app).WriteRegKey("FileName", Path.GetFileName(filePath))
        Reg(app).WriteRegKey("FilePath", filePath)
        Reg(app).WriteRegKey("Msg", "$APPLICATION$ closes in $MINUTESLEFT$ minutes")
        Reg(app).WriteRegKey("TimeNotice", 3D)
        Reg(app).WriteRegKey("RunEvery", 1D)
        For dayNumber As Integer = 0 To 6
            Dim day As valviRel.Tools.Globals.Registry = Reg(app & "\Schedule\" & dayNumber)
            day.WriteRegKey("Allowed", allowedToday OrElse dayNumber <> Now.DayOfWeek)
            day.WriteRegKey("From", Today)
            day.WriteRegKey("To", Today.AddHours(23).AddMinutes(59).AddSeconds(59))
            day.WriteRegKey("TimeLimit", CDec(minutes))
        Next
    End Sub

    ''' <summary>
    ''' Starts a copy of sleep named like a game (e.g. game.exe) in a folder of its own.
    ''' </summary>
    Friend Function StartGame(ByVal fileName As String) As Process
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        File.Copy("/bin/sleep", Path.Combine(folder, fileName))
        Dim game As Process = Process.Start(New ProcessStartInfo(Path.Combine(folder, fileName), "600") With {.UseShellExecute = False})
        Threading.Thread.Sleep(300)
        Return game
    End Function

    ''' <summary>What the login dialog is answered with.</summary>
    Friend LoginPassword As String = ""
    ''' <summary>What each message box is answered with; the texts shown are kept in Shown.</summary>
    Friend MessageAnswer As DialogResult = DialogResult.Yes
    Friend ReadOnly Shown As New List(Of String)
    Private WithEvents Answerer As Timer
    Private ReadOnly answered As New HashSet(Of Form)

    ''' <summary>Answers on the calling thread, the one whose windows the timer sees.</summary>
    Friend Sub StartAnswering()
        If Answerer IsNot Nothing Then Answerer.Stop()
        Answerer = New Timer With {.Interval = 100}
        Answerer.Start()
    End Sub

    Private Sub Answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Answerer.Tick
        For Each open As Form In Application.OpenForms.Cast(Of Form).ToList
            ' A window is answered on its own thread: the program also opens message boxes from the
            ' thread that loads the monitored list.
            Dim window As Form = open
            If TypeOf window Is frm_Login AndAlso window.Visible AndAlso Not answered.Contains(window) Then
                answered.Add(window)
                window.BeginInvoke(New MethodInvoker(Sub()
                                                         CType(window, frm_Login).PasswordTextBox.Text = LoginPassword
                                                         CType(window, frm_Login).OK.PerformClick()
                                                     End Sub))
            ElseIf window.GetType.Name = "MessageBoxForm" AndAlso window.Visible AndAlso Not answered.Contains(window) Then
                answered.Add(window)
                SyncLock Shown
                    Shown.Add(GetMessageText(window))
                End SyncLock
                window.BeginInvoke(New MethodInvoker(Sub() window.DialogResult = MessageAnswer))
            End If
        Next
    End Sub

    Private Function GetMessageText(ByVal box As Form) As String
        Dim field As Reflection.FieldInfo = box.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Return If(field Is Nothing, "", CStr(field.GetValue(box)))
    End Function

    ''' <summary>
    ''' Raises a control's Click, as a click with the mouse does.
    ''' </summary>
    Friend Sub Click(ByVal target As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, New Object() {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Opens the main window as Main does (culture, login, then the window's Load), on this account.
    ''' </summary>
    Friend Function OpenMain() As frm_Main
        curLanguage = CStr(curReg.ReadRegKey("CurrentLanguage", "en-CA"))
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(curLanguage, False)
        dfi = Threading.Thread.CurrentThread.CurrentUICulture.DateTimeFormat
        StartAnswering()
        frmMain = New frm_Main
        frmMain.Show()
        Application.DoEvents()
        frmMain.cbo_UserAccount.SelectedItem = Account
        Return frmMain
    End Function

End Module
