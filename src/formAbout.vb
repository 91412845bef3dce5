''' <summary>
''' Shows an About window that fills its text boxes from the application's assembly information and
''' the registration object when it loads, and closes when the Done button is clicked.
''' </summary>
Public Class formAbout
    
    Private Sub formAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            ' The caption joins product name, version and the registration message with no
            ' separator before the message, so any spacing must come from that message.
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage

            loadAboutValues()

            ' Centering and tab order run after the values are filled in; any exception in these
            ' steps goes to the shared handler instead of stopping the form from opening.
            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    Private Sub loadAboutValues()


        Try
            textTitle.Text = My.Application.Info.ProductName
            textCompany.Text = My.Application.Info.CompanyName
            textCopyright.Text = My.Application.Info.Copyright
            textVersion.Text = My.Application.Info.Version.ToString
            textRegistered.Text = RegistrationObject.IsApplicationRegistered
            textWebsite.Text = RegistrationObject.WebsiteAddress
            textDescription.Text = My.Application.Info.Description
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

     
    End Sub

    Private Sub buttonDone_Click(sender As Object, e As EventArgs) Handles buttonDone.Click

        Try
            Me.Close()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

End Class
