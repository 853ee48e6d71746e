using System;
using System.IO;
using System.IO.Compression;
using System.Text;

namespace HDCryptTools
{
    /// <summary>
    /// Text and its compressed form: the text's bytes in the given encoding, GZip-compressed,
    /// base64, wrapped in prefix and suffix ("&lt;TAG&gt;…&lt;/TAG&gt;"). Setting either form
    /// computes the other.
    /// </summary>
    public class clsCompressedString
    {
        private readonly Encoding encoding;
        private string uncompressed = "";

        public string PrefixForCompressedString { get; set; } = "";
        public string SuffixForCompressedString { get; set; } = "";

        public clsCompressedString(Encoding encoding)
        {
            this.encoding = encoding ?? new UTF8Encoding(false);
        }

        /// <summary>
        /// The compressed text is wrapped as &lt;tag&gt;…&lt;/tag&gt;.
        /// </summary>
        public clsCompressedString(Encoding encoding, string tag) : this(encoding)
        {
            PrefixForCompressedString = "<" + tag + ">";
            SuffixForCompressedString = "</" + tag + ">";
        }

        public string UnCompressed
        {
            get { return uncompressed; }
            set { uncompressed = value ?? ""; }
        }

        /// <summary>
        /// Setting it accepts the text with or without prefix and suffix; text that is not valid
        /// base64 or GZip data throws FormatException or InvalidDataException.
        /// </summary>
        public string Compressed
        {
            get
            {
                using (var output = new MemoryStream())
                {
                    using (var gzip = new GZipStream(output, CompressionMode.Compress))
                    {
                        byte[] bytes = encoding.GetBytes(uncompressed);
                        gzip.Write(bytes, 0, bytes.Length);
                    }
                    return PrefixForCompressedString + Convert.ToBase64String(output.ToArray()) + SuffixForCompressedString;
                }
            }
            set
            {
                string text = (value ?? "").Trim();
                if (PrefixForCompressedString.Length > 0 && text.StartsWith(PrefixForCompressedString, StringComparison.Ordinal))
                    text = text.Substring(PrefixForCompressedString.Length);
                if (SuffixForCompressedString.Length > 0 && text.EndsWith(SuffixForCompressedString, StringComparison.Ordinal))
                    text = text.Substring(0, text.Length - SuffixForCompressedString.Length);

                using (var input = new MemoryStream(Convert.FromBase64String(text.Trim())))
                using (var gzip = new GZipStream(input, CompressionMode.Decompress))
                using (var output = new MemoryStream())
                {
                    gzip.CopyTo(output);
                    uncompressed = encoding.GetString(output.ToArray());
                }
            }
        }
    }
}
