/*
 * Fluent helpers for building a query on a UriBuilder and fetching the resulting URI.
 * AddQueryParam URL-encodes the name and value, appends them with "&" and returns the same builder
 * so calls chain. DownloadAsJson and DownloadAsBinarySerialized send a GET and deserialize the
 * body with Json.NET or with the BinaryFormatter extension.
 */
using System;
using System.Net.Http;
using System.Threading.Tasks;
using System.Web;
using Newtonsoft.Json;
using UploadDataLib;

namespace LOS6Connector
{
    public static class UriBuilderExtensions
    {
        public static UriBuilder AddQueryParam(this UriBuilder builder, string paramName, string paramValue)
        {
            string param = string.Format("{0}={1}", HttpUtility.UrlEncode(paramName), HttpUtility.UrlEncode(paramValue));

            if (string.IsNullOrEmpty(builder.Query))
                builder.Query = param;
            else
            {
                string query = builder.Query;
                // The Query getter includes the leading "?" and the setter adds one, so it is
                // stripped first: "?a=1" plus b=2 becomes "a=1&b=2", not "??a=1&b=2".
                if (query.StartsWith("?"))
                    query = query.Substring(1);
                builder.Query = query + "&" + param;
            }
            return builder;
        }

        public static UriBuilder AddQueryParam(this UriBuilder builder, string paramName, bool paramValue)
        {
            // Uses the same capitalization as bool.ToString.
            return builder.AddQueryParam(paramName, paramValue ? "True" : "False");
        }

        public static async Task<T> DownloadAsJson<T>(this UriBuilder builder)
        {
            var client = new HttpClient();
            // GetStringAsync throws HttpRequestException for non-success status codes, so callers
            // see errors as exceptions.
            string jsonString = await client.GetStringAsync(builder.Uri.ToString());
            return JsonConvert.DeserializeObject<T>(jsonString);
        }

        public static async Task<T> DownloadAsBinarySerialized<T>(this UriBuilder builder)
        {
            var client = new HttpClient();
            byte[] bytes = await client.GetByteArrayAsync(builder.Uri.ToString());
            return bytes.Deserialize<T>();
        }
    }
}
