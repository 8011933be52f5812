/*
 * Entry point: starts the browser engine and the database helper, stores the arguments for the
 * form, and runs the hidden main form, which carries out the command.
 */
using PowerArgs;


namespace BelvaVel
{
    static class Program
    {
        public static MainformContainer MainForm = new MainformContainer();

        static void Main(string[] args)
        {
            Engine.Chromium.ChromiumEngine.Init();
            new Engine.Database.Common();
            MainformContainer.Args = args;
            System.Windows.Forms.Application.Run(MainForm);
            Engine.Chromium.ChromiumEngine.Shutdown();
            System.Windows.Forms.Application.Exit();
        }
    }
}
