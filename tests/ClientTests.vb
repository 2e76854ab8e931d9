Imports System.IO
Imports System.Windows.Forms
Imports valviRel.BeGameSmart

Public Class ClientTests
    Implements IDisposable

    Public Sub New()
        ResetProduct()
        Shown.Clear()
        LoginPassword = ""
        MessageAnswer = DialogResult.Yes
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If frmMain IsNot Nothing AndAlso Not frmMain.IsDisposed Then frmMain.Dispose()
    End Sub

    <Fact>
    Public Sub AccountsComeFromTheMachineAndGetTheirEntry()
        Dim main As frm_Main = OpenMain()
        Assert.True(passPWD)
        Assert.Contains(Account, main.cbo_UserAccount.Items.Cast(Of String))
        Assert.Equal("MasterAdmin", Reg(ProductKey & "\" & Account & "\Applications\MasterAdmin").ReadRegKey("FilePath"))
    End Sub
End Class
