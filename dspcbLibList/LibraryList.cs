/*
 * Asks a COM-created application object for library names or its last error; each method creates
 * its own instance into the static Application property and fully releases it before returning.
 */
using System;
using System.Runtime.InteropServices;
using dspcb;

namespace dspcbLibList
{
    public class LibraryList
    {
        public static dspcb.Application Application { get; private set; }
        public static string getlib(short libType)
        {
            string libName;
            string strLibrary =null;

            //图库文件

            Guid guid = new Guid("F5418E19-F82F-4F31-8465-E960D11A3958");
            Type type = Marshal.GetTypeFromCLSID(guid);
            Application = (dspcb.Application)Activator.CreateInstance(type);

            libName = Application.GetFirstLibraryName(libType);

            
            // An empty name marks the end of the enumeration.
            while (libName != "")
            { 
                // The backward search starts before the last character, so a trailing backslash is
                // skipped; "C:\libs\parts.lib" appends "/parts.lib".
                strLibrary = strLibrary + "/" + libName.Substring(libName.LastIndexOf("\\",Math.Max(libName.Length-2, 0))+1);
                libName = Application.GetNextLibraryName(libType);
            };

            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(Application);
            // Null means no names were returned.
            if (strLibrary == null)
                return "";
            // Drops the leading separator, so the result reads "a.lib/b.lib".
            return strLibrary.Substring(1);
        }
        public static string geterror()
        {
            Guid guid = new Guid("F5418E19-F82F-4F31-8465-E960D11A3958");
            Type type = Marshal.GetTypeFromCLSID(guid);
            Application = (dspcb.Application)Activator.CreateInstance(type);
            string error = Application.GetLastErrorString();
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(Application);
            return error;
        }
    }
}
