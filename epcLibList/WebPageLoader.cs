/*
 * Downloads a URL's body as text, sending Basic credentials and a user agent built from the given
 * version string.
 */
using System;
using System.Text;
using System.Net;
using System.IO;

namespace epcLibList
{
    public class WebPageLoader
    {
        public static string LoadHttpPageWithBasicAuthentication(string url, string username, string password, string LLver)
        {

            Uri myUri = new Uri(url);
            WebRequest myWebRequest = WebRequest.Create(myUri);
            HttpWebRequest myHttpWebRequest = (HttpWebRequest)myWebRequest;
            myHttpWebRequest.UserAgent = "LibraryLoaderV" + LLver;
            NetworkCredential myNetworkCredential = new NetworkCredential(username, password);
            CredentialCache myCredentialCache = new CredentialCache();
            myCredentialCache.Add(myUri, "Basic", myNetworkCredential);
            myHttpWebRequest.PreAuthenticate = true;
            myHttpWebRequest.Credentials = myCredentialCache;

            // GetResponse throws a WebException on a failed connection or an error status, so no
            // text is returned in that case.
            WebResponse myWebResponse = myWebRequest.GetResponse();

            Stream streamHTML = myWebResponse.GetResponseStream();

            // The body is decoded with the system default encoding, not with any charset the
            // response declares.
            System.IO.StreamReader sr = new System.IO.StreamReader(streamHTML, Encoding.Default);
            string html = sr.ReadToEnd();
            streamHTML.Close();
            // Closing the response releases its connection.
            myWebResponse.Close();

            return html;
        }
    }
}
