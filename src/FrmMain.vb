''' <summary>
''' Runs GetComList when the form loads, so opening it selects a port.
''' </summary>
Public Class FrmMain

    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetComList()
    End Sub
End Class
