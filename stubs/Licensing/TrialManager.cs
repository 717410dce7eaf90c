// Stand-in for the vendor's trial store behind LicenseActivator (days left, stored key, reset, INI dump).
// The store is not here, so it refuses: no trial days are left, no stored key is valid and nothing is written.
public sealed class TrialManager
{
    public int DaysRemaining()
    {
        return 0;
    }

    public bool IsKeyValid()
    {
        return false;
    }

    public void Reset(bool full)
    {
    }

    public void DumpToIniFile()
    {
    }
}
