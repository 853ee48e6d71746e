/*
 * Holds one process-wide table of display texts, keyed by code, in the language passed to
 * InitLanguage. InitLanguage reads egrep2.lcf.xml from the startup path and replaces the table.
 * The indexer then returns the text for a code.
 */
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml;

namespace e_grep
{
    public class Language
    {
        public static Language Current { get; private set; } = new Language();

        private Dictionary<string, string> data = new Dictionary<string, string>();

        private Language()
        {
        }

        /// <summary>
        /// Throws KeyNotFoundException for a code that was not loaded, including any code before
        /// InitLanguage has run.
        /// </summary>
        public string this[string code] => data[code];

        public void InitLanguage(string language, string startupPath)
        {

            XmlDocument xdoc = new XmlDocument();
            xdoc.Load(Path.Combine(startupPath, "egrep2.lcf.xml"));
            XmlNodeList nodeList = xdoc.SelectNodes("//talveno/line");
            data.Clear();

            foreach (XmlNode x in nodeList.OfType<XmlNode>())
            {
                // Each line node needs a code child and a child named by the lower-cased language,
                // or InnerText throws. A repeated code makes Add throw partway, which leaves the
                // table partly filled.
                data.Add(x.SelectSingleNode("code").InnerText.Trim(), x.SelectSingleNode(language.ToLower()).InnerText.Trim());
            }
        }
    }
}
