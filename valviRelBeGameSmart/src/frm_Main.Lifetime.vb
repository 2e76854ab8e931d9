Imports valviRel.Tools.Globals

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first so that every control exists before PromptLogin runs and
    ''' before the collections force unreferenced objects to be reclaimed.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'check login
        PromptLogin()

        '** reclaims a dead object's resources
        GC.Collect()

        '** waits for finalizers to run
        GC.WaitForPendingFinalizers()

        '** run gc one more time to ensure that all memory is reclaimed
        GC.Collect()

    End Sub

    Private Sub frm_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The user list loads before anything else. If it or any later step throws, the Catch
            ' only logs, so the remaining steps (restoring the panel width, hiding the progress
            ' bar, setting the time format) are skipped and the form still opens. The panel width
            ' is read from the registry, with the current width as the fallback value.
            getUserList()

            '*********************************************************************************************
            'Correct default size
            '*********************************************************************************************

            pnl_AppList.Width = _
                CInt(curReg.ReadRegKey("pnl_AppList", _
                                       pnl_AppList.Width))

            ProgressBar1.Visible = False
            lbl_ErrorMessage.Visible = False
            lbl_ErrorMessage.Text = String.Empty
            ' The initial message text is kept in the Tag so it stays available after the user
            ' edits the box.
            txt_AppMess.Tag = txt_AppMess.Text

            'Set time format, added to modulel routine
            'because it has to be called from multiple forms
            AssignTimeFormat(Me)
        Catch ex As Exception
            ' The log entry names the failing method by joining the form's runtime type name with
            ' ".frm_Main_Load", and it goes to the console style rather than being shown to the
            ' user.
            Messages.LogMessage(ex, Me.GetType.ToString + ".frm_Main_Load", Messages.LogStyles.Console, "valviRel")
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Order matters here: doClose(False) runs before RestartService, so the service restarts only
    ''' after the close handling. The window is closed first, so that its Dispose, which waits for
    ''' finalizers, does not run inside Application.Exit while Exit holds the list of open forms;
    ''' Application.Exit then closes the other forms, and ExitThread ends this thread's message loop.
    ''' </summary>
    Private Sub btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Close.Click
        'prompt for save if nesccesary
        doClose(False)

        RestartService()

        Close()
        Windows.Forms.Application.Exit()
        Windows.Forms.Application.ExitThread()
    End Sub

    ''' <summary>
    ''' Public so that other code can read whether the form and its information have finished
    ''' loading; both start False.
    ''' </summary>
    Public Loaded As Boolean = False
    Public InfoLoaded As Boolean = False
    ''' <summary>
    ''' Protected, so only this form and forms that inherit from it can read or set it; it starts
    ''' False.
    ''' </summary>
    Protected isDirty As Boolean = False

    ''' <summary>
    ''' Starts False and, like isDirty, is visible only to this form and inheriting forms.
    ''' </summary>
    Protected NewApp As Boolean = False

End Class
