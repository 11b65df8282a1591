/*
 * Lists the libraries of one type known to the easypc COM application as one "/"-joined string of
 * their last path segments, and reads that application's last error text. Each method creates its
 * own COM instance from a fixed CLSID, keeps it in the static property, and releases it before
 * returning.
 */
using System;

using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices.ComTypes;
using easypc;

namespace epcLibList
{
    public class LibraryListing
    {
        public static easypc.Application EpcApplication { get; private set; }
        public static string getlib(short libType)
        {
            string libName;
            string libs = null;

            EpcApplication = (easypc.Application)Activator.CreateInstance(Marshal.GetTypeFromCLSID(new Guid("30199B01-CA12-41D2-9116-21FB6B728495")));
            libName = EpcApplication.GetFirstLibraryName(libType);
            // The library enumeration ends when the application returns an empty name.
            while (libName != "")
            {
                // The backward search starts at the second-to-last character, so a trailing
                // backslash is skipped: "C:\Lib\Parts" gives "Parts", "C:\Lib\" gives "Lib\", and
                // a name with no backslash is kept whole.
                libs = libs + "/" + libName.Substring(libName.LastIndexOf("\\", Math.Max(libName.Length - 2, 0))+1);
                
                libName = EpcApplication.GetNextLibraryName(libType);
            }
            Marshal.FinalReleaseComObject(EpcApplication);

            if (libs == null)
            {
                return "";
            }
            // This drops the leading "/" that the first library name added.
            return libs.Substring(1);
        }
        public static string geterror()
        {
            EpcApplication = (easypc.Application)Activator.CreateInstance(Marshal.GetTypeFromCLSID(new Guid("30199B01-CA12-41D2-9116-21FB6B728495")));
            string err;

            err = EpcApplication.GetLastErrorString();
            Marshal.FinalReleaseComObject(EpcApplication);
            return err;
        }
    }
}
