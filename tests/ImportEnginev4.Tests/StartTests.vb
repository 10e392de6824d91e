Imports LogicNP.CryptoLicensing

Public Class StartTests

    ''' <summary>Clicks the button of the first open licence dialog once it is shown.</summary>
    Private Shared Sub ClickInLicenceDialog(ByVal act As Action(Of LicenseKey))
        ' The licence dialog blocks the caller, so a 200 ms timer running in the dialog's message
        ' loop finds it once it is shown.
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms
                                     If TypeOf f Is LicenseKey AndAlso f.Visible Then
                                         ' The timer stops before acting, so the action runs only
                                         ' once.
                                         tmr.Stop()
                                         act(DirectCast(f, LicenseKey))
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
    End Sub

    <Fact>
    Public Sub LicenceCheckShowsDialogAndRefusesWithoutValidLicence()
        ClickInLicenceDialog(Sub(d) d.OK_Button.PerformClick())
        ' Closing the dialog with OK and no valid licence makes CheckLicenseKey give False.
        Assert.False(CheckLicenseKey())
    End Sub

    <Fact>
    Public Sub LicenceDialogRefusesTypedCode()
        Dim stored As New CryptoLicense(LicenseStorageMode.ToRegistry, "YOUR_LICENSE_PUBLIC_KEY") With {.LicenseCode = "STORED-CODE"}
        ' A licence code is stored in the registry before the dialog opens.
        stored.Save()
        Dim status As String = ""
        Dim dlg As New LicenseKey
        ' Shown runs inside ShowDialog, so these steps happen while the dialog is open.
        AddHandler dlg.Shown, Sub()
                                  Assert.True(dlg.btnActivate.Enabled)
                                  Assert.NotEmpty(dlg.txtMachineGeneratedCode.Text)
                                  dlg.txtLicenseCode.Text = "TYPED-CODE"
                                  dlg.btnActivate.PerformClick()
                                  status = dlg.lblStatus.Text
                                  dlg.OK_Button.PerformClick()
                              End Sub
        ' OK after a failed activation still closes the dialog with Cancel.
        Assert.Equal(DialogResult.Cancel, dlg.ShowDialog())
        ' The typed code fails its signature check, and the dialog reports that in lblStatus.
        Assert.Equal("License Status = InvalidSignature", status)
    End Sub

End Class
