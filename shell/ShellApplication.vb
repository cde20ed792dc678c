' The shortest shell that hosts the report module: it creates the root work item, its two
' workspaces and the services the module gets from it, and loads the modules of its catalog.
Imports System.IO
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.Services
Imports TALMEBEX.SecurityController.Interface.Services
Imports TALMEBEX.SystemParameterController.Interface.Services

Public Module ShellApplication

    <STAThread()> _
    Public Sub Main()
        Application.EnableVisualStyles()
        Dim root As New WorkItem()
        Dim catalog As New FileCatalogModuleEnumerator()
        root.Services.Add(Of ISecurityService)(New ShellSecurityService(Path.Combine(Application.StartupPath, "Security.xml")))
        root.Services.Add(Of ISystemParameterService)(New ShellSystemParameterService())
        root.Services.Add(Of IModuleInfoStore)(catalog)
        root.Services.Add(Of IModuleEnumerator)(catalog)
        root.Services.Add(Of IModuleLoaderService)(New ModuleLoaderService())

        Dim shell As ShellForm = root.Items.AddNew(Of ShellForm)()
        shell.LeftWorkspace.WorkItem = root
        root.Workspaces.Add(shell.LeftWorkspace, "LeftWorkspace")
        root.Workspaces.Add(shell.MainWorkspace, "MainWorkspace")

        catalog.SetCatalogPath(Path.Combine(Application.StartupPath, "ProfileCatalog.xml"))
        root.Services.Get(Of IModuleLoaderService)().Load(root, catalog.EnumerateModules())
        Application.Run(shell)
    End Sub

End Module
