Partial Module LicenseValidator

    Partial Class ValidationContext
        ' Asks the activation server for the licence key of UserName and ProductKey; "Error:<reason>" on refusal.
        Public Sub Run()
            Output = ActivationServer.Activate(UserName, ProductKey)
        End Sub
    End Class

End Module
