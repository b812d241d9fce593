// Starts the Setup Software dialog (printers) on its own.
using System;
using System.Windows.Forms;

namespace paypalcc
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.Run(new printers());
        }
    }
}
