using System;
using System.Text;
using System.Xml;

namespace HDCryptTools
{
    /// <summary>
    /// Loads XML text that is plain, &lt;HD&gt;-compressed, or "[HD]"-encrypted (key: UTF-8 bytes
    /// of MAGIC_COLOR.ToString()).
    /// </summary>
    public static class XmlLoader
    {
        public const string EncryptedMarker = "[HD]";
        public const string CompressedPrefix = "<HD>";

        /// <summary>The key for "[HD]" content; set before LoadXmlDoc.</summary>
        public static object MAGIC_COLOR { get; set; }

        /// <summary>
        /// Whitespace between elements is dropped. Encrypted or compressed content whose flag is
        /// off is handed to the XML parser as it is (and fails there).
        /// </summary>
        public static XmlDocument LoadXmlDoc(string content, bool decrypt, bool uncompress)
        {
            string text = (content ?? "").TrimStart('\uFEFF', ' ', '\t', '\r', '\n');

            if (decrypt && text.StartsWith(EncryptedMarker, StringComparison.Ordinal))
            {
                if (MAGIC_COLOR == null)
                    throw new InvalidOperationException("XmlLoader.MAGIC_COLOR is not set.");
                byte[] key = Encoding.UTF8.GetBytes(MAGIC_COLOR.ToString());
                text = HDCrypt.Decrypt(text.Substring(EncryptedMarker.Length), key).TrimStart('\uFEFF', ' ', '\t', '\r', '\n');
            }

            if (uncompress && text.StartsWith(CompressedPrefix, StringComparison.Ordinal))
            {
                var cs = new clsCompressedString(new UTF8Encoding(false), "HD") { Compressed = text };
                text = cs.UnCompressed.TrimStart('\uFEFF');
            }

            var xdoc = new XmlDocument { PreserveWhitespace = false };
            xdoc.LoadXml(text);
            return xdoc;
        }
    }
}
