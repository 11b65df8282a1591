/*
 * Lists the names of libraries of a given type from a pulsonix Application COM object, reads that
 * object's last error string, and downloads a web page using basic authentication. Each library
 * method creates its own Application, stores it in the shared static PLX and releases it before
 * returning.
 */
using System;
using System.Text;
using pulsonix;

namespace plxLibList
{
    public class LibraryList
    {
        public static pulsonix.Application PLX
        {
            get;
            private set;
        }

        /// <summary>
        /// Joins the last path segment of each library name with "/", e.g. "C:\A\X" and "C:\A\Y"
        /// give "X/Y".
        /// </summary>
        public static string getlib(short libType)
        {
            string lib;
            string outlist = null;
            PLX = new pulsonix.Application();
            lib = PLX.GetFirstLibraryName(libType);
            // Enumeration ends at the first empty name.
            while (lib != "")
            {
                // Keeps only the last path segment; searching back from Length - 2 skips a
                // trailing backslash. For "C:\Libs\Parts" this gives "Parts", for "C:\Libs\Parts\"
                // it gives "Parts\". With no backslash, LastIndexOf returns -1 and the whole name
                // is kept. A one-character name is searched from 0, not from -1.
                outlist = outlist + "/" + lib.Substring(lib.LastIndexOf(@"\", Math.Max(lib.Length - 2, 0)) + 1);
                lib = PLX.GetNextLibraryName(libType);
            }
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(PLX);
            if (outlist == null)
            {
                // With no libraries the result is an empty string, not null.
                return "";
            }
            // Drops the "/" added before the first name.
            return outlist.Substring(1);
        }
        public static string geterror()
        {
            PLX = new pulsonix.Application();
            string ret = PLX.GetLastErrorString();
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(PLX);
            return ret;
        }
    }

    public class HttpPageLoader
    {
        // Load HTTP Page With Basic Authentication
        public static string LoadHttpPageWithBasicAuthentication(string url, string username, string password)
        {
            System.Uri myUri = new System.Uri(url);
            System.Net.WebRequest myWebRequest = System.Net.HttpWebRequest.Create(myUri);
            System.Net.HttpWebRequest myHttpWebRequest = (System.Net.HttpWebRequest)myWebRequest;
            
            System.Net.NetworkCredential myNetworkCredential = new System.Net.NetworkCredential(username, password);
            System.Net.CredentialCache myCredentialCache = new System.Net.CredentialCache();
            // The credential is registered for this exact URI and the Basic scheme only.
            myCredentialCache.Add(myUri, "Basic", myNetworkCredential);

            myHttpWebRequest.PreAuthenticate = true;
            myHttpWebRequest.Credentials = myCredentialCache;
            // Throws WebException for error status codes, so the stream lines below are skipped.
            System.Net.WebResponse myWebResponse = myWebRequest.GetResponse();
            System.IO.Stream myStream = myWebResponse.GetResponseStream();
            // The body is decoded with the system default encoding, ignoring any charset the
            // server sends.
            System.IO.StreamReader sr = new System.IO.StreamReader(myStream, System.Text.Encoding.Default);
            string result = sr.ReadToEnd();
            myStream.Close();
            myWebResponse.Close();
            return result;
        }
    }
}
