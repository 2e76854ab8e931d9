Imports valviRel.Tools.Globals.Messages

''' <summary>
''' Shows product details taken from the running assembly's file version data, plus links read from
''' stored settings; the window is borderless, so Escape, the picture and the close button are its
''' only ways out.
''' </summary>
Public Class frm_About

    Sub New()
        ' Points the designer's WithEvents field at this same instance before the controls are
        ' built.
        About = Me

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub

    Private Sub frm_About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim References() As Reflection.AssemblyName
        Dim Dll As Reflection.AssemblyName

        Try
            lbl_Product.Text = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).ProductName
            lbl_Version.Text &= ": " & FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).ProductVersion.ToString
            lnk_Company.Text = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).CompanyName
            ' The link target is held in LinkData, apart from the company name shown as the text.
            lnk_Company.Links(0).LinkData = GlobalVar.curReg.ReadRegKey("www", "www.softwarehouse.example")
            lnk_Support.Links(0).LinkData = GlobalVar.curReg.ReadRegKey("Support", "support@softwarehouse.example")
            ' The support label shows the stored address itself.
            lnk_Support.Text = lnk_Support.Links(0).LinkData

            ' Each referenced assembly becomes one row, with its name in the first column and its
            ' version in the second; the list sorts rows by name.
            References = System.Reflection.Assembly.GetExecutingAssembly.GetReferencedAssemblies
            Dim DllInfo As ListViewItem
            For Each Dll In References
                DllInfo = lst_Dlls.Items.Add(Dll.Name)
                DllInfo.SubItems.Add(Dll.Version.ToString)
            Next
        Catch ex As Exception
            LogMessage(ex, Me.GetType.ToString & ".frm_about_Load", LogStyles.LogWarning, "valviRel")
        Finally
            Dll = Nothing
            References = Nothing
        End Try
    End Sub

   
    Private Sub btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Close.Click
        ' Disposing runs the designer's Dispose override, which also forces garbage collection.
        Me.Dispose()
    End Sub

    Private Sub btn_SystemInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SystemInfo.Click

        Try
            Process.Start("MSInfo32.exe")
        Catch ex As Exception
            LogMessage(ex, Me.GetType.ToString & ".btn_SystemInfo_Click", LogStyles.LogWarning, "valviRel")
        End Try
    End Sub

    Private Sub lnk_Company_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk_Company.LinkClicked
        Try
            ' Opens the link stored at load time with the shell's default handler.
            Process.Start(e.Link.LinkData)
        Catch ex As Exception
            LogMessage(ex, Me.GetType.ToString & ".lnk_Company_LinkClicked", LogStyles.LogWarning, "valviRel")
        End Try
    End Sub

    Private Sub lnk_Support_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk_Support.LinkClicked
        Try
            ' Prefixing "mailto:" makes the shell open a new message in the default mail program.
            Process.Start("mailto:" & e.Link.LinkData)
        Catch ex As Exception
            LogMessage(ex, Me.GetType.ToString & ".lnk_Support_LinkClicked", LogStyles.LogWarning, "valviRel")
        End Try
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Keys other than Escape are ignored here.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Me.Close()
    End Sub

End Class
