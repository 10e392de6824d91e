''' <summary>
''' The start: the licence check comes first, and the main window opens only when it passes.
''' </summary>
Module Program
    Sub Main()
        Application.EnableVisualStyles()
        If CheckLicenseKey() Then
            Application.Run(New frmMain)
        End If
    End Sub
End Module
