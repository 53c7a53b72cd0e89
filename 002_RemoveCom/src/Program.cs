/*
 * Unregisters a fixed COM assembly by running the .NET 2.0 regasm tool with /unregister, then
 * deletes the assembly's type library file if it exists.
 */
using System.IO;

namespace RemoveCom
{
    class Program
    {
        static void Main(string[] args)
        {
            System.Diagnostics.Process process = new System.Diagnostics.Process();
            process.StartInfo.FileName = @"C:\Windows\Microsoft.Net\Framework\v2.0.50727\regasm.exe";
            // The DLL path is wrapped in quotes because it contains a space, which would otherwise
            // split it into two arguments.
            process.StartInfo.Arguments = "/unregister " + "\"" + @"C:\STPT 3.0\STPT_3_Assembly.dll" + "\"";

            process.Start();

            if (File.Exists(@"C:\STPT 3.0\STPT_3_Assembly.tlb"))
                File.Delete(@"C:\STPT 3.0\STPT_3_Assembly.tlb");
        }
    }
}
