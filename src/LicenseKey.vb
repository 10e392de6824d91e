' Runs a Windows Forms dialog that shows this machine's code and the stored license, lets the user
' activate a new license code or deactivate the current one, and reports the outcome through
' DialogResult. On load, checkLicence reads any license kept in the registry. Activate calls
' validateLicence to test the typed code and save it. Deactivate replaces the stored license with
' a deactivation code. Each path builds its own CryptoLicense with the same registry storage and
' public key, so they share state only through the registry and bCurrentStatus.
Imports LogicNP.CryptoLicensing
Imports System.Windows.Forms
Public Class LicenseKey

    Dim bCodeHasChanged As Boolean = False
    ''' <summary>
    ''' True only after a valid license has been loaded or saved; the OK and Cancel handlers turn it
    ''' into the dialog result.
    ''' </summary>
    Dim bCurrentStatus As Boolean = False

    Private Sub checkLicence()

        Dim sPublicKey As String = "YOUR_LICENSE_PUBLIC_KEY"
        Dim LicObj As New CryptoLicense(LicenseStorageMode.ToRegistry, sPublicKey)
        ' The machine code is filled in before Load, so it is shown even when no license is
        ' stored, which the not-licensed message asks the user to note.
        Me.txtMachineGeneratedCode.Text = LicObj.GetLocalMachineCodeAsString()

        If LicObj.Load() Then
            If LicObj.Status = LicenseStatus.Valid Then
                Me.txtLicenseCode.Text = LicObj.LicenseCode
                ' Clearing the label when there is no expiry keeps earlier text from staying on
                ' screen.
                If LicObj.HasDateExpires Then lblExpireDate.Text = "License expires on " & LicObj.DateExpires.ToLongDateString Else lblExpireDate.Text = ""
                If LicObj.IsEvaluationLicense() Then
                    lblStatus.Text = "Evaluation license, " & LicObj.RemainingUsageDays & " of " & LicObj.MaxUsageDays & " days remaining"
                Else
                    lblStatus.Text = "License Valid"
                End If
                ' With a valid license the code box is locked and only Deactivate is enabled, so
                ' the license cannot be overwritten by typing a new code.
                btnActivate.Enabled = False
                btnDeactivate.Enabled = True
                bCurrentStatus = True
                txtLicenseCode.ReadOnly = True
            Else
                lblStatus.Text = "Error with license code, " & LicObj.Status.ToString
                bCodeHasChanged = False
                btnActivate.Enabled = True
                btnDeactivate.Enabled = False
                bCurrentStatus = False
                txtLicenseCode.ReadOnly = False
            End If
        Else
            lblStatus.Text = "Software is not licensed, please make a note of this and send to your distributor"
            bCurrentStatus = False
        End If

    End Sub

    Private Sub validateLicence()

        Dim sPublicKey As String = "YOUR_LICENSE_PUBLIC_KEY"
        Dim LicObj As New CryptoLicense(LicenseStorageMode.ToRegistry, sPublicKey)
        ' Assigning LicenseCode and then reading Status tests the typed code against the public
        ' key; nothing reaches the registry before Save.
        LicObj.LicenseCode = txtLicenseCode.Text
        lblStatus.Text = "License Status = " & LicObj.Status.ToString
        If LicObj.Status <> LicenseStatus.Valid Then
            bCodeHasChanged = False
            btnActivate.Enabled = True
            btnDeactivate.Enabled = False
            bCurrentStatus = False
            txtLicenseCode.ReadOnly = False

        Else
            ' Save happens only in the valid branch, so an invalid code never replaces the license
            ' in the registry.
            LicObj.Save()
            If LicObj.IsEvaluationLicense() Then
                lblStatus.Text = "Evaluation license, " & LicObj.RemainingUsageDays & " of " & LicObj.MaxUsageDays & " days remaining"
            Else
                lblStatus.Text = "New license valid"
            End If

            If LicObj.HasDateExpires Then
                lblExpireDate.Text = "License expires on " & LicObj.DateExpires.ToLongDateString
            Else
                lblExpireDate.Text = ""
            End If

            bCodeHasChanged = False
            btnActivate.Enabled = False
            btnDeactivate.Enabled = True
            bCurrentStatus = True
            txtLicenseCode.ReadOnly = True
        End If


    End Sub


    ''' <summary>
    ''' OK and Cancel give the same result: OK whenever a valid license is current, otherwise
    ''' Cancel, whichever button is pressed.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        If bCurrentStatus Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        If bCurrentStatus Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If

        Me.Close()
    End Sub

    Private Sub DialogLicense_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.checkLicence()
    End Sub

    Private Sub txtLicenseCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLicenseCode.TextChanged
        bCodeHasChanged = True
    End Sub

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        Me.validateLicence()
    End Sub

    Private Sub btnDeactivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeactivate.Click
        ' Nothing changes unless the user answers Yes.
        If MsgBox("Are you sure you want to deactivate the licence key?", MsgBoxStyle.Question + vbYesNo, "Deactivate") = MsgBoxResult.Yes Then
            Dim sPublicKey As String = "YOUR_LICENSE_PUBLIC_KEY"
            Dim LicObj As New CryptoLicense(LicenseStorageMode.ToRegistry, sPublicKey)
            If LicObj.Load() Then
                ' The deactivation code returned here goes into the code box, which is unlocked
                ' below. Save then stores the deactivated license, so a later load sees it.
                txtLicenseCode.Text = LicObj.DeactivateLocally()
                lblStatus.Text = "License deactivated - please keep a note of the above deactivation code"
                LicObj.Save()

                bCodeHasChanged = False
                btnActivate.Enabled = True
                btnDeactivate.Enabled = False
                txtLicenseCode.ReadOnly = False
            End If
        End If
    End Sub
End Class
