// Stand-in for Xceed.Ftp (SyncFTP's FTP component, licensed by key, not available here). The licence stays in force:
// Licenser keeps the key it is given and accepts none (no key is made), so every FTP call of FtpClient (Connect,
// Login, file and folder commands) refuses with a LicenseException, as the component does without a valid key.
// Disconnect has nothing to close, since no connection is ever opened.
using System;

namespace Xceed.Ftp
{
    public static class Licenser
    {
        /// <summary>The licence key the program gives; kept, never accepted.</summary>
        public static string LicenseKey { get; set; }

        internal static void Check()
        {
            throw new LicenseException(string.IsNullOrEmpty(LicenseKey)
                ? "Xceed.Ftp: no licence key was given; the FTP component cannot be used."
                : "Xceed.Ftp: the licence key given is not valid; the FTP component cannot be used.");
        }
    }

    public class LicenseException : Exception
    {
        public LicenseException(string message) : base(message) { }
    }

    /// <summary>The HTTP proxy the FTP client goes through.</summary>
    public class HttpProxyClient
    {
        public HttpProxyClient(string hostName, int port, string userName, string password)
        {
            HostName = hostName; Port = port; UserName = userName; Password = password;
        }
        public string HostName { get; }
        public int Port { get; }
        public string UserName { get; }
        public string Password { get; }
    }

    public class FtpClient
    {
        public bool PassiveTransfer { get; set; } = true;
        public HttpProxyClient Proxy { get; set; }

        public void Connect(string hostName) { Licenser.Check(); }
        public void Login(string userName, string password) { Licenser.Check(); }
        public void RemoveFolder(string folderName) { Licenser.Check(); }
        public void SendFile(string localFileName, string remoteFileName) { Licenser.Check(); }
        public void ReceiveFile(string remoteFileName, string localFileName) { Licenser.Check(); }
        public void DeleteFile(string remoteFileName) { Licenser.Check(); }

        public void Disconnect() { }
    }
}
