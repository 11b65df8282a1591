using System;
using System.Runtime.InteropServices;
using dspro;

namespace dsproLibList
{
    public class LibraryList
    {
        public static dspro.Application Application { get; private set; }
        public static string getlib(short libType)
        {
            string tmp;
            string strLibrary = null;

            Type type = Type.GetTypeFromProgID("Dspro.Application");
            Application = (dspro.Application)Activator.CreateInstance(type);

            tmp = Application.GetFirstLibraryName(libType);
            // An empty name ends the list.
            while (tmp != "")
            {
                // Take the part after the last backslash, skipping a trailing one.
                strLibrary = strLibrary + "/" + tmp.Substring(tmp.LastIndexOf("\\", Math.Max(tmp.Length - 2, 0)) + 1);
                tmp = Application.GetNextLibraryName(libType);
            }

            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(Application);
            if (strLibrary == null)
                return "";
            // Drop the slash before the first name.
            return strLibrary.Substring(1);
        }
    }
}
