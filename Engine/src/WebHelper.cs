/*
 * Fetches a URL without a proxy and returns the body decoded as code page 1252 whatever charset
 * the server states; any failure, including HTTP error statuses, gives an empty string rather than
 * an exception.
 */
using System;
using System.IO;
using System.Net;
using System.Text;

namespace Engine
{
    public class WebHelper
    {
        public static string GetWebResponse(string url)
        {
            var dataStream = String.Empty;
            var request = WebRequest.Create(url);
            // Setting Proxy to null bypasses any system proxy settings for this request.
            request.Proxy = null;

            try
            {
                var response = request.GetResponse();
                var enc = Encoding.GetEncoding(1252);
                var reader = new StreamReader(response.GetResponseStream(), enc);

                dataStream = reader.ReadToEnd();
            }
            catch (Exception)
            {
            }

            return dataStream;
        }
    }
}
