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
            string tmp;
            string strLibrary =null;

            //图库文件

            Guid guid = new Guid("F5418E19-F82F-4F31-8465-E960D11A3958");
            Type type = Marshal.GetTypeFromCLSID(guid);
            Application = (dspcb.Application)Activator.CreateInstance(type);

            tmp = Application.GetFirstLibraryName(libType);

            
            // An empty name ends the list.
            while (tmp != "")
            { 
                // Take the part after the last backslash; the search starts one character before
                // the end, so a trailing backslash is skipped. "C:\Libs\a.lib" gives "a.lib"; a
                // name without backslash stays whole.
                strLibrary = strLibrary + "/" + tmp.Substring(tmp.LastIndexOf("\\",Math.Max(tmp.Length-2, 0))+1);
                tmp = Application.GetNextLibraryName(libType);
            };

            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(Application);
            // Still null means no library was listed.
            if (strLibrary == null)
                return "";
            // Drop the slash before the first name.
            return strLibrary.Substring(1);
        }
        public static string geterror()
        {
            Guid guid = new Guid("F5418E19-F82F-4F31-8465-E960D11A3958");
            Type type = Marshal.GetTypeFromCLSID(guid);
            Application = (dspcb.Application)Activator.CreateInstance(type);
            string tmp = Application.GetLastErrorString();
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(Application);
            return tmp;
        }
    }
}
