Imports System
Imports System.Security.Cryptography
Imports System.ComponentModel
Imports System.Globalization
Imports System.Drawing
Imports System.Windows.Forms

Imports valviRel.Tools.Globals.Registry

Module GlobalVar

#Region "    Current Language"

    ''' <summary>
    ''' Points at the Windows App Paths key, where programs register the locations of their
    ''' executables.
    ''' </summary>
    Public AllAppReg As New valviRel.Tools.Globals.Registry(Microsoft.Win32.Registry.LocalMachine, _
    "Software", "Microsoft", "Windows\CurrentVersion\App Paths")

    ''' <summary>
    ''' The program's own settings key; ApplyLicense writes the licence to this same path.
    ''' </summary>
    Public curReg As New valviRel.Tools.Globals.Registry(Microsoft.Win32.Registry.LocalMachine, _
    "Software", "ValtaRen", "valviRel GameTimeController")

    Public curLanguage As String
    ''' <summary>
    ''' Read once when the module initialises, then passed through Crypte in update and licence
    ''' requests.
    ''' </summary>
    Public compName As String = Windows.Forms.SystemInformation.ComputerName

    ''' <summary>
    ''' Nothing until Main sets it, so AssignTimeFormat depends on Main running first.
    ''' </summary>
    Public dfi As DateTimeFormatInfo
    Public frmMain As frm_Main
    Public tmpResources As System.Resources.ResourceManager
    Public WithEvents ToolTip1 As New ToolTip
    ''' <summary>
    ''' Main runs frmMain only if this is True by then.
    ''' </summary>
    Public passPWD As Boolean = False
    Public GameList As String()
    Public TimeAllowed, TimeRemaining, TimeProcessed As Integer

#End Region
End Module

''' <summary>
''' Holds a value and its display text, both fixed at construction and read-only afterwards.
''' </summary>
Public Class NewListItem

    Public Sub New(ByVal Value As String, ByVal Display As String)
        mValue = Value
        mDisplay = Display
    End Sub

    ReadOnly Property DisplayMember() As String
        Get
            Return mDisplay
        End Get
    End Property

    ReadOnly Property ValueMember() As String
        Get
            Return mValue
        End Get
    End Property

    Private mValue As String
    Private mDisplay As String
End Class
