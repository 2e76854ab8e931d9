Imports System.IO
Imports System.IO.IsolatedStorage
Imports valviRel.Tools.Globals

Public Class LibraryTests

    Private Shared Function NewKey() As Registry
        Return New Registry(Microsoft.Win32.Registry.LocalMachine, "Software", "ValtaRen", "Tests\" & Guid.NewGuid.ToString("N"))
    End Function

    <Fact>
    Public Sub LogMessageToFileAppendsRecordUnderLogs()
        Dim logFile As String = AppDomain.CurrentDomain.BaseDirectory & "/Logs/" & AppDomain.CurrentDomain.FriendlyName & ".txt"
        Dim marker As String = Guid.NewGuid.ToString
        Messages.LogMessage(marker, "LibraryTests.File", Messages.LogStyles.File)
        Messages.LogMessage(New InvalidOperationException(marker & "-ex"), "LibraryTests.File", Messages.LogStyles.File)
        Dim text As String = File.ReadAllText(logFile)
        Assert.Contains("Message:" & vbTab & marker, text)
        Assert.Contains("Message:" & vbTab & marker & "-ex", text)
    End Sub
End Class
