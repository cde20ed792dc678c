' Stand-in for the module loading of the Composite UI Application Block (CAB,
' Microsoft.Practices.CompositeUI.Services and .Configuration): own code, written from what the
' report module and the shell call. A catalog is an XML file whose <ModuleInfo AssemblyFile="..."/>
' elements name the module assemblies; loading one builds its ModuleInit classes in a work item and
' calls their Load.
Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq
Imports Microsoft.Practices.CompositeUI.Configuration

Namespace Microsoft.Practices.CompositeUI

    Public Class ModuleInit
        Public Overridable Sub Load()
        End Sub
    End Class

End Namespace

Namespace Microsoft.Practices.CompositeUI.Configuration

    Public Interface IModuleInfo
        ReadOnly Property AssemblyFile() As String
    End Interface

End Namespace

Namespace Microsoft.Practices.CompositeUI.Services

    Public Interface IModuleInfoStore
        Sub SetCatalogPath(ByVal catalogPath As String)
    End Interface

    Public Interface IModuleEnumerator
        Function EnumerateModules() As IModuleInfo()
    End Interface

    Public Interface IModuleLoaderService
        Sub Load(ByVal workItem As WorkItem, ByVal ParamArray modules As IModuleInfo())
        ReadOnly Property LoadedModules() As IList(Of LoadedModuleInfo)
    End Interface

    Public Class LoadedModuleInfo
        Private ReadOnly _assembly As Assembly

        Friend Sub New(ByVal [assembly] As Assembly)
            _assembly = [assembly]
        End Sub

        Public ReadOnly Property [Assembly]() As Assembly
            Get
                Return _assembly
            End Get
        End Property
    End Class

    ''' <summary>Enumerates the modules of the catalog file last set, read when asked for.</summary>
    Public Class FileCatalogModuleEnumerator
        Implements IModuleInfoStore, IModuleEnumerator

        Private _catalogPath As String

        Public Sub SetCatalogPath(ByVal catalogPath As String) Implements IModuleInfoStore.SetCatalogPath
            _catalogPath = catalogPath
        End Sub

        Public Function EnumerateModules() As IModuleInfo() Implements IModuleEnumerator.EnumerateModules
            Return XDocument.Load(_catalogPath).Descendants().Where(Function(e) e.Name.LocalName = "ModuleInfo") _
                .Select(Function(e) New ModuleInfo(CStr(e.Attribute("AssemblyFile")))).ToArray()
        End Function

        Private Class ModuleInfo
            Implements IModuleInfo

            Private ReadOnly _assemblyFile As String

            Public Sub New(ByVal assemblyFile As String)
                _assemblyFile = assemblyFile
            End Sub

            Public ReadOnly Property AssemblyFile() As String Implements IModuleInfo.AssemblyFile
                Get
                    Return _assemblyFile
                End Get
            End Property
        End Class
    End Class

    ''' <summary>Loads module assemblies from the program's start-up folder.</summary>
    Public Class ModuleLoaderService
        Implements IModuleLoaderService

        Private ReadOnly _loaded As New List(Of LoadedModuleInfo)

        Public ReadOnly Property LoadedModules() As IList(Of LoadedModuleInfo) Implements IModuleLoaderService.LoadedModules
            Get
                Return _loaded.AsReadOnly()
            End Get
        End Property

        Public Sub Load(ByVal workItem As WorkItem, ByVal ParamArray modules As IModuleInfo()) Implements IModuleLoaderService.Load
            For Each [module] As IModuleInfo In modules
                Dim moduleAssembly As Assembly = Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, [module].AssemblyFile))
                For Each type As Type In moduleAssembly.GetTypes().Where(Function(t) GetType(ModuleInit).IsAssignableFrom(t) AndAlso Not t.IsAbstract)
                    DirectCast(workItem.BuildNew(type), ModuleInit).Load()
                Next
                _loaded.Add(New LoadedModuleInfo(moduleAssembly))
            Next
        End Sub
    End Class

End Namespace
