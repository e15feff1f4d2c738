''' <summary>
''' Handles its base class's Load event with an empty handler, so loading runs no extra code.
''' </summary>
Public Class optionsList

    Private Sub optionsList_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
