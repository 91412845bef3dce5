''' <summary>
''' Shows and checks the application's registration key. On load it fills the application name and
''' machine ID boxes and sets the key box, status label and validate button from the current
''' registration state. Clicking validate checks the typed key against those two boxes. On success
''' it records and saves the key. In both cases it sets the registration message and then passes it
''' on to all forms.
''' </summary>
Public Class FormKey

    Private Sub FormKey_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage
            LoadRegistrationKeyDetailsToForm()
            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub LoadRegistrationKeyDetailsToForm()
        Try
            TextBoxApplicationName.Text = Application.ProductName
            TextBoxMachineID.Text = RegistrationObject.RegistrationKeyObject.MachineID
            ' When already registered, the real key is not shown: a placeholder fills the
            ' read-only box and validate is disabled, so the stored key cannot be replaced from
            ' here.
            If RegistrationObject.IsApplicationRegistered Then
                TextBoxRegistrationKey.Text = "<Registration Key valid>"
                TextBoxRegistrationKey.ReadOnly = True
                ToolStripStatusLabel.Text = Application.ProductName & " is Registered"
                ButtonValidateKey.Enabled = False
            Else
                TextBoxRegistrationKey.ReadOnly = False
                TextBoxRegistrationKey.Text = "<Enter Registration Key here>"
                ToolStripStatusLabel.Text = Application.ProductName & " is not Registered"
                ButtonValidateKey.Enabled = True
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonValidateKey_Click(sender As Object, e As EventArgs) Handles ButtonValidateKey.Click
        Try
            ' The application name and machine ID are read back from the boxes filled at load, so
            ' the typed key is checked against this product and this machine.
            If ( _
                 RegistrationObject.ValidateRegistrationKey( _
                      TextBoxRegistrationKey.Text, _
                      TextBoxApplicationName.Text, _
                      TextBoxMachineID.Text) _
                      ) Then
                RegistrationObject.IsApplicationRegistered = True
                ' The key is put on the key object before it is saved, so the file receives the
                ' newly validated key.
                RegistrationObject.RegistrationKeyObject.RegistrationKey = TextBoxRegistrationKey.Text
                RegistrationObject.SaveRegistrationKeyObjectToFile(RegistrationObject.RegistrationKeyObject)
                ToolStripStatusLabel.Text = Application.ProductName & " is Registered"
                MessageBox.Show("Registration Key is valid", "Registration Key", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ButtonValidateKey.Enabled = False
                TextBoxRegistrationKey.ReadOnly = True
                RegistrationObject.RegistrationMessage = RegistrationObject.RegistrationRegisteredMessage
            Else
                ' An invalid key saves nothing and leaves the validate button as it was, so the
                ' user can edit the key and try again.
                RegistrationObject.IsApplicationRegistered = False
                ToolStripStatusLabel.Text = Application.ProductName & " is not Registered"
                MessageBox.Show("Registration Key is invalid", "Registration Key", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TextBoxRegistrationKey.ReadOnly = False
                RegistrationObject.RegistrationMessage = RegistrationObject.RegistrationNotRegisteredMessage
            End If
            ' Runs after either branch has set RegistrationMessage, so the forms are updated with
            ' the new message.
            RegistrationObject.UpdateAllFormsWithRegistrationMessage()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
End Class
