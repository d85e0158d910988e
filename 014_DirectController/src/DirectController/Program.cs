/*
 * Entry point that hands all startup work to ZALVITROStartup.StartProcess.
 */
namespace DirectController
{
    class Program
    {
        static void Main(string[] args)
        {
            ZALVITROStartup objStartup = new ZALVITROStartup();
            objStartup.StartProcess();
        }
    }
}
