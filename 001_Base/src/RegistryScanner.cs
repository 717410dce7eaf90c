/*
 * Walks the subkeys of HKEY_CLASSES_ROOT and of keys under HKEY_CURRENT_USER, reading default and
 * string values and testing whether the keys those values name still exist. RunScan drives the
 * work. ScanRegistry takes each root class name into either the class walk (ScanClassValues with
 * ScanClassSubKeys) or the entry walk (ScanEntry with ScanEntrySubKeys), then handles the user
 * keys. ScanUserSoftware follows with two value lists per user key. The walks share currentKey,
 * currentValue, currentKeyName and the has flags that carry a walk's outcome back to ScanRegistry.
 * CleanupException is rethrown so it ends the scan; other exceptions go to ErrorLogger.a and only
 * the current key or value is skipped.
 */
using Microsoft.VisualBasic.CompilerServices;

public class RegistryScanner : RegistryCheckBase
{

    /// <summary>
    /// Returns true only when HKEY_CLASSES_ROOT has a subkey named by the decoded prefix followed
    /// by name. A missing key gives false, and so does any error other than CleanupException, so
    /// callers treat an unreadable key the same as an absent one.
    /// </summary>
    private static bool ClassKeyExists(string name)
    {
        try
        {
            if (Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(StringDecoder.Decode("", 7) + name) == null) {
                return false;
            }
            return true;
        } catch (CleanupException) {
            throw;
        } catch (System.Exception ex) {
            ErrorLogger.a(ex);
            return false;
        }
    }

    /// <summary>
    /// Reads each value of one HKEY_CLASSES_ROOT key into currentValue, keeping only values of kind
    /// String. Any non-empty one sets hasClassValue, and one that PathChecker.IsExecutablePath
    /// accepts is passed, with the key and value name, to the five-argument a. currentKey is
    /// replaced here, so callers must not rely on its earlier contents.
    /// </summary>
    private void ScanClassValues(string keyName)
    {
        base.a(StringDecoder.Decode("", 1) + keyName);
        h();
        System.Exception error;
        try
        {
            currentKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(keyName);
            if (currentKey == null) {
                return;
            }
            foreach (string valueName in currentKey.GetValueNames()) {
                // Reset for each value, so a non-string value, or one whose read fails, stays
                // empty and is neither counted nor checked. Example: a DWORD value leaves
                // currentValue "" and hasClassValue unchanged.
                currentValue = "";
                try {
                    if (currentKey.GetValueKind(valueName) == Microsoft.Win32.RegistryValueKind.String) {
                        currentValue = Conversions.ToString(currentKey.GetValue(valueName, ""));
                    }
                } catch (CleanupException) {
                    throw;
                } catch (System.Exception ex) {
                    error = ex;
                    ErrorLogger.a(error);
                }
                // hasClassValue is only ever set true here. ScanRegistry clears it before the
                // walk, so it ends true if any key in the walked tree holds a non-empty string
                // value.
                if (Operators.CompareString(currentValue, "", false) != 0) {
                    hasClassValue = true;
                    if (PathChecker.IsExecutablePath(currentValue)) {
                        this.a(StringDecoder.Decode("", 6), keyName, valueName, currentValue, Localizator.SG.Tr(StringDecoder.Decode("", 7), 2229));
                    }
                }
            }
        } catch (CleanupException) {
            throw;
        } catch (System.Exception ex) {
            error = ex;
            ErrorLogger.a(error);
        }
    }

    /// <summary>
    /// Depth-first walk below keyName. Each child has its values scanned and then its own children
    /// walked before the next sibling, so one call covers the whole subtree. A key that cannot be
    /// opened ends that branch silently.
    /// </summary>
    private void ScanClassSubKeys(string keyName)
    {
        try
        {
            Microsoft.Win32.RegistryKey key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(keyName);
            if (key == null) {
                return;
            }
            foreach (string subKeyName in key.GetSubKeyNames()) {
                ScanClassValues(keyName + StringDecoder.Decode("", 8) + subKeyName);
                ScanClassSubKeys(keyName + StringDecoder.Decode("", 1) + subKeyName);
                h();
            }
        } catch (CleanupException) {
            throw;
        } catch (System.Exception ex) {
            ErrorLogger.a(ex);
        }
    }

    /// <summary>
    /// Overwrites hasUserEntry with b's result for this HKEY_CURRENT_USER path, and this can set it
    /// to false.
    /// </summary>
    private void CheckUserEntry(string keyName)
    {
        hasUserEntry = b(Microsoft.Win32.Registry.CurrentUser, keyName);
    }

    /// <summary>
    /// Walks the HKEY_CURRENT_USER subtree below keyName depth-first and passes each child to
    /// CheckUserEntry, stopping once hasUserEntry is false.
    /// </summary>
    private void ScanUserSubKeys(string keyName)
    {
        try
        {
            Microsoft.Win32.RegistryKey key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(keyName);
            if (key == null) {
                return;
            }
            foreach (string subKeyName in key.GetSubKeyNames()) {
                // Checked before each child. A child for which b returns false ends this loop, and
                // because the flag stays false, each enclosing loop up the recursion also ends at
                // its next child. The first check uses whatever the caller left in the flag.
                if (!hasUserEntry) {
                    return;
                }
                this.CheckUserEntry(keyName + StringDecoder.Decode("", 0) + subKeyName);
                this.ScanUserSubKeys(keyName + StringDecoder.Decode("", 2) + subKeyName);
                h();
            }
        } catch (CleanupException) {
            throw;
        } catch (System.Exception ex) {
            ErrorLogger.a(ex);
        }
    }

    /// <summary>
    /// Checks one HKEY_CLASSES_ROOT key by the ending of its lowercased name. Each ending is paired
    /// with its own test, either on the key's default value or on the two-argument a. It then scans
    /// the key's string values the way ScanClassValues does, but sets hasEntryValue instead.
    /// </summary>
    private void ScanEntry(string keyName)
    {
        base.a(StringDecoder.Decode("", 0) + keyName);
        h();
        System.Exception error;
        try
        {
            string defaultValue = "";
            // This inner catch has no CleanupException clause. Any exception while opening the key
            // or reading its default is therefore logged, and the checks below run with
            // defaultValue still empty.
            try {
                Microsoft.Win32.RegistryKey key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(keyName);
                if (key != null) {
                    defaultValue = Conversions.ToString(key.GetValue("", ""));
                }
            } catch (System.Exception ex) {
                ErrorLogger.a(ex);
            }
            try {
                // The ending tests are independent ifs, not an else chain, so one name can meet
                // several of them, and each match makes its own call.
                if (keyName.ToLower().EndsWith(StringDecoder.Decode("", 0))) {
                    if (Operators.CompareString(defaultValue, "", false) == 0) {
                        this.a(StringDecoder.Decode("", 4), keyName, "", "", Localizator.SG.Tr(StringDecoder.Decode("", 2), 2210));
                    }
                }
                if (keyName.ToLower().EndsWith(StringDecoder.Decode("", 4))) {
                    if (Operators.CompareString(defaultValue, "", false) == 0) {
                        this.a(StringDecoder.Decode("", 7), keyName, "", "", Localizator.SG.Tr(StringDecoder.Decode("", 3), 2230));
                    }
                }
                if (keyName.ToLower().EndsWith(StringDecoder.Decode("", 0))) {
                    if (Operators.CompareString(defaultValue, "", false) == 0) {
                        this.a(StringDecoder.Decode("", 6), keyName, "", "", Localizator.SG.Tr(StringDecoder.Decode("", 5), 2231));
                    } else if (defaultValue.StartsWith(StringDecoder.Decode("", 0))) {
                        if (defaultValue.EndsWith(StringDecoder.Decode("", 5))) {
                            if (RegistryScanner.ClassKeyExists(defaultValue) == false) {
                                this.a(StringDecoder.Decode("", 8), keyName, "", "", Localizator.SG.Tr(StringDecoder.Decode("", 4), 2232));
                            }
                        }
                    }
                }
                if (keyName.ToLower().EndsWith(StringDecoder.Decode("", 2))) {
                    if (Operators.CompareString(defaultValue, "", false) == 0) {
                        this.a(StringDecoder.Decode("", 1), keyName, "", "", Localizator.SG.Tr(StringDecoder.Decode("", 1), 2233));
                    } else if (Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(defaultValue) == null) {
                        this.a(StringDecoder.Decode("", 4), keyName, "", defaultValue, Localizator.SG.Tr(StringDecoder.Decode("", 8), 2234));
                    }
                }
                if (keyName.ToLower().EndsWith(StringDecoder.Decode("", 6))) {
                    // For these endings the default value plays no part; the result of the
                    // two-argument a on the same key decides.
                    if (this.a(Microsoft.Win32.Registry.ClassesRoot, keyName)) {
                        this.a(StringDecoder.Decode("", 0), keyName, "", "", Localizator.SG.Tr(StringDecoder.Decode("", 8), 2235));
                    }
                }
                if (keyName.ToLower().EndsWith(StringDecoder.Decode("", 7))) {
                    if (this.a(Microsoft.Win32.Registry.ClassesRoot, keyName)) {
                        this.a(StringDecoder.Decode("", 1), keyName, "", "", Localizator.SG.Tr(StringDecoder.Decode("", 3), 2236));
                    }
                }
                if (keyName.ToLower().EndsWith(StringDecoder.Decode("", 1))) {
                    if (this.a(Microsoft.Win32.Registry.ClassesRoot, keyName)) {
                        this.a(StringDecoder.Decode("", 5), keyName, "", "", Localizator.SG.Tr(StringDecoder.Decode("", 8), 2237));
                    }
                }
                if (keyName.ToLower().EndsWith(StringDecoder.Decode("", 8))) {
                    if (this.a(Microsoft.Win32.Registry.ClassesRoot, keyName)) {
                        this.a(StringDecoder.Decode("", 5), keyName, "", "", Localizator.SG.Tr(StringDecoder.Decode("", 5), 2238));
                    }
                }
                // The children of this key are split in two. Those with the start and end markers
                // must exist as a key under the prefix. Any other child is opened and judged by
                // its own default value. defaultValue is reused for each child, so after this
                // block it no longer holds the parent's default.
                if (keyName.ToLower().EndsWith(StringDecoder.Decode("", 6))) {
                    Microsoft.Win32.RegistryKey parentKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(keyName);
                    if (parentKey != null) {
                        Microsoft.Win32.RegistryKey subKey;
                        foreach (string subKeyName in parentKey.GetSubKeyNames()) {
                            if (subKeyName.StartsWith(StringDecoder.Decode("", 4)) && subKeyName.EndsWith(StringDecoder.Decode("", 3))) {
                                if (Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(StringDecoder.Decode("", 6) + subKeyName) == null) {
                                    this.a(StringDecoder.Decode("", 5), keyName + StringDecoder.Decode("", 2) + subKeyName, "", "", StringDecoder.Decode("", 2));
                                }
                            } else {
                                subKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(keyName + StringDecoder.Decode("", 4) + subKeyName);
                                // A child that cannot be opened is skipped without any call.
                                if (subKey != null) {
                                    defaultValue = Conversions.ToString(subKey.GetValue("", ""));
                                    if (Operators.CompareString(defaultValue, "", false) == 0) {
                                        this.a(StringDecoder.Decode("", 4), keyName + StringDecoder.Decode("", 4) + subKeyName, "", "", StringDecoder.Decode("", 6));
                                    } else if (defaultValue.StartsWith(StringDecoder.Decode("", 1))) {
                                        if (defaultValue.EndsWith(StringDecoder.Decode("", 3))) {
                                            if (Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(StringDecoder.Decode("", 2) + defaultValue) == null) {
                                                this.a(StringDecoder.Decode("", 2), keyName + StringDecoder.Decode("", 1) + subKeyName, "", defaultValue, StringDecoder.Decode("", 2));
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            } catch (CleanupException) {
                throw;
            } catch (System.Exception ex) {
                error = ex;
                ErrorLogger.a(error);
            }
            // Runs even when the ending checks above failed, since their exceptions are caught
            // just before this point.
            this.currentKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(keyName);
            if (currentKey != null) {
                foreach (string valueName in currentKey.GetValueNames()) {
                    this.currentValue = "";
                    try {
                        // Only String-kind values are read; the others stay empty and do not set
                        // hasEntryValue.
                        if (currentKey.GetValueKind(valueName) == Microsoft.Win32.RegistryValueKind.String) {
                            this.currentValue = Conversions.ToString(currentKey.GetValue(valueName, ""));
                        }
                    } catch (CleanupException) {
                        throw;
                    } catch (System.Exception ex) {
                        error = ex;
                        ErrorLogger.a(error);
                    }
                    if (Operators.CompareString(currentValue, "", false) != 0) {
                        this.hasEntryValue = true;
                        if (PathChecker.IsExecutablePath(currentValue)) {
                            this.a(StringDecoder.Decode("", 7), keyName, valueName, currentValue, Localizator.SG.Tr(StringDecoder.Decode("", 5), 2239));
                        }
                    }
                }
            }
        } catch (CleanupException) {
            throw;
        } catch (System.Exception ex) {
            error = ex;
            ErrorLogger.a(error);
        }
    }

    /// <summary>
    /// Same depth-first shape as ScanClassSubKeys, but each child goes through the full ScanEntry
    /// checks, so the ending tests apply at every depth of the subtree.
    /// </summary>
    private void ScanEntrySubKeys(string keyName)
    {
        try
        {
            Microsoft.Win32.RegistryKey key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(keyName);
            if (key == null) {
                return;
            }
            foreach (string subKeyName in key.GetSubKeyNames()) {
                ScanEntry(keyName + StringDecoder.Decode("", 6) + subKeyName);
                ScanEntrySubKeys(keyName + StringDecoder.Decode("", 4) + subKeyName);
                h();
            }
        } catch (CleanupException) {
            throw;
        } catch (System.Exception ex) {
            ErrorLogger.a(ex);
        }
    }

    /// <summary>
    /// ScanRegistry, including its user-key phase, runs to the end before ScanUserSoftware starts.
    /// A CleanupException from the first keeps the second from running.
    /// </summary>
    protected override void RunScan()
    {
        this.ScanRegistry();
        ScanUserSoftware();
    }

    /// <summary>
    /// Works in two phases: first each root name under HKEY_CLASSES_ROOT, then each child of one
    /// HKEY_CURRENT_USER key. Each name has its own try, so an error on one name is logged and the
    /// loop moves on. An error while listing the names ends only that phase.
    /// </summary>
    public void ScanRegistry()
    {
        base.a(StringDecoder.Decode("", 2));
        h();
        System.Exception error;
        try
        {
            // GetSubKeyNames takes one snapshot, so keys added or removed during the loop do not
            // change which names are visited.
            string[] rootNames = Microsoft.Win32.Registry.ClassesRoot.GetSubKeyNames();
            int index = 0;
            while (true) {
                if (index >= rootNames.Length) {
                    break;
                }
                string name = rootNames[index];
                try {
                    this.currentKeyName = name;
                    // The nested comparisons use the lowercased name with binary comparison. A
                    // name that matches any of the listed texts, in any case, is skipped entirely,
                    // with no progress call.
                    if (Operators.CompareString(currentKeyName.ToLower(), StringDecoder.Decode("", 3), false) != 0) {
                        if (Operators.CompareString(currentKeyName.ToLower(), StringDecoder.Decode("", 2), false) != 0) {
                            if (Operators.CompareString(currentKeyName.ToLower(), StringDecoder.Decode("", 1), false) != 0) {
                                if (Operators.CompareString(currentKeyName.ToLower(), StringDecoder.Decode("", 2), false) != 0) {
                                    if (Operators.CompareString(currentKeyName.ToLower(), StringDecoder.Decode("", 3), false) != 0) {
                                        if (Operators.CompareString(currentKeyName.ToLower(), StringDecoder.Decode("", 8), false) != 0) {
                                            if (Operators.CompareString(currentKeyName.ToLower(), StringDecoder.Decode("", 2), false) != 0) {
                                                if (Operators.CompareString(currentKeyName.ToLower(), StringDecoder.Decode("", 2), false) != 0) {
                                                    base.a(StringDecoder.Decode("", 3) + currentKeyName);
                                                    h();
                                                    // Each remaining name has three outcomes. If the
                                                    // two-argument a returns true, the name goes
                                                    // straight to the five-argument call. Otherwise,
                                                    // names with the prefix take the class branch and
                                                    // all others take the entry branch.
                                                    if (this.a(Microsoft.Win32.Registry.ClassesRoot, currentKeyName)) {
                                                        this.a(StringDecoder.Decode("", 0), currentKeyName, "", "", StringDecoder.Decode("", 0));
                                                    } else if (currentKeyName.StartsWith(StringDecoder.Decode("", 8))) {
                                                        this.currentKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(currentKeyName);
                                                        if (currentKey != null) {
                                                            // A non-empty default is treated as the name of
                                                            // another root key, and the entry is passed on only
                                                            // when that key is missing, with the default as the
                                                            // value. Example: a default of "X" with no
                                                            // HKEY_CLASSES_ROOT\X key gives a call carrying "X".
                                                            if (Operators.ConditionalCompareObjectNotEqual(currentKey.GetValue("", ""), "", false)) {
                                                                if (Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(Conversions.ToString(currentKey.GetValue("", ""))) == null) {
                                                                    this.a(StringDecoder.Decode("", 3), currentKeyName, "", Conversions.ToString(currentKey.GetValue("", "")), StringDecoder.Decode("", 1));
                                                                }
                                                            } else {
                                                                // With an empty default, the whole subtree is
                                                                // searched for a string value. The flag is cleared
                                                                // first because the helpers only set it, and the
                                                                // name is passed on only when the walk found none.
                                                                // ScanClassValues overwrites currentKey, so this
                                                                // branch must not read it afterwards.
                                                                hasClassValue = false;
                                                                ScanClassValues(currentKeyName);
                                                                ScanClassSubKeys(currentKeyName);
                                                                if (!hasClassValue) {
                                                                    this.a(StringDecoder.Decode("", 5), currentKeyName, "", "", Localizator.SG.Tr(StringDecoder.Decode("", 7), 2240));
                                                                }
                                                            }
                                                        }
                                                    } else {
                                                        // Same pattern for the entry branch: the flag is
                                                        // cleared, the key and each descendant go through
                                                        // ScanEntry, and a tree with no non-empty string
                                                        // value anywhere leads to the call below.
                                                        hasEntryValue = false;
                                                        ScanEntry(currentKeyName);
                                                        ScanEntrySubKeys(currentKeyName);
                                                        if (!hasEntryValue) {
                                                            this.a(StringDecoder.Decode("", 6), currentKeyName, "", "", Localizator.SG.Tr(StringDecoder.Decode("", 7), 2241));
                                                        }
                                                    }
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                } catch (CleanupException) {
                    throw;
                } catch (System.Exception ex) {
                    error = ex;
                    ErrorLogger.a(error);
                }
                index += 1;
            }
        } catch (CleanupException) {
            throw;
        } catch (System.Exception ex) {
            error = ex;
            ErrorLogger.a(error);
        }
        // This second phase starts even if the first ended in a logged error; only a
        // CleanupException skips it.
        base.a(StringDecoder.Decode("", 7));
        h();
        try
        {
            Microsoft.Win32.RegistryKey softwareKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(StringDecoder.Decode("", 8));
            if (softwareKey != null) {
                string[] softwareNames = softwareKey.GetSubKeyNames();
                for (int position = 0; position < softwareNames.Length; position += 1) {
                    string name = softwareNames[position];
                    try {
                        this.currentKeyName = name;
                        base.a(StringDecoder.Decode("", 3) + currentKeyName);
                        h();
                        // The two-argument a is tried first on the child path, and b is consulted
                        // only when a returns false.
                        if (this.a(Microsoft.Win32.Registry.CurrentUser, StringDecoder.Decode("", 1) + currentKeyName)) {
                            this.a(StringDecoder.Decode("", 2), StringDecoder.Decode("", 7) + currentKeyName, "", "", StringDecoder.Decode("", 4));
                        } else if (b(Microsoft.Win32.Registry.CurrentUser, StringDecoder.Decode("", 8) + currentKeyName)) {
                            // The flag is not reset before this walk. After the first pass through
                            // this branch it is always true on entry, because of the assignment
                            // just below.
                            ScanUserSubKeys(StringDecoder.Decode("", 0) + currentKeyName);
                            // A flag that is still true means the walk never met a child for which
                            // b returned false, and that includes a key with no children at all.
                            if (this.hasUserEntry) {
                                this.a(StringDecoder.Decode("", 0), StringDecoder.Decode("", 2) + currentKeyName, "", "", StringDecoder.Decode("", 1));
                            }
                            // Restored after each walk so that the next child's walk is not cut
                            // short by this one's result.
                            this.hasUserEntry = true;
                        }
                    } catch (CleanupException) {
                        throw;
                    } catch (System.Exception ex) {
                        error = ex;
                        ErrorLogger.a(error);
                    }
                }
            }
        } catch (CleanupException) {
            throw;
        } catch (System.Exception ex) {
            error = ex;
            ErrorLogger.a(error);
        }
    }

    /// <summary>
    /// For each child of one HKEY_CURRENT_USER key, examines two related keys as value lists and
    /// passes on entries whose targets are missing from HKEY_CLASSES_ROOT. Two flags record whether
    /// either list was actually examined for that child.
    /// </summary>
    public void ScanUserSoftware()
    {
        base.a(StringDecoder.Decode("", 3));
        h();
        try
        {
            this.currentKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(StringDecoder.Decode("", 8));
            if (currentKey == null) {
                return;
            }
            string[] names = currentKey.GetSubKeyNames();
            for (int index = 0; index < names.Length; index += 1) {
                Microsoft.Win32.RegistryKey key;
                // Declared inside the loop, so each child starts with both flags false.
                bool firstListChecked = false;
                bool secondListChecked = false;
                string name = names[index];
                this.currentKeyName = name;
                base.a(StringDecoder.Decode("", 0) + currentKeyName);
                h();
                try {
                    key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(StringDecoder.Decode("", 3) + currentKeyName + StringDecoder.Decode("", 1));
                    if (!(key == null)) {
                        // The list is examined only when b returns false for the companion path;
                        // otherwise it counts as not examined.
                        if (b(Microsoft.Win32.Registry.CurrentUser, StringDecoder.Decode("", 1) + currentKeyName + StringDecoder.Decode("", 4)) == false) {
                            firstListChecked = true;
                            string value;
                            foreach (string valueName in key.GetValueNames()) {
                                try {
                                    // One value name, compared case-insensitively through ToLower,
                                    // is skipped. Each other value's data must be non-empty and
                                    // must name an existing key under the prefix. Example: data
                                    // "Y" with no matching key leads to a call carrying "Y".
                                    if (Operators.CompareString(valueName.ToLower(), StringDecoder.Decode("", 3), false) != 0) {
                                        value = Conversions.ToString(key.GetValue(valueName, ""));
                                        if (Operators.CompareString(value, "", false) == 0) {
                                            this.a(StringDecoder.Decode("", 8), StringDecoder.Decode("", 3) + currentKeyName + StringDecoder.Decode("", 1), valueName, "", StringDecoder.Decode("", 2));
                                        } else if (Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(StringDecoder.Decode("", 1) + value) == null) {
                                            this.a(StringDecoder.Decode("", 5), StringDecoder.Decode("", 0) + currentKeyName + StringDecoder.Decode("", 3), valueName, value, StringDecoder.Decode("", 7));
                                        }
                                    }
                                } catch (CleanupException) {
                                    throw;
                                } catch (System.Exception ex) {
                                    ErrorLogger.a(ex);
                                }
                            }
                        }
                    }
                } catch (CleanupException) {
                    throw;
                } catch (System.Exception ex) {
                    ErrorLogger.a(ex);
                }
                try {
                    // The second list is still tried even if the first failed with a logged error,
                    // because each list has its own try.
                    key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(StringDecoder.Decode("", 1) + currentKeyName + StringDecoder.Decode("", 5));
                    if (!(key == null)) {
                        if (b(Microsoft.Win32.Registry.CurrentUser, StringDecoder.Decode("", 4) + currentKeyName + StringDecoder.Decode("", 1)) == false) {
                            secondListChecked = true;
                            foreach (string valueName in key.GetValueNames()) {
                                try {
                                    // In this list the value names themselves, not their data, are
                                    // looked up directly under HKEY_CLASSES_ROOT.
                                    if (Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(valueName) == null) {
                                        this.a(StringDecoder.Decode("", 6), StringDecoder.Decode("", 7) + currentKeyName + StringDecoder.Decode("", 4), valueName, "", StringDecoder.Decode("", 7));
                                    }
                                } catch (CleanupException) {
                                    throw;
                                } catch (System.Exception ex) {
                                    ErrorLogger.a(ex);
                                }
                            }
                        }
                    }
                } catch (CleanupException) {
                    throw;
                } catch (System.Exception ex) {
                    ErrorLogger.a(ex);
                }
                // When neither list was examined, the child itself is passed on once. This happens
                // when both keys are missing, when b returned true for both, or when an error came
                // before either flag was set.
                if (!firstListChecked) {
                    if (!secondListChecked) {
                        this.a(StringDecoder.Decode("", 1), StringDecoder.Decode("", 8) + currentKeyName, "", "", StringDecoder.Decode("", 3));
                    }
                }
            }
        } catch (CleanupException) {
            throw;
        } catch (System.Exception ex) {
            ErrorLogger.a(ex);
        }
    }
}
