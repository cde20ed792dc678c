' Contract for a navigation view: build the navigation, clear the selection and reapply security.
Imports TALMEBEX.Infrastructure.Interface

Public Interface INavigationView
    Sub SetNavigation()
    Sub UnselectNode()
    Sub ResetSecurity()
End Interface
