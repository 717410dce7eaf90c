' The other half of RegistryFeatureTweak (RegistryFeatureTweak.vb): what its value checks found.
Partial Public Class RegistryFeatureTweak
    Private bn As Boolean
    Private bo As Boolean
End Class
