' Checks a name and key pair against a LicenseStore and a hardware code. RunInThread runs a
' ValidationContext on a worker thread while pumping UI messages every 50 ms, then returns
' whatever the context wrote to Output. IsLicenseValid lazily creates one shared store and checks
' the key format and expiry. It then requires the value decoded from the key to match one of three
' checksums.
Imports System.Threading

Public Partial Module LicenseValidator

    Dim skm_keymaker As LicenseStore

    Public Function RunInThread(ByVal strName As String, ByVal strKey As String) As String
        Dim worker As Thread
        Dim context As New ValidationContext()
        context.UserName = strName
        context.ProductKey = strKey
        context.Output = ""
        worker = New Thread(AddressOf context.Run)
        worker.Start()
        ' Application.DoEvents keeps the calling form responsive while polling, and the method
        ' returns only after the worker has ended.
        Do While worker.IsAlive
            Application.DoEvents()
            Thread.Sleep(50)
        Loop
        Return context.Output
    End Function

    Public Function ComputeHardwareCode() As Long
        ' VB array bounds are inclusive, so parts(1) holds two elements.
        Dim parts(1) As HashPart
        parts(0) = HashPart.ProcessorId
        parts(1) = HashPart.VolumeSerial
        Return HashCalculator.Compute(parts)
    End Function

    Public Function IsLicenseValid(ByVal strName As String, ByVal strKey As String) As Boolean
        If String.IsNullOrEmpty(strName) OrElse String.IsNullOrEmpty(strKey) Then Return False
        Dim store As LicenseStore
        ' The store is created on the first call and reused on later calls.
        If skm_keymaker Is Nothing Then

            store = New LicenseStore(LicenseKind.Trial)
            store.SecretPhrase("<secret-phrase>")
            skm_keymaker = store

        End If

        If Not skm_keymaker.IsValidKey(strKey) Then Return False

        Dim testDecr = skm_keymaker.DecodeName(strKey)

        ' The name is trimmed and lowercased, so letter case and surrounding spaces do not affect
        ' the match.
        Dim name32 = StringHasher.ChkSum32(strName.Trim.ToLower)
        Dim chk32__ = StringHasher.ChkSum32("<product-salt>")
        Dim chk32_a = ComputeHardwareCode()
        Dim name32w = name32 + chk32_a + chk32__

        If skm_keymaker.DaysRemaining(strKey) < Date.Now Then
            Throw New ApplicationException("The license key has expired.")
        End If

        ' The key is accepted if the decoded value equals any one of three values: the name
        ' checksum, the hardware code, or the sum of the name checksum, hardware code and product
        ' checksum.
        If name32 <> testDecr AndAlso chk32_a <> testDecr AndAlso name32w <> testDecr Then
            Throw New Exception("The license key does not match the user name.")
        End If

        Return True

    End Function

    Private NotInheritable Partial Class ValidationContext
        Public Output As String
        Public UserName As String
        Public ProductKey As String
    End Class

End Module
