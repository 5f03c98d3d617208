''' <summary>
''' Handles its own Load event with an empty handler, so loading runs no extra setup.
''' </summary>
Public Class UC_LED24
    Private Sub UC_LED24_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

End Class
