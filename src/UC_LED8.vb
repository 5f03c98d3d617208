''' <summary>
''' Subscribes an empty handler to the base type's Load event, so loading runs no extra code.
''' </summary>
Public Class UC_LED8

    Private Sub UC_LED_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    End Sub
 
End Class
