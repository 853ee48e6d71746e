/*
 * Builds the penalty, goal and game-strength pick lists that a session holds, each entry pairing a
 * short code with a label. SetupLists must run before the list properties are read. Penalties and
 * goals are read from XML files through GetInfodataList, and each falls back to a small built-in
 * list when loading throws. Game strengths are always built in. Sorting of the file-based lists
 * reads Session.Current.Settings, so a current session must exist before SetupLists is called.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;

namespace e_grep
{
    public class IIHFNames
    {
        /// <summary>
        /// Each list stays null until SetupLists has run.
        /// </summary>
        public List<InfoData> Penalties { get; private set; }
        public List<InfoData> Goals { get; private set; }
        public List<InfoData> GameStrengths { get; private set; }

        /// <summary>
        /// Penalties load first, then goals, then strengths. Each loader catches its own failure,
        /// so a bad goals file does not affect the penalty list.
        /// </summary>
        internal void SetupLists(string languageCode, bool showLocalPenalty, string penaltyFilePath, bool showLocalGoal, string goalsFilePath)
        {
            LoadPenalties(languageCode, penaltyFilePath, showLocalPenalty);
            LoadGoals(languageCode, goalsFilePath, showLocalGoal);
            LoadGameStrengths();
        }


        // Game Strength
        private void LoadGameStrengths()
        {
            // Width 2 equals the longest code here, so iihf_local puts no padding between code and
            // label.
            GameStrengths = new List<InfoData>()
            {
                new InfoData("+2", "+2", 2),
                new InfoData("+1", "+1", 2),
                new InfoData("EQ", "EQ", 2),
                new InfoData("-1", "-1", 2),
                new InfoData("-2", "-2", 2),
                new InfoData("", "", 2)
            };
        }

        private void LoadGoals(string languageCode, string goalsFilePath, bool showLocalGoal)
        {
            // A missing file, malformed XML or a null language code while local names are shown
            // all end in the built-in list below, so Goals is never left null.
            try
            {
                // Goal codes are padded to 5 characters in iihf_local.
                Goals = GetInfodataList(languageCode, goalsFilePath, "//goals/goal", showLocalGoal, 5);
            }
            catch (Exception)
            {
                Goals = new List<InfoData>()
                {
                    new InfoData("Goal","G",5),
                    new InfoData("EN","EN",5),
                    new InfoData("PS","PS",5),
                    new InfoData("AG","AG",5),
                    new InfoData("","",5)
                };
            }
        }

        private void LoadPenalties(string languageCode, string penaltyFilePath, bool showLocalPenalty)
        {
            try
            {
                // Penalty codes are padded to 8 characters, so "ROUGH" gets three spaces before
                // its label.
                Penalties = GetInfodataList(languageCode, penaltyFilePath, "//penalties/pentype", showLocalPenalty, 8);
            }
            catch (Exception)
            {
                Penalties = new List<InfoData>(){
                    new InfoData("Roughing", "ROUGH", 8),
                    new InfoData("Reason not specified", "OTHER", 8)
                };
            }
        }

        /// <summary>
        /// Each node matched by xmlSelector needs an iihf child, or it is skipped. Without
        /// showLocal every label is the empty string. Exceptions from loading or selecting
        /// propagate to the calling loader's fallback.
        /// </summary>
        private List<InfoData> GetInfodataList(string languageCode, string fileName, string xmlSelector, bool showLocal, int maxLength)
        {
            List<InfoData> list = new List<InfoData>();
            XmlDocument xdoc = new XmlDocument();
            xdoc.Load(fileName);

            XmlNodeList nodes = xdoc.SelectNodes(xmlSelector);

            foreach (XmlNode node in nodes.OfType<XmlNode>())
            {
                string iihf = node.SelectSingleNode("iihf")?.InnerText?.Trim();

                string local = "";
                if (showLocal)
                {
                    // The label comes from the child named by the lower-cased language code, or
                    // from en when that child is missing.
                    var enodeLocal = node.SelectSingleNode(languageCode.ToLower());
                    if (enodeLocal == null) enodeLocal = node.SelectSingleNode("en");
                    local = enodeLocal?.InnerText?.Trim();
                }

                // local is null only when local names are shown and neither the language child nor
                // en exists, so such nodes are dropped rather than shown with a blank label.
                if (iihf == null || local == null) continue;

                list.Add(new InfoData(local, iihf, maxLength));
            }

            List<InfoData> items;
            // Output format 4 sorts by label and every other format by code. OrderBy is stable, so
            // equal keys keep their file order.
            if (Session.Current.Settings.OUTPUT_FORMAT == 4 /* DEB Format*/)
            {
                items = list.OrderBy(g => g.local).ToList();
            }
            else
            {
                items = list.OrderBy(g => g.iihf).ToList();
            }

            return items;
        }
    }

    /// <summary>
    /// Pairs a code with a label and keeps the width used to align the code in iihf_local.
    /// </summary>
    public class InfoData
    {
        private int _iihf_maxlength;

        public InfoData(string local, string iihf, int iihfMaxlength)
        {
            this.local = local;
            this.iihf = iihf;
            this._iihf_maxlength = iihfMaxlength;
        }

        public string local { get; set; }
        public string iihf { get; set; }
        public string iihf_local
        {
            get
            {
                // Pads the code with spaces up to the width, then appends the label. A code longer
                // than the width gets no padding because Math.Max clamps the count at zero, and a
                // null code throws here.
                return iihf + new string(' ', Math.Max(0, _iihf_maxlength - iihf.Length)) + local;
            }
        }
    }
}
