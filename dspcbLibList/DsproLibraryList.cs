/*
 * Creates the automation object registered as Dspro.Application, reads the library names of the
 * given type from it, and returns their file names joined by slashes, releasing the object before
 * returning.
 */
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
            string libName;
            string strLibrary = null;

            Type type = Type.GetTypeFromProgID("Dspro.Application");
            Application = (dspro.Application)Activator.CreateInstance(type);

            libName = Application.GetFirstLibraryName(libType);
            // An empty name ends the list; for example C:\Libs\parts.cml contributes parts.cml.
            while (libName != "")
            {
                // Take the part after the last backslash, skipping a trailing one.
                strLibrary = strLibrary + "/" + libName.Substring(libName.LastIndexOf("\\", Math.Max(libName.Length - 2, 0)) + 1);
                libName = Application.GetNextLibraryName(libType);
            }

            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(Application);
            // Null means no name was read; otherwise Substring drops the leading slash.
            if (strLibrary == null)
                return "";
            return strLibrary.Substring(1);
        }
    }
}
