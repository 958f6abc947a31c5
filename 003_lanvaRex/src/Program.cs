namespace lanvaRex
{
    using System;
    using System.Windows.Forms;

    internal static class Program
    {
        /// <summary>Runs the Tagger as the application's main window.</summary>
        [STAThread]
        private static void Main()
        {
            Application.EnableVisualStyles();
            Application.Run(new Tagger());
        }
    }
}
