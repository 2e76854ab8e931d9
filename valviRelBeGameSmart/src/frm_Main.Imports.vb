Imports System.Media
Imports System.Management


Imports System.Reflection.Assembly
Imports valviRel
Imports System.ServiceProcess.ServiceController
Imports Microsoft.Win32
Imports Microsoft.Win32.Registry

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

End Class
