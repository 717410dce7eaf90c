// Stand-in for the vendor's activation server that LicenseValidator's ValidationContext.Run asks to turn a
// user name and product key into a licence key. The server is not part of this program and is not reachable
// here, so every request is refused with an "Error:" answer, the form the caller turns into its error message.
public static class ActivationServer
{
    public static string Activate(string userName, string productKey)
    {
        return "Error:The activation server is not available; the key was not accepted.";
    }
}
