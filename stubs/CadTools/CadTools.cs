// Stand-ins for the automation objects of the CAD tools Library Loader talks to (DesignSpark PCB,
// DesignSpark PCB PRO, Pulsonix, Easy-PC). The real tools are Windows programs that can't run
// here. Each stand-in lists the real library files found in the folder that the environment
// variable <TOOL>_LIBRARIES names (e.g. DSPCB_LIBRARIES), one sub-folder per library type:
// 1 Components, 2 PCB, 3 Schematic. Paths are reported with backslashes, as the Windows tool
// reports them.
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;

namespace CadTools
{
    public abstract class LibraryFolderApplication
    {
        static readonly string[] TypeFolders = { null, "Components", "PCB", "Schematic" };
        readonly string variable;
        Queue<string> pending = new Queue<string>();
        string lastError = "";

        protected LibraryFolderApplication(string variable)
        {
            this.variable = variable;
        }

        public string GetFirstLibraryName(short libType)
        {
            pending.Clear();
            string root = Environment.GetEnvironmentVariable(variable);
            if (string.IsNullOrEmpty(root) || libType < 1 || libType >= TypeFolders.Length)
            {
                lastError = "No library folder for type " + libType + " (" + variable + ")";
                return "";
            }
            string folder = Path.Combine(root, TypeFolders[libType]);
            if (!Directory.Exists(folder))
            {
                lastError = "Library folder not found: " + folder;
                return "";
            }
            string[] files = Directory.GetFiles(folder);
            Array.Sort(files, StringComparer.OrdinalIgnoreCase);
            foreach (string file in files)
                pending.Enqueue(file.Replace('/', '\\'));
            return GetNextLibraryName(libType);
        }

        public string GetNextLibraryName(short libType)
        {
            return pending.Count == 0 ? "" : pending.Dequeue();
        }

        public string GetLastErrorString()
        {
            return lastError;
        }

        public void Show()
        {
        }

        public void SetUserCtrl()
        {
        }
    }
}

namespace dspcb
{
    [ProgId("dspcb.application")]
    public class Application : CadTools.LibraryFolderApplication
    {
        public Application() : base("DSPCB_LIBRARIES") { }
    }
}

namespace dspro
{
    [ProgId("Dspro.Application")]
    public class Application : CadTools.LibraryFolderApplication
    {
        public Application() : base("DSPRO_LIBRARIES") { }
    }
}

namespace pulsonix
{
    [ProgId("pulsonix.application")]
    public class Application : CadTools.LibraryFolderApplication
    {
        public Application() : base("PULSONIX_LIBRARIES") { }
    }
}

namespace easypc
{
    [ProgId("easypc.application")]
    public class Application : CadTools.LibraryFolderApplication
    {
        public Application() : base("EASYPC_LIBRARIES") { }
    }
}
