/*
 * Rebuilds a string char by char, swapping each char's two bytes and XORing them with a key that
 * starts from the seed and rises twice per char; the result is interned.
 */
using System.Runtime.CompilerServices;

internal class StringDecoder
{
    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static string Decode(string encoded, int seed)
    {
        int key = 1622103799 + seed;
        char[] chars = encoded.ToCharArray();
        for (int index = 0; index < chars.Length; index++)
        {
            char current = chars[index];
            chars[index] = (char)(((current & 255) ^ key++) << 8 | (byte)((current >> 8) ^ key++));
        }
        return string.Intern(new string(chars));
    }
}
