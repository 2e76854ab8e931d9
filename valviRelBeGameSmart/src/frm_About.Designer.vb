<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_About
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
    Private WithEvents About As Form
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be Modified using the Windows Form Designer.  
    'Do not Modify using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_About))
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_Product = New System.Windows.Forms.Label()
        Me.lbl_Version = New System.Windows.Forms.Label()
        Me.lbl_DescriptionAbout = New System.Windows.Forms.Label()
        Me.pic_Logo = New System.Windows.Forms.PictureBox()
        Me.lnk_Support = New System.Windows.Forms.LinkLabel()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.lnk_Company = New System.Windows.Forms.LinkLabel()
        Me.lst_Dlls = New System.Windows.Forms.ListView()
        Me.btn_SystemInfo = New System.Windows.Forms.Button()
        Me.btn_Close = New System.Windows.Forms.Button()
        Me.lbl_Copyright = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.pic_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'PictureBox1
        '
        Me.PictureBox1.AccessibleDescription = Nothing
        Me.PictureBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = Nothing
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Font = Nothing
        Me.PictureBox1.ImageLocation = Nothing
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.lbl_Product)
        Me.Panel1.Controls.Add(Me.lbl_Version)
        Me.Panel1.Controls.Add(Me.lbl_DescriptionAbout)
        Me.Panel1.Controls.Add(Me.pic_Logo)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        '
        'lbl_Product
        '
        Me.lbl_Product.AccessibleDescription = Nothing
        Me.lbl_Product.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_Product, "lbl_Product")
        Me.lbl_Product.Name = "lbl_Product"
        '
        'lbl_Version
        '
        Me.lbl_Version.AccessibleDescription = Nothing
        Me.lbl_Version.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_Version, "lbl_Version")
        Me.lbl_Version.Font = Nothing
        Me.lbl_Version.Name = "lbl_Version"
        '
        'lbl_DescriptionAbout
        '
        Me.lbl_DescriptionAbout.AccessibleDescription = Nothing
        Me.lbl_DescriptionAbout.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_DescriptionAbout, "lbl_DescriptionAbout")
        Me.lbl_DescriptionAbout.Font = Nothing
        Me.lbl_DescriptionAbout.Name = "lbl_DescriptionAbout"
        '
        'pic_Logo
        '
        Me.pic_Logo.AccessibleDescription = Nothing
        Me.pic_Logo.AccessibleName = Nothing
        resources.ApplyResources(Me.pic_Logo, "pic_Logo")
        Me.pic_Logo.BackgroundImage = Nothing
        Me.pic_Logo.Font = Nothing
        Me.pic_Logo.ImageLocation = Nothing
        Me.pic_Logo.Name = "pic_Logo"
        Me.pic_Logo.TabStop = False
        '
        'lnk_Support
        '
        resources.ApplyResources(Me.lnk_Support, "lnk_Support")
        Me.lnk_Support.BackColor = System.Drawing.Color.Transparent
        Me.lnk_Support.Font = Nothing
        Me.lnk_Support.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnk_Support.Name = "lnk_Support"
        Me.lnk_Support.TabStop = True
        Me.lnk_Support.UseCompatibleTextRendering = True
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'lnk_Company
        '
        resources.ApplyResources(Me.lnk_Company, "lnk_Company")
        Me.lnk_Company.BackColor = System.Drawing.Color.Transparent
        Me.lnk_Company.Font = Nothing
        Me.lnk_Company.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnk_Company.Name = "lnk_Company"
        Me.lnk_Company.TabStop = True
        Me.lnk_Company.UseCompatibleTextRendering = True
        '
        'lst_Dlls
        '
        resources.ApplyResources(Me.lst_Dlls, "lst_Dlls")
        Me.lst_Dlls.BackgroundImage = Nothing
        Me.lst_Dlls.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lst_Dlls.Font = Nothing
        Me.lst_Dlls.FullRowSelect = True
        Me.lst_Dlls.GridLines = True
        Me.lst_Dlls.MultiSelect = False
        Me.lst_Dlls.Name = "lst_Dlls"
        Me.lst_Dlls.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lst_Dlls.UseCompatibleStateImageBehavior = False
        Me.lst_Dlls.View = System.Windows.Forms.View.Details
        '
        'btn_SystemInfo
        '
        Me.btn_SystemInfo.AccessibleDescription = Nothing
        Me.btn_SystemInfo.AccessibleName = Nothing
        resources.ApplyResources(Me.btn_SystemInfo, "btn_SystemInfo")
        Me.btn_SystemInfo.BackgroundImage = Nothing
        Me.btn_SystemInfo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_SystemInfo.Font = Nothing
        Me.btn_SystemInfo.Name = "btn_SystemInfo"
        '
        'btn_Close
        '
        Me.btn_Close.AccessibleDescription = Nothing
        Me.btn_Close.AccessibleName = Nothing
        resources.ApplyResources(Me.btn_Close, "btn_Close")
        Me.btn_Close.BackgroundImage = Nothing
        Me.btn_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Close.Font = Nothing
        Me.btn_Close.Name = "btn_Close"
        '
        'lbl_Copyright
        '
        Me.lbl_Copyright.AccessibleDescription = Nothing
        Me.lbl_Copyright.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_Copyright, "lbl_Copyright")
        Me.lbl_Copyright.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Copyright.Font = Nothing
        Me.lbl_Copyright.Name = "lbl_Copyright"
        '
        'frm_About
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.begamesmart_About
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lnk_Support)
        Me.Controls.Add(Me.lnk_Company)
        Me.Controls.Add(Me.lst_Dlls)
        Me.Controls.Add(Me.btn_SystemInfo)
        Me.Controls.Add(Me.btn_Close)
        Me.Controls.Add(Me.lbl_Copyright)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_About"
        Me.ShowInTaskbar = False
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(1, Byte), Integer), CType(CType(100, Byte), Integer))
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.pic_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbl_Product As System.Windows.Forms.Label
    Friend WithEvents lbl_Version As System.Windows.Forms.Label
    Friend WithEvents lbl_DescriptionAbout As System.Windows.Forms.Label
    Friend WithEvents pic_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents lnk_Support As System.Windows.Forms.LinkLabel
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lnk_Company As System.Windows.Forms.LinkLabel
    Friend WithEvents lst_Dlls As System.Windows.Forms.ListView
    Friend WithEvents btn_SystemInfo As System.Windows.Forms.Button
    Friend WithEvents btn_Close As System.Windows.Forms.Button
    Friend WithEvents lbl_Copyright As System.Windows.Forms.Label
End Class
