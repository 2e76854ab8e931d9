Imports System.Management
Imports Microsoft.Win32

Imports System.Threading

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, which means Dispose was
        ' called explicitly. When the finalizer calls this with False, other managed objects may
        ' already be finalized and must not be touched.
        If disposing Then
            ' components is Nothing unless something has assigned a container to it, so it is
            ' checked before being disposed.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form call runs whether or not disposing is True, and it releases the form's
        ' window along with its child controls.
        MyBase.Dispose(disposing)

        ' A full garbage collection is forced after every dispose. WaitForPendingFinalizers blocks
        ' until the finalizers queued by that collection have run. The second Collect then
        ' reclaims the objects those finalizers let go of. Memory therefore drops right after the
        ' window is disposed, at the cost of a pause on the calling thread.
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
        System.GC.Collect()

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Fields declared WithEvents can be wired to handlers through Handles clauses. Friend scope
    ''' lets any code in the same assembly reach these controls directly, not just this form.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents pnl_AppList As System.Windows.Forms.Panel
    Friend WithEvents rad_SelectProcesses As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tab_Monitored As System.Windows.Forms.TabPage
    Friend WithEvents lst_Monitored As System.Windows.Forms.ListView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tab_Master As System.Windows.Forms.TabPage
    Friend WithEvents lbl_MasterAdmin As System.Windows.Forms.Label
    Friend WithEvents tab_System As System.Windows.Forms.TabPage
    Friend WithEvents lst_AppList As System.Windows.Forms.ListView
    Friend WithEvents btn_Search As System.Windows.Forms.Button
    Friend WithEvents rad_SelectDirectory As System.Windows.Forms.RadioButton
    Friend WithEvents rad_SelectAll As System.Windows.Forms.RadioButton
    Friend WithEvents txt_ExtensionFilter As System.Windows.Forms.TextBox
    Friend WithEvents lbl_ExtensionFilter As System.Windows.Forms.Label
    Friend WithEvents btn_Browse As System.Windows.Forms.Button
    Friend WithEvents txt_SelectedDirectory As System.Windows.Forms.TextBox
    Friend WithEvents cbo_UserAccount As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_User As System.Windows.Forms.Label
    ''' <summary>
    ''' Each weekday from Sunday to Saturday has the same set of controls: an Allowed check box,
    ''' From and To time pickers, a For numeric box and a day label. A change to how one day behaves
    ''' normally needs the same change for the other six days.
    ''' </summary>
    Friend WithEvents chk_TuesdayAllowed As System.Windows.Forms.CheckBox
    Friend WithEvents nup_TuesdayFor As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtp_TuesdayTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_TuesdayFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbl_Tuesday As System.Windows.Forms.Label
    Friend WithEvents chk_MondayAllowed As System.Windows.Forms.CheckBox
    Friend WithEvents nup_MondayFor As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtp_MondayTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_MondayFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbl_Monday As System.Windows.Forms.Label
    Friend WithEvents chk_SundayAllowed As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_Allowed As System.Windows.Forms.Label
    Friend WithEvents nup_SundayFor As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtp_SundayTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_SundayFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbl_For As System.Windows.Forms.Label
    Friend WithEvents lbl_To As System.Windows.Forms.Label
    Friend WithEvents lbl_From As System.Windows.Forms.Label
    Friend WithEvents lbl_Sunday As System.Windows.Forms.Label
    Friend WithEvents pic_About As System.Windows.Forms.PictureBox
    Friend WithEvents pic_Help As System.Windows.Forms.PictureBox
    Friend WithEvents pic_Web As System.Windows.Forms.PictureBox
    Friend WithEvents pnl_Bottom As System.Windows.Forms.Panel
    Friend WithEvents pic_License As System.Windows.Forms.PictureBox
    Friend WithEvents pic_Support As System.Windows.Forms.PictureBox
    Friend WithEvents pic_Key As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_ErrorMessage As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents msg_SaveItemMonitored As System.Windows.Forms.Label
    Friend WithEvents pic_Monitored As System.Windows.Forms.PictureBox
    Friend WithEvents pic_HBar2 As System.Windows.Forms.PictureBox
    Friend WithEvents chk_SaturdayAllowed As System.Windows.Forms.CheckBox
    Friend WithEvents nup_SaturdayFor As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_License As System.Windows.Forms.Label
    Friend WithEvents dtp_SaturdayTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents txt_AppName As System.Windows.Forms.TextBox
    Friend WithEvents msg_InList As System.Windows.Forms.Label
    ''' <summary>
    ''' txt_AppFileName and txt_AppPath are Labels despite their prefix, so the text they show
    ''' cannot be edited by the user.
    ''' </summary>
    Friend WithEvents txt_AppFileName As System.Windows.Forms.Label
    Friend WithEvents lbl_AppFileName As System.Windows.Forms.Label
    Friend WithEvents pic_RunningOK As System.Windows.Forms.PictureBox
    Friend WithEvents pnl_Banner As System.Windows.Forms.Panel
    ''' <summary>
    ''' btn_Close and btn_Minimize are PictureBoxes, not Buttons, so they get no button behaviour
    ''' such as keyboard focus, AcceptButton or CancelButton handling. They act only through
    ''' whatever handles their events.
    ''' </summary>
    Friend WithEvents btn_Close As System.Windows.Forms.PictureBox
    Friend WithEvents btn_Minimize As System.Windows.Forms.PictureBox
    Friend WithEvents pnl_AppSpec As System.Windows.Forms.Panel
    Friend WithEvents pic_RunningNot As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_ProcessID As System.Windows.Forms.Label
    Friend WithEvents msg_RemoveItemMonitored As System.Windows.Forms.Label
    Friend WithEvents nup_NotifyBefore As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_AppNotice As System.Windows.Forms.Label
    Friend WithEvents pic_HBar1 As System.Windows.Forms.PictureBox
    Friend WithEvents txt_AppMess As System.Windows.Forms.TextBox
    Friend WithEvents nup_AppCheck As System.Windows.Forms.NumericUpDown
    Friend WithEvents txt_AppPath As System.Windows.Forms.Label
    Friend WithEvents lbl_AppRunning As System.Windows.Forms.Label
    Friend WithEvents lbl_AppCheck As System.Windows.Forms.Label
    Friend WithEvents lbl_AppMess As System.Windows.Forms.Label
    Friend WithEvents lbl_AppPath As System.Windows.Forms.Label
    Friend WithEvents lbl_AppName As System.Windows.Forms.Label
    Friend WithEvents grb_AppSchedule As System.Windows.Forms.GroupBox
    Friend WithEvents dtp_SaturdayFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbl_Saturday As System.Windows.Forms.Label
    Friend WithEvents chk_FridayAllowed As System.Windows.Forms.CheckBox
    Friend WithEvents nup_FridayFor As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtp_FridayTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_FridayFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbl_Friday As System.Windows.Forms.Label
    Friend WithEvents chk_ThursdayAllowed As System.Windows.Forms.CheckBox
    Friend WithEvents nup_ThursdayFor As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtp_ThursdayTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_ThursdayFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbl_Thursday As System.Windows.Forms.Label
    Friend WithEvents chk_WednesdayAllowed As System.Windows.Forms.CheckBox
    Friend WithEvents nup_WednesdayFor As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtp_WednesdayTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_WednesdayFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbl_Wednesday As System.Windows.Forms.Label
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can touch the form's
    ''' controls directly without marshalling.
    ''' </summary>
    Friend WithEvents tim_ErrorMessage As System.Windows.Forms.Timer

#End Region

#Region "Variables"

#End Region

#Region " Declarations "

    ''' <summary>
    ''' SelectService holds a System.ServiceProcess.ServiceController and is Nothing until something
    ''' assigns it, so any use has to allow for Nothing.
    ''' </summary>
    Private SelectService As System.ServiceProcess.ServiceController

#End Region

End Class
