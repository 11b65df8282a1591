/*
 * Fetches a URL over HTTP with Basic credentials and returns the whole response body as text
 * decoded with the system default encoding.
 */
using System;
using System.IO;
using System.Net;
using System.Text;

namespace dspcbLibList
{
    public class HttpPageLoader
    {
        public static string LoadHttpPageWithBasicAuthentication(string url, string username, string password,string LLver)
        {
            Uri uri = new Uri(url);

            WebRequest webReq = WebRequest.Create(uri);
            HttpWebRequest req = (HttpWebRequest)webReq;
            // The caller's version is appended, so "2.1" gives "LibraryLoaderV2.1".
            req.UserAgent = "LibraryLoaderV" + LLver;

            NetworkCredential nc = new NetworkCredential(username, password);
            CredentialCache cache = new CredentialCache();
            // Credentials are registered for this URI under the Basic scheme only.
            cache.Add(uri, "Basic", nc);

            req.PreAuthenticate = true;
            req.Credentials = cache;

            // GetResponse throws a WebException on an HTTP error status, so no text is returned
            // then.
            WebResponse resp = webReq.GetResponse();
            Stream responseStream = resp.GetResponseStream();
            StreamReader reader = new StreamReader(responseStream, Encoding.Default);

            String bdata = reader.ReadToEnd();

            responseStream.Close();
            resp.Close();

            return bdata;
        }
    }
}
