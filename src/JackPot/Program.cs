/*
 * Starts the Windows Forms app with visual styles, opening ConnectUI as the main form.
 */
using System;
using System.Windows.Forms;

namespace JACKPOT
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new ConnectUI());
        }
    }
}
