// Stand-in for the CAESAR Encryption Service (CAESAR.exe), which is not in this repository: a
// service named CAESARCrypt that does nothing. It exists so that the installer has CAESAR.exe,
// CAESAR.exe.config and CAESAR.xml to copy and installutil has an assembly to run.
using System.ServiceProcess;

namespace CAESAR
{
    /// <summary>The CAESARCrypt service, with no work of its own.</summary>
    public class CaesarService : ServiceBase
    {
        /// <summary>Names the service CAESARCrypt, as Encryptor and the installer call it.</summary>
        public CaesarService()
        {
            ServiceName = "CAESARCrypt";
        }

        /// <summary>Runs the service.</summary>
        public static void Main()
        {
            Run(new CaesarService());
        }
    }
}
