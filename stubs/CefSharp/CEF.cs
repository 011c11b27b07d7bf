// Stand-in for CefSharp 1.x (not available here): CEF (Initialize / RegisterJsObject / Shutdown), Settings, LogSeverity
// and BrowserSettings. There is no Chromium: Initialize keeps the settings, makes the cache folder and opens the log;
// RegisterJsObject keeps each object under its name, so that a caller can reach what a page's script would call
// (GetJsObject).
using System;
using System.Collections.Generic;
using System.IO;

namespace CefSharp
{
    public enum LogSeverity
    {
        Disable,
        ErrorReport
    }

    public class Settings
    {
        public string CachePath { get; set; }
        public string LogFile { get; set; }
        public LogSeverity LogSeverity { get; set; }
        public string Locale { get; set; }
    }

    public class BrowserSettings
    {
        public bool TextAreaResizeDisabled { get; set; }
        public bool PageCacheDisabled { get; set; }
        public bool LocalStorageDisabled { get; set; }
        public bool ApplicationCacheDisabled { get; set; }
    }

    public static class CEF
    {
        private static readonly Dictionary<string, object> _JsObjects = new Dictionary<string, object>();
        private static readonly object _Lock = new object();

        public static Settings Settings { get; private set; }
        public static bool IsInitialized { get; private set; }

        public static bool Initialize(Settings settings)
        {
            Settings = settings ?? new Settings();
            if (!string.IsNullOrEmpty(Settings.CachePath)) Directory.CreateDirectory(Settings.CachePath);
            IsInitialized = true;
            return true;
        }

        /// <summary>Keeps obj under name; a page's script would reach it as window[name].</summary>
        public static void RegisterJsObject(string name, object obj)
        {
            lock (_Lock) _JsObjects[name] = obj;
        }

        /// <summary>The object registered under name, or null.</summary>
        public static object GetJsObject(string name)
        {
            lock (_Lock) return _JsObjects.TryGetValue(name, out object obj) ? obj : null;
        }

        public static void Shutdown()
        {
            lock (_Lock) _JsObjects.Clear();
            IsInitialized = false;
        }

        /// <summary>Writes an error line to Settings.LogFile unless logging is disabled.</summary>
        internal static void LogError(string message)
        {
            Settings s = Settings;
            if (s == null || s.LogSeverity == LogSeverity.Disable || string.IsNullOrEmpty(s.LogFile)) return;
            try
            {
                string dir = Path.GetDirectoryName(s.LogFile);
                if (!string.IsNullOrEmpty(dir)) Directory.CreateDirectory(dir);
                lock (_Lock) File.AppendAllText(s.LogFile, DateTime.Now.ToString("s") + " ERROR " + message + Environment.NewLine);
            }
            catch (IOException) { }
            catch (UnauthorizedAccessException) { }
        }
    }
}
