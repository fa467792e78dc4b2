''' <summary>
''' Shows whether this device is registered and accepts a registration code. On load it uses the
''' device owner name as the device ID, restores any saved code from ConfigurationManager, and
''' checks the pair with the shared Program.reg, locking the input when the check passes.
''' Registering trims, pads and validates the typed code, checks it against the same device ID, then
''' saves it and closes with an OK result.
''' </summary>
Public Class RegistrationForm
    Inherits System.Windows.Forms.Form

    Private Const mAPP_NAME As String = "ButtOut!"

    Private Sub frmRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblAppName.Text = mAPP_NAME
        ' The form sets no size of its own; this one, set once the menu is in place, shows the
        ' whole 240x268 screen.
        Me.ClientSize = New Size(240, 268)

        ' The device ID shown here is the value every code check is paired with, both on load and
        ' when registering.
        txtUniqueDeviceID.Text = Utility.GetDeviceOwnerName

        ' A missing setting leaves the box empty rather than null before the check below.
        If ConfigurationManager.Item("RegistrationCode") IsNot Nothing Then
            txtRegistrationCode.Text = CType(ConfigurationManager.Item("RegistrationCode"), String)
        Else
            txtRegistrationCode.Text = String.Empty
        End If

        If Program.reg.IsRegistrationCodeValid(txtUniqueDeviceID.Text, txtRegistrationCode.Text) Then
            lblRegistrationState.Text = "Registered.  Thank You!"
            lblRegistrationState.ForeColor = Color.DarkGreen

            btnRegister.Enabled = False
            txtRegistrationCode.Enabled = False

        Else
            lblRegistrationState.Text = "Evaluation Mode.  Please Register."
            lblRegistrationState.ForeColor = Color.Firebrick

            btnRegister.Enabled = True
            txtRegistrationCode.Enabled = True

        End If


        ' Clears any wait cursor still showing once the form is filled.
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        ' btnRegister_Click also closes through here after a successful save, so both paths end
        ' with an OK result.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegister.Click

        If txtRegistrationCode.Text.Length > 0 Then
            ' Short codes are zero-padded after trimming, so "42" becomes "00042"; a longer code
            ' such as "123456" is kept as typed and refused by the length test below.
            txtRegistrationCode.Text = txtRegistrationCode.Text.Trim.PadLeft(5, "0"c)
        End If

        ' verify validity
        If txtRegistrationCode.Text.Length = 0 OrElse txtRegistrationCode.Text.Length > 5 Then
            MsgBox("Invalid Registration Code", MsgBoxStyle.Exclamation, "")
            txtRegistrationCode.SelectAll()
            txtRegistrationCode.Focus()
            Return
        End If

        ' Non-numeric text is refused before the checker is ever called.
        If Not (IsNumeric(txtRegistrationCode.Text)) Then
            MsgBox("Invalid Registration Code", MsgBoxStyle.Exclamation, "")
            txtRegistrationCode.SelectAll()
            txtRegistrationCode.Focus()
            Return
        End If

        ' verify correct code
        If Program.reg.IsRegistrationCodeValid(txtUniqueDeviceID.Text, txtRegistrationCode.Text) Then
            MsgBox("Thank You For Registering", MsgBoxStyle.Information, "")
            ' Saving persists the code so the next load finds it and opens already registered.
            ConfigurationManager.Item("RegistrationCode") = txtRegistrationCode.Text
            ConfigurationManager.Save()
            mnuClose_Click(Nothing, Nothing)

        Else
            MsgBox("Invalid Registration Code", MsgBoxStyle.Exclamation, "")
            txtRegistrationCode.SelectAll()
            txtRegistrationCode.Focus()
            Return
        End If

    End Sub

End Class
