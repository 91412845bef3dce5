''' <summary>
''' A dialog form that, on load, titles itself with the product name, version and registration
''' message, centers itself and sets its tab order; Cancel closes it, and every handler passes
''' exceptions to the shared handler.
''' </summary>
Public Class FormLoop

    Private Sub FormLoop_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The registration message is appended straight after the version with no separator,
            ' so any spacing must come from that message.
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage

            'Center the form on the screen.
            CommonActionsObject.SetFormToCenter(Me)

            'Set tab orders.
            CommonActionsObject.SetTabOrder(Me)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Try
            Me.Close()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

End Class
