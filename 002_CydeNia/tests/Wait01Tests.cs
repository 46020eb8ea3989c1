/*
 * Runs the wait01 program end to end under mono and checks both its console text and the files it
 * leaves behind. Each test instance gets its own temporary folder, created with plain.txt in the
 * constructor and deleted in Dispose, so no two tests share files. Run quotes the arguments, waits
 * for the process to exit and returns only standard output. Read returns null for an absent file,
 * which lets tests assert that nothing was written. For decrypt, the fifth argument is the MD5 hex
 * of the plaintext.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using Xunit;

namespace CydeNia.Tests
{
    // Runs the built wait01.exe as users run it, in a temporary working folder with stubs/ on PATH.
    public class Wait01Tests : IDisposable
    {
        const string Password = "12345678901";
        readonly string dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        // Ends in zero bytes, as many binary files do: decrypt must keep them.
        readonly byte[] plain = System.Text.Encoding.UTF8.GetBytes("Account 1234567890, balance 42.00\n\0\0");

        public Wait01Tests()
        {
            Directory.CreateDirectory(dir);
            File.WriteAllBytes(Path.Combine(dir, "plain.txt"), plain);
        }

        public void Dispose()
        {
            Directory.Delete(dir, true);
        }

        string Run(params string[] args)
        {
            string exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "wait01.exe");
            // Each argument is wrapped in double quotes so that a path containing spaces still
            // arrives as one argument.
            var info = new ProcessStartInfo("mono", "\"" + exe + "\" " + string.Join(" ", args.Select(a => "\"" + a + "\"")));
            info.WorkingDirectory = dir;
            info.UseShellExecute = false;
            info.RedirectStandardOutput = true;
            // Putting the stubs folder before the inherited PATH makes its programs win over any
            // same-named ones installed on the machine.
            info.EnvironmentVariables["PATH"] = StubsFolder() + Path.PathSeparator + Environment.GetEnvironmentVariable("PATH");
            info.EnvironmentVariables["MONO_IOMAP"] = "all";
            using (Process p = Process.Start(info))
            {
                // Standard output is read to the end before WaitForExit, because a child blocked
                // on a full pipe would otherwise never exit.
                string output = p.StandardOutput.ReadToEnd();
                p.WaitForExit();
                return output;
            }
        }

        static string StubsFolder()
        {
            string folder = AppDomain.CurrentDomain.BaseDirectory;
            // The loop climbs one parent folder at a time from the build output. TrimEnd is needed
            // because GetDirectoryName of a path ending in a separator would return the same
            // folder.
            while (!File.Exists(Path.Combine(folder, "stubs", "hashdos.exe")))
                folder = Path.GetDirectoryName(folder.TrimEnd(Path.DirectorySeparatorChar));
            return Path.Combine(folder, "stubs");
        }

        string Checksum()
        {
            // Formats each byte as two lowercase hex digits, so MD5's 16 bytes become 32
            // characters.
            return string.Concat(MD5.Create().ComputeHash(plain).Select(b => b.ToString("x2")));
        }

        byte[] Read(string name)
        {
            string path = Path.Combine(dir, name);
            return File.Exists(path) ? File.ReadAllBytes(path) : null;
        }

        [Fact]
        public void TooFewArgumentsOrAnUnknownActionPrintTheSyntax()
        {
            // Both three arguments and an unknown fourth action print OK followed by the syntax
            // line.
            Assert.StartsWith("OK" + Environment.NewLine + "Syntax : wait01 <Source>", Run("plain.txt", "plain.enc", Password));
            Assert.StartsWith("OK" + Environment.NewLine + "Syntax : wait01 <Source>", Run("plain.txt", "plain.enc", Password, "scramble"));
            Assert.Null(Read("plain.enc"));
        }

        [Fact]
        public void EncryptThenDecryptWithTheChecksumGivesBackThePlainBytes()
        {
            Assert.StartsWith("OK", Run("plain.txt", "plain.enc", Password, "encrypt"));
            Assert.NotEqual(plain, Read("plain.enc"));
            Assert.StartsWith("OK", Run("plain.enc", "back.txt", Password, "decrypt", Checksum()));
            Assert.Equal(plain, Read("back.txt"));
        }

        [Fact]
        public void ActionsInCapitalsRunToo()
        {
            Assert.StartsWith("OK", Run("plain.txt", "plain.enc", Password, "ENCRYPT"));
            Assert.StartsWith("OK", Run("plain.enc", "back.txt", Password, "DECRYPT", Checksum()));
            Assert.Equal(plain, Read("back.txt"));
        }

        [Fact]
        public void DecryptWithAWrongChecksumDoesNotGiveBackThePlainBytes()
        {
            Run("plain.txt", "plain.enc", Password, "encrypt");
            // The checksum is well-formed, 32 hex digits, but wrong; back.txt may be missing or
            // hold other bytes.
            Run("plain.enc", "back.txt", Password, "decrypt", "0123456789abcdef0123456789abcdef");
            Assert.NotEqual(plain, Read("back.txt"));
        }

        [Fact]
        public void AShortPasswordAndAMissingSourceAreRefused()
        {
            // A 10-character password is refused, while the 11-character Password is accepted
            // elsewhere.
            Assert.StartsWith("Length of password is invalid", Run("plain.txt", "plain.enc", "1234567890", "encrypt"));
            Assert.StartsWith("Error opening source plaintext file!", Run("missing.txt", "plain.enc", Password, "encrypt"));
            // Neither refusal may create the output file.
            Assert.Null(Read("plain.enc"));
        }
    }
}
