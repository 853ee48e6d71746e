/*
 * Sends a byte payload to a URL without blocking. UploadDataObject serializes any object with
 * BinaryFormatter and passes the bytes to UploadData. UploadData puts the parameters into the
 * URL's query and starts WebClient.UploadDataAsync, which posts the bytes and reports through the
 * optional handlers.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Web;

namespace UploadDataLib
{
    public class UploadHelper
    {
        public void UploadDataObject(
            object data,
            string baseUrl,
            Dictionary<string, string> parameters,
            UploadProgressChangedEventHandler progressHandler = null,
            UploadDataCompletedEventHandler completedHandler = null)
        {
            byte[] dataBytes = data.Serialize<object>();
            UploadData(dataBytes, baseUrl, parameters, progressHandler, completedHandler);
        }

        public void UploadData(
            byte[] dataBytes,
            string baseUrl,
            Dictionary<string, string> parameters,
            UploadProgressChangedEventHandler progressHandler = null,
            UploadDataCompletedEventHandler completedHandler = null)
        {
            // Each pair is URL-encoded, so {"gameId":"5","team":"A B"} becomes
            // "gameId=5&team=A+B".
            string queryString = string.Join("&", parameters.Select(k => string.Format("{0}={1}", HttpUtility.UrlEncode(k.Key), HttpUtility.UrlEncode(k.Value))));

            UriBuilder builder = new UriBuilder(baseUrl);
            // Replaces any query already present in baseUrl.
            builder.Query = queryString;

            var webClient = new WebClient();
            if (progressHandler != null)
                webClient.UploadProgressChanged += progressHandler;
            if (completedHandler != null)
                webClient.UploadDataCompleted += completedHandler;
            // Returns immediately; upload errors appear only as the Error of the completed
            // handler's event args, so without that handler they go unseen.
            webClient.UploadDataAsync(builder.Uri, dataBytes);
        }
    }
}
