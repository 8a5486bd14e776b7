''' <summary>
''' Ends the whole application as soon as this form loads.
''' </summary>
Public Class Exit_Form

    Private Sub Exit_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        End
    End Sub

End Class
