/*
 * The encoding of the password file a drive lock writes: the text reversed, as UTF-8 in Base64.
 */
using System;
using System.Text;

namespace BackupDll
{
    public static class Encryption_decrypt
    {
        public static string encryption(string text)
        {
            char[] chars = text.ToCharArray();
            Array.Reverse(chars);
            return Convert.ToBase64String(Encoding.UTF8.GetBytes(chars));
        }

        public static string decryption(string text)
        {
            char[] chars = Encoding.UTF8.GetChars(Convert.FromBase64String(text.Trim()));
            Array.Reverse(chars);
            return new string(chars);
        }
    }
}
