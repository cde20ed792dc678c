' Declares a presenter driving an INavigationView and holding a system parameter service
' reference.
Option Strict Off
Option Explicit On
Imports System
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Library
Imports TALMEBEX.SystemParameterController.Interface.Services

Partial Public Class NavigationViewPresenter
    Inherits Presenter(Of INavigationView)

#Region "Services"

    ''' <summary>
    ''' Only declared here, so it holds Nothing until assigned.
    ''' </summary>
    Private _systemParameterService As ISystemParameterService

#End Region

#Region "Events"

#End Region

End Class
