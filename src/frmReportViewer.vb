''' <summary>
''' Viewer window for the Crystal reports. mdlCrystal.showViewer opens the default instance as an
''' MDI child and hands rptViewer the report and its parameters.
''' </summary>
Public Class frmReportViewer

    Private Sub frmReportViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            showTitleIcon(Me)
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

End Class
