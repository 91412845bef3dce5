''' <summary>
''' On load, titles the form with the product name, version and current registration message, then
''' centres it and sets tab order; any exception goes to the shared handler.
''' </summary>
Public Class FormDreamScriptDatabase

    Private Sub FormDreamScriptDatabase_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage
            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
End Class
