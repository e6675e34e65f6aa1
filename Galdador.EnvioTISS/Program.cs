/*
 * Runs the wsEnvioTISS window as the main form on an STA thread.
 */
using System;
using System.Windows.Forms;

namespace Galdador.EnvioTISS
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.Run(new wsEnvioTISS());
        }
    }
}
