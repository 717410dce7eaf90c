/*
 * Decides whether a command line or path string refers to a file that can no longer be found,
 * returning true only when an existence check fails. IsExecutablePath first normalises the text,
 * expanding environment variables when a decoded marker appears, and hands text containing another
 * marker to ExtractHostedPath, which pulls out the path embedded in the command. Other text is cut
 * down with filePattern and several splits until a candidate remains for PathExists; a hosted name
 * that filePattern does not match is looked up through ExistsInPathVariable instead. Exceptions
 * are caught at each level, and the outer catch answers false.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections;
using System.IO;
using System.Text.RegularExpressions;

[StandardModule]
internal sealed class PathChecker
{
    /// <summary>
    /// Regex whose matched text is treated as the candidate file throughout;
    /// Regex.Match(...).ToString() is empty when nothing matches, which several callers test for.
    /// </summary>
    private static readonly string filePattern = StringDecoder.Decode("", 6);

    /// <summary>
    /// Lowercases the text and tries decoded prefixes in turn, some built from
    /// Environment.SystemDirectory with or without its first character; the first branch that
    /// matches, unless the text equals that branch's fixed decoded value, keeps the part after a
    /// decoded separator, and no match gives empty.
    /// </summary>
    private static string ExtractHostedPath(string path)
    {
        string result;
        try
        {
            if (Operators.CompareString(path, "", false) == 0)
            {
                return "";
            }
            path = path.ToLower();
            if (Strings.InStr(path, StringDecoder.Decode("", 4), CompareMethod.Binary) == 0 && path.StartsWith(StringDecoder.Decode("", 7)) && Operators.CompareString(path, StringDecoder.Decode("", 2), false) != 0)
            {
                // Index 1 is the text after the first separator match; without a separator the
                // array has one element, the access throws, and the catch turns that into an empty
                // result.
                path = Strings.Trim(Regex.Split(path, StringDecoder.Decode("", 8))[1]);
            }
            else if (path.StartsWith(StringDecoder.Decode("", 2)) && Operators.CompareString(path, StringDecoder.Decode("", 5), false) != 0)
            {
                path = Strings.Trim(Regex.Split(path, StringDecoder.Decode("", 0))[1]);
            }
            else if (path.StartsWith(StringDecoder.Decode("", 8)) && Operators.CompareString(path, StringDecoder.Decode("", 8), false) != 0)
            {
                path = path.Replace(StringDecoder.Decode("", 0), "");
                path = Strings.Trim(Regex.Split(path, StringDecoder.Decode("", 3))[1]);
            }
            else if (path.StartsWith(Environment.SystemDirectory.ToLower() + StringDecoder.Decode("", 2)) && Operators.CompareString(path, Environment.SystemDirectory.ToLower() + StringDecoder.Decode("", 2), false) != 0)
            {
                path = Strings.Trim(Regex.Split(path, StringDecoder.Decode("", 8))[1]);
            }
            else if (path.StartsWith(Environment.SystemDirectory.Remove(0, 1).ToLower() + StringDecoder.Decode("", 4)) && Operators.CompareString(path, Environment.SystemDirectory.Remove(0, 1).ToLower() + StringDecoder.Decode("", 7), false) != 0)
            {
                path = Strings.Trim(Regex.Split(path, StringDecoder.Decode("", 1))[1]);
            }
            else if (path.StartsWith(StringDecoder.Decode("", 0) + Environment.SystemDirectory.ToLower() + StringDecoder.Decode("", 6)) && Operators.CompareString(path, StringDecoder.Decode("", 6) + Environment.SystemDirectory.ToLower() + StringDecoder.Decode("", 0), false) != 0)
            {
                path = path.Replace(StringDecoder.Decode("", 0), "");
                path = Strings.Trim(Regex.Split(path, StringDecoder.Decode("", 8))[1]);
            }
            else if (path.StartsWith(StringDecoder.Decode("", 4) + Environment.SystemDirectory.Remove(0, 1).ToLower() + StringDecoder.Decode("", 7)) && Operators.CompareString(path, StringDecoder.Decode("", 8) + Environment.SystemDirectory.Remove(0, 1).ToLower() + StringDecoder.Decode("", 6), false) != 0)
            {
                path = path.Replace(StringDecoder.Decode("", 1), "");
                path = Strings.Trim(Regex.Split(path, StringDecoder.Decode("", 5))[1]);
            }
            else
            {
                return "";
            }
            // Only the first comma-separated argument is kept; text wrapped in decoded start and
            // end markers is cut to what lies between the first two double quotes, and a decoded
            // suffix is added when the name lacks a decoded character.
            string hosted = Strings.Trim(path.Split(new char[] { ',' })[0]);
            if (hosted.StartsWith(StringDecoder.Decode("", 5)) && hosted.EndsWith(StringDecoder.Decode("", 0)))
            {
                hosted = hosted.Split(new char[] { '"' })[1];
            }
            if (hosted.StartsWith(StringDecoder.Decode("", 1)))
            {
                // Prepends the system drive letter, the first character of GetSystemDriveRoot,
                // e.g. 'C' from C:\, to a name starting with a decoded marker.
                hosted = Conversions.ToString(GetSystemDriveRoot()[0]) + hosted;
            }
            if (Strings.InStr(hosted, StringDecoder.Decode("", 0), CompareMethod.Binary) == 0)
            {
                hosted += StringDecoder.Decode("", 5);
            }
            result = hosted;
        }
        catch (Exception ex)
        {
            ErrorLogger.a(ex);
            return "";
        }
        return result;
    }

    public static bool IsExecutablePath(string path)
    {
        try
        {
            if (Operators.CompareString(path, "", false) == 0)
            {
                return false;
            }
            if (Strings.InStr(path, StringDecoder.Decode("", 3), CompareMethod.Binary) > 0)
            {
                path = Environment.ExpandEnvironmentVariables(path);
            }
            if (Strings.InStr(path, StringDecoder.Decode("", 4), CompareMethod.Binary) > 0)
            {
                path = path.Replace(StringDecoder.Decode("", 7), StringDecoder.Decode("", 2));
            }
            if (Strings.InStr(path.ToLower(), StringDecoder.Decode("", 7), CompareMethod.Binary) > 0)
            {
                try
                {
                    // path is replaced by the extraction, so an empty result skips both checks
                    // below, reaches the general test as an empty string and fails its length
                    // check, giving false.
                    path = ExtractHostedPath(path);
                    if (Operators.CompareString(path, "", false) != 0)
                    {
                        if (Operators.CompareString(Strings.Trim(Regex.Match(path, filePattern).ToString()), "", false) != 0)
                        {
                            return !PathExists(path);
                        }
                        else
                        {
                            return !ExistsInPathVariable(path);
                        }
                    }
                }
                catch (Exception ex)
                {
                    ErrorLogger.a(ex, true);
                }
            }
            // The text must split into exactly two pieces on a decoded separator and be longer
            // than three characters, so a bare drive root like C:\ answers false.
            if (Regex.Split(path, StringDecoder.Decode("", 0)).Length != 2 || path.Length <= 3)
            {
                return false;
            }
            // When the whole text is missing, the filePattern match is tested next, and an
            // existing match also counts as present.
            if (!PathExists(path))
            {
                string file = Strings.Trim(Regex.Match(path, filePattern).ToString());
                if (PathExists(file))
                {
                    return false;
                }
                try
                {
                    // Count of dot-separated pieces, held in a byte, so 256 pieces wrap to 0 and
                    // skip this branch like text without a dot.
                    byte partCount = (byte)path.Split(new char[] { '.' }).Length;
                    if (partCount > 1)
                    {
                        // The piece after the last dot must lack a decoded character; then the
                        // match is trimmed at two decoded separators, stripped of its extension in
                        // one case, and tested once more.
                        if (Strings.InStr(Strings.Trim(path.Split(new char[] { '.' })[partCount - 1]), StringDecoder.Decode("", 8), CompareMethod.Binary) == 0)
                        {
                            if (Strings.InStr(file, StringDecoder.Decode("", 4), CompareMethod.Binary) > 0)
                            {
                                file = Regex.Split(file, StringDecoder.Decode("", 8))[0];
                                file = Strings.Trim(Regex.Match(file, filePattern).ToString());
                            }
                            if (Strings.InStr(file, StringDecoder.Decode("", 1), CompareMethod.Binary) > 0)
                            {
                                file = Regex.Split(file, StringDecoder.Decode("", 1))[0];
                                file = Strings.Trim(Regex.Match(file, filePattern).ToString());
                            }
                            if (Strings.InStr(Path.GetFileNameWithoutExtension(file), StringDecoder.Decode("", 1), CompareMethod.Binary) > 0 && Operators.CompareString(Strings.Trim(Regex.Match(StringDecoder.Decode("", 8) + Path.GetFileNameWithoutExtension(file), filePattern).ToString()).ToLower(), StringDecoder.Decode("", 6) + Path.GetFileNameWithoutExtension(file).ToLower(), false) != 0)
                            {
                                file = Strings.Trim(Regex.Match(file.Replace(Path.GetExtension(file), ""), filePattern).ToString());
                            }
                            if (Operators.CompareString(file, "", false) != 0)
                            {
                                if (PathExists(file))
                                {
                                    return false;
                                }
                                return true;
                            }
                        }
                        return false;
                    }
                }
                catch (Exception ex)
                {
                    ErrorLogger.a(ex, true);
                }
                try
                {
                    // For text matching a decoded pattern, a name with an extension but without a
                    // decoded ending counts as present; otherwise, when that ending occurs
                    // nowhere, the part before the first decoded separator and first ';' is
                    // tested.
                    if (Regex.IsMatch(path, StringDecoder.Decode("", 2)))
                    {
                        if (!path.EndsWith(StringDecoder.Decode("", 6)) && Path.HasExtension(path))
                        {
                            return false;
                        }
                        if (Strings.InStr(path, StringDecoder.Decode("", 6), CompareMethod.Binary) == 0)
                        {
                            path = Regex.Split(path, StringDecoder.Decode("", 0))[0];
                            path = path.Split(new char[] { ';' })[0];
                            if (PathExists(path))
                            {
                                return false;
                            }
                            return true;
                        }
                    }
                    return false;
                }
                catch
                {
                    return false;
                }
            }
            return false;
        }
        catch
        {
            return false;
        }
    }

    /// <summary>
    /// Only text whose second character is ':' is checked on disk; any other text of two or more
    /// characters, such as a bare name or a UNC path, is reported present, and null, empty or
    /// one-character text missing.
    /// </summary>
    private static bool PathExists(string path)
    {
        try
        {
            if (string.IsNullOrEmpty(path))
            {
                return false;
            }
            if (path.Length < 2)
            {
                return false;
            }
            if (path[1] != ':')
            {
                return true;
            }
            if (File.Exists(path) || Directory.Exists(path))
            {
                return true;
            }
        }
        catch (Exception ex)
        {
            ErrorLogger.a(ex);
        }
        return false;
    }

    /// <summary>
    /// Variable names are compared lowercased against a decoded constant; with several matches the
    /// last in enumeration order wins, and with none the list is one empty entry.
    /// </summary>
    public static bool ExistsInPathVariable(string fileName)
    {
        string pathValue = "";
        IDictionary variables = Environment.GetEnvironmentVariables();
        foreach (DictionaryEntry entry in variables)
        {
            if (Operators.CompareString(entry.Key.ToString().ToLower(), StringDecoder.Decode("", 2), false) == 0)
            {
                pathValue = Conversions.ToString(entry.Value);
            }
        }
        foreach (string folder in pathValue.Split(new char[] { ';' }))
        {
            string candidate;
            // The decoded separator is added only when the folder lacks it at its end; because
            // PathExists reports drive-less candidates present, an entry such as bin makes the
            // name count as found.
            if (folder.EndsWith(StringDecoder.Decode("", 6)))
            {
                candidate = folder + fileName;
            }
            else
            {
                candidate = folder + StringDecoder.Decode("", 6) + fileName;
            }
            if (PathExists(candidate))
            {
                return true;
            }
        }
        return false;
    }

    private static string GetSystemDriveRoot()
    {
        // Two GetParent steps up from the system folder, e.g. C:\Windows\System32 gives C:\.
        return Directory.GetParent(Directory.GetParent(Environment.SystemDirectory).ToString()).ToString();
    }
}
