using System;
using System.Windows.Forms;
namespace Mathematician
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            // Under Mono an exception that a button's handler leaves unhandled ends the program, for
            // example a box that does not parse; it is shown instead, and the form goes on.
            Application.ThreadException += (sender, e) => MessageBox.Show(e.Exception.Message);
            Application.Run(new Form1());
        }
    }
}
