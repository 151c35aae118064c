''' <summary>
''' MainMenu.notify calls update on every MDI child that implements this, so open screens refresh
''' their lists after a master or setting is saved elsewhere.
''' </summary>
Public Interface IObserver
    Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String)
End Interface
