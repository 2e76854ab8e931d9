<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Settings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Settings))
        Me.grb_Language = New System.Windows.Forms.GroupBox
        Me.lbl_Language = New System.Windows.Forms.Label
        Me.cbo_Language = New System.Windows.Forms.ComboBox
        Me.msg_ErrorPassword = New System.Windows.Forms.Label
        Me.msg_LicenseRequested = New System.Windows.Forms.Label
        Me.btn_Request = New System.Windows.Forms.Button
        Me.btn_Activate = New System.Windows.Forms.Button
        Me.txt_License = New System.Windows.Forms.TextBox
        Me.lbl_License = New System.Windows.Forms.Label
        Me.txt_NewPassword = New System.Windows.Forms.TextBox
        Me.btn_Minimize = New System.Windows.Forms.PictureBox
        Me.btn_Close = New System.Windows.Forms.PictureBox
        Me.txt_NewPasswordConfirm = New System.Windows.Forms.TextBox
        Me.txt_OldPassword = New System.Windows.Forms.TextBox
        Me.lbl_NewPasswordConfirm = New System.Windows.Forms.Label
        Me.rad_byMail = New System.Windows.Forms.RadioButton
        Me.lbl_NewPassword = New System.Windows.Forms.Label
        Me.lbl_OldPassword = New System.Windows.Forms.Label
        Me.grb_License = New System.Windows.Forms.GroupBox
        Me.rad_byWeb = New System.Windows.Forms.RadioButton
        Me.btn_Save = New System.Windows.Forms.Button
        Me.grb_Password = New System.Windows.Forms.GroupBox
        Me.grb_Language.SuspendLayout()
        CType(Me.btn_Minimize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grb_License.SuspendLayout()
        Me.grb_Password.SuspendLayout()
        Me.SuspendLayout()
        '
        'grb_Language
        '
        Me.grb_Language.AccessibleDescription = Nothing
        Me.grb_Language.AccessibleName = Nothing
        resources.ApplyResources(Me.grb_Language, "grb_Language")
        Me.grb_Language.BackColor = System.Drawing.Color.Transparent
        Me.grb_Language.BackgroundImage = Nothing
        Me.grb_Language.Controls.Add(Me.lbl_Language)
        Me.grb_Language.Controls.Add(Me.cbo_Language)
        Me.grb_Language.Font = Nothing
        Me.grb_Language.Name = "grb_Language"
        Me.grb_Language.TabStop = False
        '
        'lbl_Language
        '
        Me.lbl_Language.AccessibleDescription = Nothing
        Me.lbl_Language.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_Language, "lbl_Language")
        Me.lbl_Language.Font = Nothing
        Me.lbl_Language.Name = "lbl_Language"
        '
        'cbo_Language
        '
        Me.cbo_Language.AccessibleDescription = Nothing
        Me.cbo_Language.AccessibleName = Nothing
        resources.ApplyResources(Me.cbo_Language, "cbo_Language")
        Me.cbo_Language.BackgroundImage = Nothing
        Me.cbo_Language.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Language.Font = Nothing
        Me.cbo_Language.Name = "cbo_Language"
        '
        'msg_ErrorPassword
        '
        Me.msg_ErrorPassword.AccessibleDescription = Nothing
        Me.msg_ErrorPassword.AccessibleName = Nothing
        resources.ApplyResources(Me.msg_ErrorPassword, "msg_ErrorPassword")
        Me.msg_ErrorPassword.Font = Nothing
        Me.msg_ErrorPassword.ForeColor = System.Drawing.Color.Red
        Me.msg_ErrorPassword.Name = "msg_ErrorPassword"
        Me.msg_ErrorPassword.Tag = ""
        '
        'msg_LicenseRequested
        '
        Me.msg_LicenseRequested.AccessibleDescription = Nothing
        Me.msg_LicenseRequested.AccessibleName = Nothing
        resources.ApplyResources(Me.msg_LicenseRequested, "msg_LicenseRequested")
        Me.msg_LicenseRequested.Font = Nothing
        Me.msg_LicenseRequested.ForeColor = System.Drawing.Color.Red
        Me.msg_LicenseRequested.Name = "msg_LicenseRequested"
        '
        'btn_Request
        '
        Me.btn_Request.AccessibleDescription = Nothing
        Me.btn_Request.AccessibleName = Nothing
        resources.ApplyResources(Me.btn_Request, "btn_Request")
        Me.btn_Request.BackgroundImage = Nothing
        Me.btn_Request.Font = Nothing
        Me.btn_Request.Name = "btn_Request"
        '
        'btn_Activate
        '
        Me.btn_Activate.AccessibleDescription = Nothing
        Me.btn_Activate.AccessibleName = Nothing
        resources.ApplyResources(Me.btn_Activate, "btn_Activate")
        Me.btn_Activate.BackgroundImage = Nothing
        Me.btn_Activate.Font = Nothing
        Me.btn_Activate.Name = "btn_Activate"
        '
        'txt_License
        '
        Me.txt_License.AccessibleDescription = Nothing
        Me.txt_License.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_License, "txt_License")
        Me.txt_License.BackgroundImage = Nothing
        Me.txt_License.Font = Nothing
        Me.txt_License.Name = "txt_License"
        '
        'lbl_License
        '
        Me.lbl_License.AccessibleDescription = Nothing
        Me.lbl_License.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_License, "lbl_License")
        Me.lbl_License.Font = Nothing
        Me.lbl_License.Name = "lbl_License"
        '
        'txt_NewPassword
        '
        Me.txt_NewPassword.AccessibleDescription = Nothing
        Me.txt_NewPassword.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_NewPassword, "txt_NewPassword")
        Me.txt_NewPassword.BackgroundImage = Nothing
        Me.txt_NewPassword.Font = Nothing
        Me.txt_NewPassword.Name = "txt_NewPassword"
        '
        'btn_Minimize
        '
        Me.btn_Minimize.AccessibleDescription = Nothing
        Me.btn_Minimize.AccessibleName = Nothing
        resources.ApplyResources(Me.btn_Minimize, "btn_Minimize")
        Me.btn_Minimize.BackColor = System.Drawing.Color.Transparent
        Me.btn_Minimize.BackgroundImage = Nothing
        Me.btn_Minimize.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Minimize.Font = Nothing
        Me.btn_Minimize.ImageLocation = Nothing
        Me.btn_Minimize.Name = "btn_Minimize"
        Me.btn_Minimize.TabStop = False
        '
        'btn_Close
        '
        Me.btn_Close.AccessibleDescription = Nothing
        Me.btn_Close.AccessibleName = Nothing
        resources.ApplyResources(Me.btn_Close, "btn_Close")
        Me.btn_Close.BackColor = System.Drawing.Color.Transparent
        Me.btn_Close.BackgroundImage = Nothing
        Me.btn_Close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Close.Font = Nothing
        Me.btn_Close.ImageLocation = Nothing
        Me.btn_Close.Name = "btn_Close"
        Me.btn_Close.TabStop = False
        '
        'txt_NewPasswordConfirm
        '
        Me.txt_NewPasswordConfirm.AccessibleDescription = Nothing
        Me.txt_NewPasswordConfirm.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_NewPasswordConfirm, "txt_NewPasswordConfirm")
        Me.txt_NewPasswordConfirm.BackgroundImage = Nothing
        Me.txt_NewPasswordConfirm.Font = Nothing
        Me.txt_NewPasswordConfirm.Name = "txt_NewPasswordConfirm"
        '
        'txt_OldPassword
        '
        Me.txt_OldPassword.AccessibleDescription = Nothing
        Me.txt_OldPassword.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_OldPassword, "txt_OldPassword")
        Me.txt_OldPassword.BackgroundImage = Nothing
        Me.txt_OldPassword.Font = Nothing
        Me.txt_OldPassword.Name = "txt_OldPassword"
        '
        'lbl_NewPasswordConfirm
        '
        Me.lbl_NewPasswordConfirm.AccessibleDescription = Nothing
        Me.lbl_NewPasswordConfirm.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_NewPasswordConfirm, "lbl_NewPasswordConfirm")
        Me.lbl_NewPasswordConfirm.Font = Nothing
        Me.lbl_NewPasswordConfirm.Name = "lbl_NewPasswordConfirm"
        '
        'rad_byMail
        '
        Me.rad_byMail.AccessibleDescription = Nothing
        Me.rad_byMail.AccessibleName = Nothing
        resources.ApplyResources(Me.rad_byMail, "rad_byMail")
        Me.rad_byMail.BackgroundImage = Nothing
        Me.rad_byMail.Checked = True
        Me.rad_byMail.Font = Nothing
        Me.rad_byMail.Name = "rad_byMail"
        Me.rad_byMail.TabStop = True
        '
        'lbl_NewPassword
        '
        Me.lbl_NewPassword.AccessibleDescription = Nothing
        Me.lbl_NewPassword.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_NewPassword, "lbl_NewPassword")
        Me.lbl_NewPassword.Font = Nothing
        Me.lbl_NewPassword.Name = "lbl_NewPassword"
        '
        'lbl_OldPassword
        '
        Me.lbl_OldPassword.AccessibleDescription = Nothing
        Me.lbl_OldPassword.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_OldPassword, "lbl_OldPassword")
        Me.lbl_OldPassword.Font = Nothing
        Me.lbl_OldPassword.Name = "lbl_OldPassword"
        '
        'grb_License
        '
        Me.grb_License.AccessibleDescription = Nothing
        Me.grb_License.AccessibleName = Nothing
        resources.ApplyResources(Me.grb_License, "grb_License")
        Me.grb_License.BackColor = System.Drawing.Color.Transparent
        Me.grb_License.BackgroundImage = Nothing
        Me.grb_License.Controls.Add(Me.rad_byWeb)
        Me.grb_License.Controls.Add(Me.rad_byMail)
        Me.grb_License.Controls.Add(Me.msg_LicenseRequested)
        Me.grb_License.Controls.Add(Me.btn_Request)
        Me.grb_License.Controls.Add(Me.btn_Activate)
        Me.grb_License.Controls.Add(Me.txt_License)
        Me.grb_License.Controls.Add(Me.lbl_License)
        Me.grb_License.Font = Nothing
        Me.grb_License.Name = "grb_License"
        Me.grb_License.TabStop = False
        '
        'rad_byWeb
        '
        Me.rad_byWeb.AccessibleDescription = Nothing
        Me.rad_byWeb.AccessibleName = Nothing
        resources.ApplyResources(Me.rad_byWeb, "rad_byWeb")
        Me.rad_byWeb.BackgroundImage = Nothing
        Me.rad_byWeb.Font = Nothing
        Me.rad_byWeb.Name = "rad_byWeb"
        '
        'btn_Save
        '
        Me.btn_Save.AccessibleDescription = Nothing
        Me.btn_Save.AccessibleName = Nothing
        resources.ApplyResources(Me.btn_Save, "btn_Save")
        Me.btn_Save.BackgroundImage = Nothing
        Me.btn_Save.Font = Nothing
        Me.btn_Save.Name = "btn_Save"
        '
        'grb_Password
        '
        Me.grb_Password.AccessibleDescription = Nothing
        Me.grb_Password.AccessibleName = Nothing
        resources.ApplyResources(Me.grb_Password, "grb_Password")
        Me.grb_Password.BackColor = System.Drawing.Color.Transparent
        Me.grb_Password.BackgroundImage = Nothing
        Me.grb_Password.Controls.Add(Me.msg_ErrorPassword)
        Me.grb_Password.Controls.Add(Me.txt_NewPassword)
        Me.grb_Password.Controls.Add(Me.txt_NewPasswordConfirm)
        Me.grb_Password.Controls.Add(Me.txt_OldPassword)
        Me.grb_Password.Controls.Add(Me.lbl_NewPasswordConfirm)
        Me.grb_Password.Controls.Add(Me.lbl_NewPassword)
        Me.grb_Password.Controls.Add(Me.lbl_OldPassword)
        Me.grb_Password.Controls.Add(Me.btn_Save)
        Me.grb_Password.Font = Nothing
        Me.grb_Password.Name = "grb_Password"
        Me.grb_Password.TabStop = False
        '
        'frm_Settings
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.begamesmart_Background2
        Me.Controls.Add(Me.grb_Language)
        Me.Controls.Add(Me.btn_Minimize)
        Me.Controls.Add(Me.btn_Close)
        Me.Controls.Add(Me.grb_License)
        Me.Controls.Add(Me.grb_Password)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm_Settings"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(1, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.grb_Language.ResumeLayout(False)
        CType(Me.btn_Minimize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_Close, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grb_License.ResumeLayout(False)
        Me.grb_License.PerformLayout()
        Me.grb_Password.ResumeLayout(False)
        Me.grb_Password.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grb_Language As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_Language As System.Windows.Forms.Label
    Friend WithEvents cbo_Language As System.Windows.Forms.ComboBox
    Friend WithEvents msg_ErrorPassword As System.Windows.Forms.Label
    Friend WithEvents msg_LicenseRequested As System.Windows.Forms.Label
    Friend WithEvents btn_Request As System.Windows.Forms.Button
    Friend WithEvents btn_Activate As System.Windows.Forms.Button
    Friend WithEvents txt_License As System.Windows.Forms.TextBox
    Friend WithEvents lbl_License As System.Windows.Forms.Label
    Friend WithEvents txt_NewPassword As System.Windows.Forms.TextBox
    Friend WithEvents btn_Minimize As System.Windows.Forms.PictureBox
    Friend WithEvents btn_Close As System.Windows.Forms.PictureBox
    Friend WithEvents txt_NewPasswordConfirm As System.Windows.Forms.TextBox
    Friend WithEvents txt_OldPassword As System.Windows.Forms.TextBox
    Friend WithEvents lbl_NewPasswordConfirm As System.Windows.Forms.Label
    Friend WithEvents rad_byMail As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_NewPassword As System.Windows.Forms.Label
    Friend WithEvents lbl_OldPassword As System.Windows.Forms.Label
    Friend WithEvents grb_License As System.Windows.Forms.GroupBox
    Friend WithEvents rad_byWeb As System.Windows.Forms.RadioButton
    Friend WithEvents btn_Save As System.Windows.Forms.Button
    Friend WithEvents grb_Password As System.Windows.Forms.GroupBox
End Class
