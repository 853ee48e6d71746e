/*
 * Covers two UriBuilder extensions: AddQueryParam building an encoded query in call order, and
 * DownloadAsBinarySerialized reading a serialized object that the server sends as raw bytes.
 */
using System;
using EvsaRen;
using UploadDataLib;
using System.Threading.Tasks;
using Xunit;

namespace LOS6Connector.Tests
{
    public class UriBuilderExtensionsTests
    {
        [Fact]
        public void AddQueryParam_EncodesAndAppends()
        {
            var builder = new UriBuilder("http://127.0.0.1:1/api/Method")
                .AddQueryParam("name", "a b,c&d")
                .AddQueryParam("flag", true)
                .AddQueryParam("other", false);

            // Space becomes '+', comma becomes %2c and ampersand becomes %26; booleans appear as
            // True and False, and Path is left untouched.
            Assert.Equal("?name=a+b%2cc%26d&flag=True&other=False", builder.Query);
            Assert.Equal("/api/Method", builder.Path);
        }

        [Fact]
        public async Task DownloadAsBinarySerialized_ReadsABinaryFormatterAnswer()
        {
            using (var server = new LoopbackHttpServer())
            {
                // Uses the byte[] overload of Answer so the serialized bytes are sent exactly as
                // they are.
                server.Answer("/api/List", new ListItem { Id = 4, DisplayText = "Game 4" }.Serialize());

                var item = await new UriBuilder(server.BaseUrl + "api/List").DownloadAsBinarySerialized<ListItem>();

                Assert.Equal(4, item.Id);
                Assert.Equal("Game 4", item.DisplayText);
            }
        }
    }
}
