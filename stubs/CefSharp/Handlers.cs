// Stand-in for CefSharp 1.x (not available here): the handler interfaces the code implements (IBeforePopup,
// IBeforeResourceLoad, IAfterResponse, IBeforeMenu), the request types handed to them, and the event arguments
// of the WebView (console messages, browser keys, load completed / load error).
using System;

namespace CefSharp
{
    public interface IWebBrowser
    {
        string Address { get; }
        string Title { get; }
        bool IsLoading { get; }
    }

    public interface IRequest
    {
        string Url { get; }
    }

    public interface IRequestResponse
    {
        IRequest Request { get; }
    }

    public interface IBeforePopup
    {
        bool HandleBeforePopup(string url, ref int x, ref int y, ref int width, ref int height);
    }

    public interface IBeforeResourceLoad
    {
        void HandleBeforeResourceLoad(IWebBrowser browserControl, IRequestResponse requestResponse);
    }

    public interface IAfterResponse
    {
        void HandleSetCookie(string cookie);
    }

    public interface IBeforeMenu
    {
        bool HandleBeforeMenu();
    }

    public enum NavigationType
    {
        LinkClicked,
        BackForward,
        Reload,
        Other
    }

    public class ConsoleMessageEventArgs : EventArgs
    {
        public ConsoleMessageEventArgs(string message, string source, int line)
        {
            Message = message; Source = source; Line = line;
        }
        public string Message { get; }
        public string Source { get; }
        public int Line { get; }
    }

    /// <summary>A key pressed in the view: Type 0 is a key down, Code the virtual key code, Modifiers 1 Shift, 2 Ctrl, 4 Alt.</summary>
    public class BrowserKeyEventArgs : EventArgs
    {
        public BrowserKeyEventArgs(int type, int code, int modifiers)
        {
            Type = type; Code = code; Modifiers = modifiers;
        }
        public int Type { get; }
        public int Code { get; }
        public int Modifiers { get; }
        public bool Cancel { get; set; }
    }

    public class LoadCompletedEventArgs : EventArgs
    {
        public LoadCompletedEventArgs(string url) { Url = url; }
        public string Url { get; }
    }

    public class LoadErrorEventArgs : EventArgs
    {
        public LoadErrorEventArgs(string failedUrl, string errorText) { FailedUrl = failedUrl; ErrorText = errorText; }
        public string FailedUrl { get; }
        public string ErrorText { get; }
    }

    internal sealed class Request : IRequest, IRequestResponse
    {
        public Request(string url) { Url = url; }
        public string Url { get; }
        IRequest IRequestResponse.Request => this;
    }
}
