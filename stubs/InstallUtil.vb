' Stand-in for Windows' installutil.exe. Mono's installutil and its Installer.Install run no child
' installers, so the service's ServiceInstaller would never register it. This one does what the
' Windows tool does: for each installer class marked RunInstaller(True) in the assembly it runs
' OnBeforeInstall, Install, the child installers' Install and OnAfterInstall, with the context
' parameter assemblypath; with /u it runs the uninstall steps instead.
Imports System.Configuration.Install
Imports System.Reflection

Module InstallUtil

    Function Main(ByVal args As String()) As Integer
        Dim uninstall As Boolean = args.Contains("/u") OrElse args.Contains("-u")
        Dim assemblyPath As String = IO.Path.GetFullPath(args.Last)
        Dim context As New InstallContext()
        context.Parameters("assemblypath") = assemblyPath
        For Each installerType As Type In Assembly.LoadFrom(assemblyPath).GetTypes()
            Dim attribute As ComponentModel.RunInstallerAttribute = installerType.GetCustomAttribute(Of ComponentModel.RunInstallerAttribute)()
            If installerType.IsSubclassOf(GetType(Installer)) AndAlso attribute IsNot Nothing AndAlso attribute.RunInstaller Then
                Run(CType(Activator.CreateInstance(installerType), Installer), context, New Hashtable, uninstall)
            End If
        Next
        Return 0
    End Function

    Private Sub Run(ByVal installer As Installer, ByVal context As InstallContext, ByVal state As IDictionary, ByVal uninstall As Boolean)
        installer.Context = context
        Dim stage As String = If(uninstall, "Uninstall", "Install")
        Console.WriteLine(stage & ": " & installer.GetType.FullName)
        CallProtected(installer, "OnBefore" & stage, state)
        If uninstall Then installer.Uninstall(state) Else installer.Install(state)
        For Each child As Installer In installer.Installers
            Run(child, context, state, uninstall)
        Next
        CallProtected(installer, "OnAfter" & stage, state)
    End Sub

    Private Sub CallProtected(ByVal installer As Installer, ByVal name As String, ByVal state As IDictionary)
        GetType(Installer).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(installer, New Object() {state})
    End Sub

End Module
