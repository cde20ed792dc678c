' The shell's own security and system-parameter services. Security comes from Security.xml: per
' clinic, the system areas the user may enter and, per unit of an area, whether it is enabled.
' System parameters come from the shell's appSettings, under their own names.
Imports System.Configuration
Imports System.Xml.Linq
Imports TALMEBEX.SecurityController.Interface.BusinessEntities
Imports TALMEBEX.SecurityController.Interface.Services
Imports TALMEBEX.SystemParameterController.Interface.BusinessEntities
Imports TALMEBEX.SystemParameterController.Interface.Services

Public Class ShellSecurityService
    Implements ISecurityService

    Private ReadOnly _file As String
    Private _clinic As String
    ''' <summary>
    ''' Holds the current clinic's Area elements, which each reset replaces as a whole.
    ''' </summary>
    Private _areas As XElement()

    Public Sub New(ByVal file As String)
        _file = file
        ' The first clinic in the file becomes current, so the file needs at least one Clinic
        ' element or construction throws.
        SelectClinic(ClinicNames(0))
    End Sub

    Public ReadOnly Property ClinicNames() As String()
        Get
            ' Reloads the file on each read; a clinic without a name attribute yields Nothing.
            Return XDocument.Load(_file).Root.Elements("Clinic").Select(Function(c) CStr(c.Attribute("name"))).ToArray()
        End Get
    End Property

    Public ReadOnly Property Clinic() As String
        Get
            Return _clinic
        End Get
    End Property

    Public Sub SelectClinic(ByVal name As String)
        _clinic = name
        ResetSecurity()
    End Sub

    ''' <summary>Reads the current clinic's permissions again.</summary>
    Public Sub ResetSecurity() Implements ISecurityService.ResetSecurity
        ' First throws InvalidOperationException when no clinic carries the current name.
        _areas = XDocument.Load(_file).Root.Elements("Clinic").First(Function(c) CStr(c.Attribute("name")) = _clinic).Elements("Area").ToArray()
    End Sub

    Public Function CanIAccessSystemAreas(ByVal systemArea As String) As Boolean Implements ISecurityService.CanIAccessSystemAreas
        ' For example, with an Area named "REP" under the current clinic, "REP" gives True.
        Return _areas.Any(Function(a) CStr(a.Attribute("name")) = systemArea)
    End Function

    Public Function GetMyPermission(ByVal systemArea As String, ByVal unitName As String) As Permission Implements ISecurityService.GetMyPermission
        ' Areas that share a name are searched together, and the first matching unit in file order
        ' wins.
        Dim unit As XElement = _areas.Where(Function(a) CStr(a.Attribute("name")) = systemArea) _
            .SelectMany(Function(a) a.Elements("Unit")).FirstOrDefault(Function(u) CStr(u.Attribute("name")) = unitName)
        If unit Is Nothing Then Return Nothing
        ' A unit without canEnable throws ArgumentNullException from the attribute conversion.
        Return New Permission With {.CanEnable = CBool(unit.Attribute("canEnable"))}
    End Function
End Class

Public Class ShellSystemParameterService
    Implements ISystemParameterService

    Public Function GetSystemParameter(ByVal name As String) As cSystemParameter Implements ISystemParameterService.GetSystemParameter
        ' A missing key gives a parameter whose CharacterValue is Nothing, not a Nothing result.
        Return New cSystemParameter With {.CharacterValue = ConfigurationManager.AppSettings(name)}
    End Function
End Class
