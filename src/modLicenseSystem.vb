Imports System.Windows.Forms
Imports LogicNP.CryptoLicensing

''' <summary>
''' CheckLicenseKey must succeed before GetLicenseText is used, since that reads the license stored
''' on disk.
''' </summary>
Module modLicenseSystem

    ' The public key to validate the license strings against.
    Const PUBLICKEY As String = "YOUR_LICENSE_PUBLIC_KEY"

    ' To protect against extropy, we don't interrogate Windows, we simply
    ' look in an application specific folder in the Local Application Data
    ' folder.
    Public bInDemoMode As Boolean = False
    Public dateLicenceExpires As Date

    Public Function CheckLicenseKey() As Boolean
        Dim lic As New CryptoLicense(LicenseStorageMode.ToFile, PUBLICKEY)

        ' Load fails when no license has been stored yet. The code is then seeded and saved, and
        ' its status is checked below.
        If (Not lic.Load) Then
            ' The license hasn't been stored yet. You normally would save
            ' the license code sent to the user in a place that your
            ' application can retrieve, but here we simply hard code the
            ' license code.
            lic.LicenseCode = "YOUR_LICENSE_CODE"
            lic.Save()
        End If

        ' Be sure license code is valid, and validated, or throw out dialog
        ' box that forces user to enter valid license key.
        If (lic.Status <> LicenseStatus.Valid) Then
            ' Cancel returns False. On OK the license is reloaded, but its status is not checked
            ' again.
            Dim ValidateOk As Boolean = ValidateLicenseEval()
            If (Not ValidateOk) Then
                Return False
            End If

            ' Reload the license, as the user may have entered a new 
            ' license key
            lic.Load()
        Else
            ' Ok, looks like we have a valid license key on disk, but
            ' lets just see if it has expired
            If lic.IsEvaluationLicense Then
                If lic.IsEvaluationExpired Then
                    Dim ValidateOk As Boolean = ValidateLicenseEval()
                    If (Not ValidateOk) Then
                        Return False
                    End If

                    ' Reload the license, as the user may have entered a new 
                    ' license key
                    lic.Load()
                    ' Demo mode is set only on this path, after an expired evaluation was replaced
                    ' through the dialog.
                    bInDemoMode = True
                End If
            End If

        End If

        If lic.HasDateExpires Then
            dateLicenceExpires = lic.DateExpires
        Else
            ' Nothing assigned to a Date gives Date.MinValue, not an empty value.
            dateLicenceExpires = Nothing
        End If


        Return True
    End Function

    Public Function GetLicenseText() As String
        ' License should be valid at this point, so just get it.
        Dim lic As New CryptoLicense(LicenseStorageMode.ToFile, PUBLICKEY)
        lic.Load()

        ' Return nicely formatted string containing license information
        If lic.IsEvaluationLicense Then
            ' For example, "evaluation license, 12 of 30 days remaining".
            Return "evaluation license, " & lic.RemainingUsageDays & " of " & lic.MaxUsageDays & " days remaining"
        ElseIf lic.HasDateExpires Then
            Return "licensed (license expires on " & lic.DateExpires.ToLongDateString & ")"
        Else
            Return "licensed"
        End If
    End Function

    ' Show license key dialog box. This prompts the user to enter a valid
    ' license key in order to proceed. Returns FALSE if user clicks cancel.
    Private Function ValidateLicenseEval() As Boolean
        ' Show dialog.
        Dim FormLic As New LicenseKey
        ' Any result other than OK, including closing the window, counts as no license.
        If (FormLic.ShowDialog() = DialogResult.OK) Then
            ' License was obtained/changed successfully.
            Return True
        Else
            ' License was not obtained.
            Return False
        End If
    End Function


End Module
