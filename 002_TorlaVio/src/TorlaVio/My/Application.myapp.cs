/*
 * Handles the lifecycle events of a single-instance WinForms app that hosts a local web server.
 * Startup reads name=value command-line arguments into the shared static ServerConfig fields, or
 * falls back to port 8086 and a www folder beside the executable. It then applies culture and skin
 * before starting the server. A later launch feeds its arguments through the same parsing,
 * refreshes the main form and starts the server again. Shutdown stops the server and disposes the
 * tray icon.
 */
using System;
using System.Windows.Forms;

namespace torlaVio.My
{
    // 以下事件可用于 MyApplication:
    // 
    // Startup: 在应用程序启动时引发，在创建任何启动窗体之前。
    // Shutdown: 在所有应用程序窗体均已关闭后引发。如果应用程序异常终止，则不会引发此事件。
    // UnhandledException: 在应用程序遇到未经处理异常时引发。
    // StartupNextInstance: 在启动单实例应用程序且应用程序已处于活动状态时引发。
    // NetworkAvailabilityChanged: 在连接或断开网络连接时引发。
    internal partial class MyApplication
    {
        private void MyApplication_Shutdown(object sender, EventArgs e)
        {
            ServerConfig.WebSer.Stop();
            MyProject.Forms.FrmMain.NotifyIcon.Dispose();
        }

        private void MyApplication_Startup(object sender, Microsoft.VisualBasic.ApplicationServices.StartupEventArgs e)
        {
            // With any argument present the defaults are skipped, so passing only -Skin=Blue
            // leaves Port at 0 and RootDir null.
            if (e.CommandLine.Count > 0)
            {
                foreach (string s in e.CommandLine)
                {
                    // Arguments without '=', or whose value itself contains '=', split into other
                    // than two parts and are ignored.
                    string[] kv = s.Split('=');
                    if (kv.Length == 2) SetParameter(kv[0], kv[1]);
                }
            }
            else
            {
                ServerConfig.Port = 8086;
                ServerConfig.RootDir = System.IO.Path.Combine(Application.StartupPath, "www");
            }
            // An unknown culture name makes the CultureInfo constructor throw.
            System.Threading.Thread.CurrentThread.CurrentUICulture = new System.Globalization.CultureInfo(ServerConfig.Culture);
            DevExpress.UserSkins.BonusSkins.Register();
            DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(ServerConfig.Skin);
            ServerConfig.WebSer.Start();
        }
        private void SetParameter(string name, string value)
        {
            // Quotes are stripped from the value only; unrecognised names fall through the switch
            // and are ignored.
            value = value.Replace("\"", "");
            switch (name)
            {
                case "-RootDir":
                    ServerConfig.RootDir = value;
                    break;
                case "-TempDir":
                    ServerConfig.TempDir = value;
                    break;
                case "-Port":
                    // Non-numeric text makes this conversion throw.
                    ServerConfig.Port = Microsoft.VisualBasic.CompilerServices.Conversions.ToInteger(value);
                    break;
                case "-Culture":
                    ServerConfig.Culture = value;
                    break;
                case "-Skin":
                    ServerConfig.Skin = value;
                    break;
            }
        }

        private void MyApplication_StartupNextInstance(object sender, Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs e)
        {
            // The already running window stays minimized instead of being raised.
            e.BringToForeground = false;
            MyProject.Forms.FrmMain.WindowState = FormWindowState.Minimized;
            foreach (string s in e.CommandLine)
            {
                string[] kv = s.Split('=');
                if (kv.Length == 2) SetParameter(kv[0], kv[1]);
            }
            MyProject.Forms.FrmMain.UpdateInfo();
            ServerConfig.WebSer.Start();
        }

        private void MyApplication_UnhandledException(object sender, Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs e)
        {
            Microsoft.VisualBasic.Interaction.MsgBox(e.Exception.Message + "\r\n" + e.Exception.StackTrace, Microsoft.VisualBasic.MsgBoxStyle.Critical | Microsoft.VisualBasic.MsgBoxStyle.MsgBoxSetForeground);
        }
    }
}
