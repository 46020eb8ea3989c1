/*
 * Encrypts or decrypts one file with AES from the command line, deriving the key from the password
 * and a ten-character checksum. Main checks the arguments, then builds the key in a fixed order.
 * First, encryptHandleKey or decryptHandleKey interleaves the password's last ten characters with
 * the checksum and sets the shared lastDigit. Next, EncryptWithSHA256 hashes that string. Then
 * genRealKey reshapes the first 32 hex characters into RealKey. Last, EncryptFileOnce or
 * DecryptFileOnce uses RealKey. Each step reads static state set by the one before it, so the
 * order cannot change.
 */
using System;
using System.Text;
using System.Security.Cryptography;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Diagnostics;
using System.Web;

namespace CydeNia
{
    class Program
    {
        /// <summary>
        /// Holds the first ten characters of the checksum, uppercased; set by both key-handling
        /// methods.
        /// </summary>
        private static string tenchecksum = string.Empty;
        /// <summary>
        /// Last character of the password, set by the key-handling methods and parsed as an integer
        /// in genRealKey, so a non-digit there makes int.Parse throw.
        /// </summary>
        private static string lastDigit = string.Empty;
        /// <summary>
        /// The 32-character AES key that genRealKey produces and both file methods read; it must be
        /// set before either file method runs.
        /// </summary>
        private static string RealKey;
        static void Main(string[] args)
        {

            //wait01 <Source> <Destination> <Password> encrypt/decrypt<checksum>
            string source = string.Empty;
            string destination = string.Empty;
            string checksumFile = string.Empty;
            string action = string.Empty;
            string password = string.Empty;
            string checksum = string.Empty;
            string md5key = string.Empty;
            string sha256key = string.Empty;

            try
            {
                // The fifth argument (checksum) is optional here and only demanded later by the
                // decrypt branch.
                if (args.Length >= 4)
                {
                    source = args[0];
                    destination = args[1];
                    password = args[2];
                    action = args[3];
                }
                else
                {
                    // Bad syntax prints the usage and returns without setting ExitCode, so the
                    // process still exits with 0.
                    Console.WriteLine("OK");
                    Console.WriteLine("Syntax : wait01 <Source> <Destination> <Password> encrypt/decrypt <checksum>");
                    return;
                }

                // The check* helpers return true when the check fails, so a true result means the
                // input is rejected.
                if (checkAction(action))
                {
                    Console.WriteLine("OK");
                    Console.WriteLine("Syntax : wait01 <Source> <Destination> <Password> encrypt/decrypt <checksum>");
                    return;
                }
                else
                {
                    // Passwords need at least 11 characters; the key-handling methods take the
                    // last 10 with Substring, which would throw on shorter input.
                    if (checkPWD(password))
                    {
                        throw new Exception("Length of password is invalid,please check it.");
                    }


                    // A source that is not found as given is retried relative to the current
                    // directory, and only that second miss is fatal.
                    if (checkFile(source))
                    {
                        source = Environment.CurrentDirectory  + "\\" + source;
                        if (checkFile(source))
                        {
                            throw new Exception("Error opening source plaintext file!");
                        }
                    }


                    // The destination is only prefixed, never rechecked; a missing folder surfaces
                    // later when the output FileStream is created.
                    if (checkDirectory(destination))
                    {
                        destination = Environment.CurrentDirectory + "\\" + destination;
                    }


                    switch (action.ToLower())
                    {
                        case "encrypt":
                               // The temporary checksum file name joins the password and the
                               // current Unix time in milliseconds, so two runs in the same
                               // millisecond with the same password would share a name.
                               checksumFile =  password + toUnixTime(DateTime.Now) + ".txt";
                                md5key = encryptHandleKey(password, "hashdos.exe", source, checksumFile);
                                sha256key = EncryptWithSHA256(md5key);
                                // Only the first 32 of the 64 hex characters are kept, which gives
                                // genRealKey the exact length it requires.
                                string shortKey = sha256key.Substring(0, 32);
                                RealKey = genRealKey(shortKey);
                                EncryptFileOnce(source, destination);

                                Console.WriteLine("OK");
                                Console.WriteLine();
                            break;
                        case "decrypt":
                            // Decryption needs the same checksum the hashing program produced at
                            // encryption time, because only its first ten characters, uppercased,
                            // rebuild the same key.
                            if (args.Length < 5)
                                throw new Exception("Syntax : wait01 <Source> <Destination> <Password> encrypt/decrypt <checksum>");
                            checksum = args[4];
                            md5key = decryptHandleKey(password, source, checksum);
                            sha256key = EncryptWithSHA256(md5key);
                            shortKey = sha256key.Substring(0, 32);
                            RealKey = genRealKey(shortKey);
                            DecryptFileOnce(source, destination);
                            Console.WriteLine("OK");
                            Console.WriteLine();
                            break;
                    }

                }
 
            }
            catch (Exception es)
            {

                // Every failure, from validation to cryptography, ends here: only the message is
                // printed and the exit code becomes 1.
                Console.WriteLine(es.Message);
                Environment.ExitCode = 1;
            }

        }

        /// <summary>
        /// Returns milliseconds since 1970-01-01 UTC, rounded by Convert.ToInt64; for example,
        /// 00:00:01 UTC on that day gives 1000.
        /// </summary>
        public static long toUnixTime(DateTime date)
        {
            DateTime dt = new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc);
            long l = Convert.ToInt64((date.ToUniversalTime() - dt).TotalMilliseconds);
            return l;
        }

        /// <summary>
        /// Uppercases the 1st, 3rd, 5th and later odd-numbered letters of the hex string, counting
        /// letters only. For example, "a1b2c3" becomes "A1b2C3". It then swaps the digits in one
        /// 16-character half for symbols.
        /// </summary>
        public static string genRealKey(string md5key)
        {
            if (md5key.Length != 32)
                throw new Exception("lenth of md5key is not 32,please check it! ");
            string rKey = md5key;
            int index = 1;
            for (int i = 0; i < rKey.Length; i++)
            {
                string m = rKey.Substring(i, 1);
                if (!isNumber(m))
                {
                    // The first letter would already be uppercased by the odd-index rule, because
                    // index starts at 1.
                    if (i == 0)
                    {
                        rKey = m.ToUpper() + rKey.Substring(1);
                    }


                    // index counts letters only, so digits do not change which letters get
                    // uppercased.
                    if (odd(index))
                    {
                        rKey = rKey.Substring(0, i) + m.ToUpper() + rKey.Substring(i + 1);
                    }

                    index++;
                }


            } //end for 循环

            string firstKey = rKey.Substring(0, 16);
            string secondKey = rKey.Substring(16, 16);
            // An odd last password digit rewrites the first half and an even one the second half.
            // With "7", the digits in the first half become symbols.
            if (odd(int.Parse(lastDigit)))
            {
                firstKey = replaceSpecialSymbol(firstKey);
            }
            else
            {
                secondKey = replaceSpecialSymbol(secondKey);
            }


            // The result is still 32 ASCII characters, so its UTF-8 bytes form a 32-byte (256-bit)
            // AES key.
            return firstKey + secondKey;
        }

        ///***********************替换特殊字符******************************/
        protected static string replaceSpecialSymbol(string str)
        {
            // Maps each digit to the shifted symbol on its key; letters pass through unchanged, so
            // the length stays the same.
            str = str.Replace('0', '!');
            str = str.Replace('1', '@');
            str = str.Replace('2', '#');
            str = str.Replace('3', '$');
            str = str.Replace('4', '%');
            str = str.Replace('5', '^');
            str = str.Replace('6', '&');
            str = str.Replace('7', '*');
            str = str.Replace('8', '(');
            str = str.Replace('9', ')');

            return str;
        }
        /// <summary>
        /// 功能说明：是否数值型
        /// </summary>
        protected static bool isNumber(string str)
        {
            // Callers pass one character, so this is true only for a single digit.
            Regex regex = new Regex("^\\d+$");
            if (regex.IsMatch(str))
                return (true);
            else
                return (false);

        }

        public static bool checkAction(string action)
        {
            // The comparison ignores case, so "Encrypt" and "DECRYPT" are both accepted.
            if (action.ToUpper() != "ENCRYPT" && action.ToUpper() != "DECRYPT")
            {
                return true;
            }
            else
            {
                return false;
            }

        }

        public static bool checkDirectory(string destination)
        {
            // For a bare file name GetDirectoryName returns an empty string, Directory.Exists
            // reports false, and Main then prefixes the current directory.
            string ds = Path.GetDirectoryName(destination);
            if (!Directory.Exists(ds))
            {
                return true;
            }
            else
            {
                return false;
            }

        }

        public static bool checkFile(string source)
        {
            if (!File.Exists(source))
            {
                return true;
            }
            else
            {
                return false;
            }


        }

        public static bool checkPWD(string password)
        {
            if (password.Length < 11)
            {
                return true;
            }
            else
            {
                return false;
            }

        }

        public static string decryptHandleKey(string accountNo, string source, string checksum)
        {
            string rtnKey = string.Empty;
            // The ten characters nearest the end of the password form the part of the key that
            // comes from the password.
            string temp = accountNo.Substring(accountNo.Length - 10, 10);
            lastDigit = temp.Substring(temp.Length - 1, 1);
            string temp2 = Path.GetFileNameWithoutExtension(source);

            // The user-supplied checksum must have at least ten characters or Substring throws.
            tenchecksum = checksum.Substring(0, 10).ToUpper();

            // Two password characters are appended at each even i and one checksum character at
            // every i, giving 20 characters. For example, password tail "0123456789" and checksum
            // "ABCDEFGHIJ" give "01AB23CD45EF67GH89IJ".
            for (int i = 0; i < temp.Length; i++)
            {
                if (i % 2 == 0)
                {
                    rtnKey = rtnKey + temp.Substring(i, 2);
                }

                rtnKey = rtnKey + tenchecksum.Substring(i, 1);
            }


            return rtnKey;
        }

        public static string encryptHandleKey(string accountNo, string exeFile, string source, string checksumFile)
        {
            string rtnKey = string.Empty;
            // Deletes any leftover file first, so the text read below comes only from this run.
            if (File.Exists(checksumFile))
            {
                File.Delete(checksumFile);
            }
            string temp = accountNo.Substring(accountNo.Length - 10, 10);
            lastDigit = temp.Substring(temp.Length - 1, 1);

            Process p = new Process();

            // The external hashing program is found by name and gets the source and checksum file
            // paths as quoted arguments.
            p.StartInfo.FileName = exeFile;
            p.StartInfo.Arguments = "\"" + source + "\" \"" + checksumFile + "\"";
            p.StartInfo.CreateNoWindow = true;
            p.StartInfo.UseShellExecute = false;
            p.Start();
            // Blocks until the program exits, because its output file is read right after.
            p.WaitForExit();

            // The program's output must hold at least ten characters, or the Substring below
            // throws.
            string txtAll = File.ReadAllText(checksumFile, System.Text.Encoding.Default);
            tenchecksum = txtAll.Substring(0, 10).ToUpper();

            // Same interleaving as decryptHandleKey, so both directions build the same string from
            // the same password and checksum.
            for (int i = 0; i < temp.Length; i++)
            {
                if (i % 2 == 0)
                {
                    rtnKey = rtnKey + temp.Substring(i, 2);
                }

                rtnKey = rtnKey + tenchecksum.Substring(i, 1);
            }


            // Removes the temporary checksum file once its first ten characters are captured.
            File.Delete(checksumFile);

            return rtnKey;
        }

        public static bool odd(int no)
        {
            if (no % 2 == 0)
            {
                return false;
            }
            else
            {
                return true;
            }
        }

        /// <summary>
        /// Hashes the Encoding.Default bytes of the string and returns 64 lowercase hex characters;
        /// genRealKey relies on those characters being digits or a–f.
        /// </summary>
        public static string EncryptWithSHA256(string source)
        {
            // hash the string using sha256
            // need a byte array to hash
            byte[] bytes = Encoding.Default.GetBytes(source);

            // hash some bytes using sha256
            SHA256 mySHA256 = SHA256Managed.Create();

            // The array now contains the sha256 hashed data
            byte[] result = mySHA256.ComputeHash(bytes);
            StringBuilder hex = new StringBuilder(source.Length);
            for (int i = 0; i < result.Length; i++)
                hex.Append(result[i].ToString("x2"));
            return hex.ToString();
        }


        /// <summary>
        /// Works the same way with MD5 and returns 32 lowercase hex characters.
        /// </summary>
        public static string EncryptWithMD5(string source)
        {
            // hash the string using MD5
            // need a byte array to hash
            byte[] bytes = Encoding.Default.GetBytes(source);

            // hash some bytes using MD5
            MD5 mda = MD5.Create();

            // The array now contains the md5 hashed encrypted data
            byte[] result = mda.ComputeHash(bytes);
            StringBuilder hex = new StringBuilder(source.Length);
            for (int i = 0; i < result.Length; i++)
                hex.Append(result[i].ToString("x2"));
            return hex.ToString();
        }

        /// <summary>
        /// Fills an array of the requested size with bytes from the cryptographic random number
        /// generator.
        /// </summary>
        public static byte[] RandomIV(int ivSize)
        {
            
            byte[] result = new byte[ivSize];
            using (RandomNumberGenerator rd = RandomNumberGenerator.Create())
            {
                rd.GetBytes(result);
            }
            return result;
            
        }


        static void EncryptFileOnce(string inputFileName, string outputFileName)
        { 
        string encrString = string.Empty;

        // Reads the whole plaintext into memory with one Read call sized to the file length.
        FileStream readStream = new FileStream(inputFileName, FileMode.Open, FileAccess.Read);
        byte[] readData = new byte[readStream.Length];
        readStream.Read(readData, 0, readData.Length);
        readStream.Close();
        
        // The ciphertext is written as Base64 text, which DecryptFileOnce reads back as UTF-8.
        encrString = EncryptString(readData, RealKey);
        FileStream saveAsFileStream = new FileStream(outputFileName, FileMode.Create, FileAccess.Write);
        StreamWriter swEncrypted = new StreamWriter(saveAsFileStream);
        swEncrypted.Write(encrString);
        swEncrypted.Flush();
        swEncrypted.Close();
        saveAsFileStream.Close();

    }

        public static string EncryptString(byte[] inputByteArray, string AESKey)
        {
            //把私钥转换成字节数组
            RijndaelManaged Aes = new System.Security.Cryptography.RijndaelManaged();
            var keyBytes = Encoding.UTF8.GetBytes(AESKey);
            Aes.Key = keyBytes;
            Aes.Mode = CipherMode.CBC;
            Aes.Padding = PaddingMode.PKCS7;
            // A fresh random IV is made on each call, so encrypting the same file twice gives
            // different output.
            Aes.GenerateIV();
            byte[] ivBytes = Aes.IV;

            byte[] encrBytes = null;
            using (MemoryStream msEncrypt = new MemoryStream())
            { //设置为加密模式
                using (CryptoStream csEncrypt = new CryptoStream(msEncrypt, Aes.CreateEncryptor(), CryptoStreamMode.Write))
                {
                    csEncrypt.Write(inputByteArray, 0, inputByteArray.Length);
                    // FlushFinalBlock writes the PKCS7 padding, and it must run before ToArray so
                    // the final block is included.
                    csEncrypt.FlushFinalBlock();
                    encrBytes = msEncrypt.ToArray();
                    csEncrypt.Close();
                    msEncrypt.Close();
                }
            }

            // The output is the 16-byte IV followed by the ciphertext; DecryptString depends on
            // this layout to split them.
            byte[] resultBytes = new byte[ivBytes.Length + encrBytes.Length];
            System.Buffer.BlockCopy(ivBytes, 0, resultBytes, 0, ivBytes.Length);
            System.Buffer.BlockCopy(encrBytes, 0, resultBytes, ivBytes.Length, encrBytes.Length);

            return Convert.ToBase64String(resultBytes);
        }

        static void DecryptFileOnce(string inputFileName, string outputFileName)
        {
            FileStream readStream = new FileStream(inputFileName, FileMode.Open, FileAccess.Read);
            StreamReader streamReader = new StreamReader(readStream, Encoding.UTF8);
            // The whole file is read as one Base64 string.
            string encrString = streamReader.ReadToEnd();
            streamReader.Close();

            byte[] orgBytes = DecryptString(encrString, RealKey);



            FileStream saveAsFileStream = new FileStream(outputFileName, FileMode.Create, FileAccess.Write);
            saveAsFileStream.Write(orgBytes, 0, orgBytes.Length);
            saveAsFileStream.Close();

        }

        public static byte[] DecryptString(string encrString, string AESKey)
        {
            // Input that decodes to fewer than 16 bytes makes the IV copy below throw.
            byte[] inputByteArray = Convert.FromBase64String(encrString);
            int count = inputByteArray.Length;

            //解码
            SymmetricAlgorithm Aes = Rijndael.Create();
            Aes.Mode = System.Security.Cryptography.CipherMode.CBC;
            Aes.Padding = System.Security.Cryptography.PaddingMode.PKCS7;

            //把私钥转换成字节数组
            var keyBytes = Encoding.UTF8.GetBytes(AESKey);
            Aes.Key = keyBytes;
            var ivBytes = new byte[16];
            // The first 16 bytes are the IV that EncryptString put in front of the ciphertext.
            System.Buffer.BlockCopy(inputByteArray, 0, ivBytes, 0, 16);
            Aes.IV = ivBytes;


            // The buffer is sized to the ciphertext length, which is an upper bound on the
            // plaintext after padding is removed.
            byte[] orgBytes = new byte[count - 16];
            byte[] encrBytes = new byte[count - 16];


            System.Buffer.BlockCopy(inputByteArray, 16, encrBytes, 0, count - 16);

            using (MemoryStream msDecrypt = new MemoryStream(encrBytes))
            {//设置为解密模式
                using (CryptoStream csDecrypt = new CryptoStream(msDecrypt, Aes.CreateDecryptor(), CryptoStreamMode.Read))
                {
                    // The plain text is shorter than the cipher text by its padding: keep only what was read.
                    Array.Resize(ref orgBytes, csDecrypt.Read(orgBytes, 0, orgBytes.Length));
                    csDecrypt.Close();
                    msDecrypt.Close();
                }
            }

            return orgBytes;
        }


    }
}
