''' <summary>
''' Defines the Report class, which subscribes to its base class's Load event.
''' </summary>
Public Class Report

    Private Sub Report_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
