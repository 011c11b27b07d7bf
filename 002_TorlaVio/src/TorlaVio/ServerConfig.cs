namespace torlaVio
{
    class ServerConfig
    {
        internal static int Port = 0;
        internal static string RootDir = null;
        internal static string TempDir = null;
        internal static string URL { get { return "http://localhost:" + Port; } }
        internal static WebServ WebSer = new WebServ();
        internal static string Skin = "Sharp";
        internal static string Culture = "en";
    }
}
