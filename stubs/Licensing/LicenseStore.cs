// Stand-in for the vendor's licence-key checker (key signature, embedded name code and expiry date) used by
// LicenseValidator.IsLicenseValid. The checker and its secret are not here, so it refuses every key: no key is
// valid, no name code is decoded and every key counts as expired.
using System;

public enum LicenseKind
{
    Trial
}

public sealed class LicenseStore
{
    public LicenseStore(LicenseKind kind)
    {
    }

    public void SecretPhrase(string phrase)
    {
    }

    public bool IsValidKey(string key)
    {
        return false;
    }

    public long DecodeName(string key)
    {
        return 0L;
    }

    // The expiry date of the key: refused keys have long expired.
    public DateTime DaysRemaining(string key)
    {
        return DateTime.MinValue;
    }
}
