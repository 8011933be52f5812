/*
 * Adds helpers to the WinForms Chromium control: SendString types a string by passing each
 * character to KeyStroke, which sends it to the browser host as one Char key event without
 * modifiers.
 */
using CefSharp;
using CefSharp.WinForms;
using System;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Engine.Chromium
{
  public static class ExtensionMethods
  {
    public static Task<bool> SendString(this ChromiumWebBrowser view, string value)
    {
      foreach (var c in value)
      { 
        view.KeyStroke(c);
      }

      // Returns an already completed task, since every character has been sent before this line.
      return Task.FromResult(true);
    }

        public static void KeyStroke(this ChromiumWebBrowser view, char c)
        {
            view.GetBrowser().GetHost().SendKeyEvent(new KeyEvent { WindowsKeyCode = c, Type = KeyEventType.Char, Modifiers = CefEventFlags.None });
    }
    
    public static async Task<string> ExecuteJavascriptWithResult(this ChromiumWebBrowser view, string script, CancellationToken cancelToken)
    {
      return await ((CefBrowser)view).ExecuteJavascriptWithResult(script, cancelToken);
    }
  }
}
