/*
 * A WinForms timer ticks every 50 ms on the UI thread, so it also runs while a modal message box
 * pumps messages. Each tick reads every open box's private text by reflection, records it and
 * closes the box.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

/// <summary>
/// Closes each message box that opens while it lives, keeping the texts they showed.
/// </summary>
class MessageBoxCloser : IDisposable
{
    public readonly List<string> Texts = new List<string>();
    private readonly Timer Ticker = new Timer { Interval = 50 };

    public MessageBoxCloser()
    {
        Ticker.Tick += (sender, e) =>
        {
            foreach (Form box in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToList())
            {
                Texts.Add((string)box.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(box));
                box.Close();
            }
        };
        Ticker.Start();
    }

    public void Dispose()
    {
        Ticker.Dispose();
    }
}
