/*
 * Turns free text such as personal names into a reduced, mostly unaccented form.
 * SetReplacementMode fills the private masterList with ReplacementOrder entries, each mapping a
 * set of accented or special characters to a plain substitute. ReplaceSpecialCharacters then
 * strips every character outside an allowed set and applies each entry's substitutions in list
 * order. SetReplacementMode must run before ReplaceSpecialCharacters, because masterList stays
 * null until then and the loop over it would throw a NullReferenceException. Calling
 * SetReplacementMode again discards the previous list, so the last mode chosen governs all later
 * calls on the same instance.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvtaTor
{
    /// <summary>
    /// Holds one active table of character substitutions. The two modes share the same entries,
    /// except that AUSTRIA leaves Ä, Ö, Ü, their lowercase forms and ß untouched, while EVERYTHING
    /// folds them to A, O, U, a, o, u and ss.
    /// </summary>
    public class ReplacementRuleset
    {
        /// <summary>
        /// An item consists of a list of to-be-replaced characters and the character that should replace them.
        /// </summary>
        internal class ReplacementOrder
        {
            /// <summary>
            /// The strings to be replaced. As a HashSet it silently drops duplicates passed to
            /// AddToReplacementList, and its enumeration order carries no meaning; this is harmless
            /// here because no substitute appears in any set.
            /// </summary>
            public HashSet<string> ReplacementList { get; set; }
            /// <summary>
            /// Substitute text, usually one ASCII letter but "ss" for the sharp s, so a replacement
            /// can make the text longer than the input.
            /// </summary>
            public string ReplacementChar { get; set; }

            /// <summary>
            /// Starts with an empty set, so an order that never gets an AddToReplacementList call
            /// replaces nothing.
            /// </summary>
            public ReplacementOrder(string replacementChar)
            {
                ReplacementChar = replacementChar;
                ReplacementList = new HashSet<string>();
            }

            /// <summary>
            /// Merges the given strings into ReplacementList rather than replacing it, so repeated
            /// calls accumulate; a null list throws when the foreach starts.
            /// </summary>
            public void AddToReplacementList(List<string> list)
            {
                foreach (string s in list)
                {
                    ReplacementList.Add(s);
                }
            }
        }

        /// <summary>
        /// Ordered table used by ReplaceSpecialCharacters; it is null until SetReplacementMode has
        /// been called and is rebuilt from scratch on each call.
        /// </summary>
        private List<ReplacementOrder> masterList;

        /// <summary>
        /// Selects which substitution table SetReplacementMode builds. The explicit values start at
        /// 1, so default(ReplacementMode) is 0 and matches neither branch.
        /// </summary>
        public enum ReplacementMode
        {
            /// <summary>
            /// Folds every listed accented letter, including the German umlauts and ß, to a plain
            /// ASCII form.
            /// </summary>
            EVERYTHING = 1,
            /// <summary>
            /// Same folding as EVERYTHING, but keeps Ä, Ö, Ü, ä, ö, ü and ß as they are.
            /// </summary>
            AUSTRIA = 2
        }

        /// <summary>
        /// Builds masterList for the chosen mode. The two if blocks are independent and each mode
        /// matches at most one of them. A value outside the enum, such as one cast from 0,
        /// therefore leaves an empty list, and ReplaceSpecialCharacters then only filters
        /// characters without substituting any.
        /// </summary>
        public void SetReplacementMode(ReplacementMode replacementMode)
        {
            // A fresh list on each call ensures that entries from an earlier mode never linger.
            masterList = new List<ReplacementOrder>();

            // Each letter gets an uppercase entry followed by a lowercase one, so case survives
            // the folding: "É" becomes "E" while "é" becomes "e".
            if (replacementMode == ReplacementMode.EVERYTHING)
            {
                // The ligature Æ also folds to a single "A", so "ÆSIR" becomes "ASIR", not
                // "AESIR".
                ReplacementOrder currentOrder = new ReplacementOrder("A");
                currentOrder.AddToReplacementList(new List<string>() { "Ä", "À", "Á", "Â", "Ã", "Å", "Ǎ", "Ą", "Ă", "Æ", "Ā" });
                masterList.Add(currentOrder);

                ReplacementOrder currentOrder2 = new ReplacementOrder("a");
                currentOrder2.AddToReplacementList(new List<string>() { "ä", "à", "á", "â", "ã", "å", "ǎ", "ą", "ă", "æ", "ā" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("C");
                currentOrder.AddToReplacementList(new List<string>() { "Ç", "Ć", "Ĉ", "Č" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("c");
                currentOrder2.AddToReplacementList(new List<string>() { "ç", "ć", "ĉ", "č" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("D");
                currentOrder.AddToReplacementList(new List<string>() { "Ď", "Đ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("d");
                currentOrder2.AddToReplacementList(new List<string>() { "đ", "ď", "ð" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("E");
                currentOrder.AddToReplacementList(new List<string>() { "È", "É", "Ê", "Ë", "Ě", "Ę", "Ė", "Ē" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("e");
                currentOrder2.AddToReplacementList(new List<string>() { "è", "é", "ê", "ë", "ě", "ę", "ė", "ē" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("G");
                currentOrder.AddToReplacementList(new List<string>() { "Ĝ", "Ģ", "Ğ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("g");
                currentOrder2.AddToReplacementList(new List<string>() { "ĝ", "ģ", "ğ" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("H");
                currentOrder.AddToReplacementList(new List<string>() { "Ĥ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("h");
                currentOrder2.AddToReplacementList(new List<string>() { "ĥ" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("I");
                currentOrder.AddToReplacementList(new List<string>() { "Ì", "Í", "Î", "Ï", "Ī", "Į" });
                masterList.Add(currentOrder);

                // The lowercase set also holds the dotless ı, which has no counterpart in the
                // uppercase set above, so "İ" is left as it is after filtering.
                currentOrder2 = new ReplacementOrder("i");
                currentOrder2.AddToReplacementList(new List<string>() { "ì", "í", "î", "ï", "ı", "ī", "į" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("J");
                currentOrder.AddToReplacementList(new List<string>() { "Ĵ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("j");
                currentOrder2.AddToReplacementList(new List<string>() { "ĵ" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("K");
                currentOrder.AddToReplacementList(new List<string>() { "Ķ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("k");
                currentOrder2.AddToReplacementList(new List<string>() { "ķ" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("L");
                currentOrder.AddToReplacementList(new List<string>() { "Ĺ", "Ļ", "Ł", "Ľ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("l");
                currentOrder2.AddToReplacementList(new List<string>() { "ĺ", "ļ", "ł", "ľ" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("N");
                currentOrder.AddToReplacementList(new List<string>() { "Ñ", "Ń", "Ň", "Ņ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("n");
                currentOrder2.AddToReplacementList(new List<string>() { "ñ", "ń", "ň", "ņ" });
                masterList.Add(currentOrder2);

                // Ø and the ligature Œ both fold to a single "O"; Ö is folded here only in this
                // mode.
                currentOrder = new ReplacementOrder("O");
                currentOrder.AddToReplacementList(new List<string>() { "Ö", "Ò", "Ó", "Ô", "Õ", "Ő", "Ø", "Œ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("o");
                currentOrder2.AddToReplacementList(new List<string>() { "ö", "ò", "ó", "ô", "õ", "ő", "ø", "œ" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("R");
                currentOrder.AddToReplacementList(new List<string>() { "Ŕ", "Ř" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("r");
                currentOrder2.AddToReplacementList(new List<string>() { "ŕ", "ř" });
                masterList.Add(currentOrder2);

                // This entry is placed before S and s, but the order does not matter: the
                // substitute "ss" contains no character from any set, so "Straße" ends as
                // "Strasse" whichever entry runs first. Both the capital ẞ and ß map to lowercase
                // "ss".
                currentOrder2 = new ReplacementOrder("ss");
                currentOrder2.AddToReplacementList(new List<string>() { "ẞ", "ß" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("S");
                currentOrder.AddToReplacementList(new List<string>() { "Ś", "Ŝ", "Ş", "Š", "Ș" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("s");
                currentOrder2.AddToReplacementList(new List<string>() { "ś", "ŝ", "ş", "š", "ș" });
                masterList.Add(currentOrder2);

                // The thorn Þ folds to a single "T", so it is not expanded to two letters the way
                // ß is.
                currentOrder = new ReplacementOrder("T");
                currentOrder.AddToReplacementList(new List<string>() { "Ť", "Ţ", "Þ", "Ț" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("t");
                currentOrder2.AddToReplacementList(new List<string>() { "ť", "ţ", "þ", "ț" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("U");
                currentOrder.AddToReplacementList(new List<string>() { "Ü", "Ù", "Ú", "Û", "Ű", "Ũ", "Ų", "Ů", "Ū" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("u");
                currentOrder2.AddToReplacementList(new List<string>() { "ü", "ù", "ú", "û", "ű", "ũ", "ų", "ů", "ū" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("W");
                currentOrder.AddToReplacementList(new List<string>() { "Ŵ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("w");
                currentOrder2.AddToReplacementList(new List<string>() { "ŵ" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("Y");
                currentOrder.AddToReplacementList(new List<string>() { "Ý", "Ÿ", "Ŷ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("y");
                currentOrder2.AddToReplacementList(new List<string>() { "ý", "ÿ", "ŷ" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("Z");
                currentOrder.AddToReplacementList(new List<string>() { "Ź", "Ž", "Ż" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("z");
                currentOrder2.AddToReplacementList(new List<string>() { "ź", "ž", "ż" });
                masterList.Add(currentOrder2);

                // The double quote survives the filter in ReplaceSpecialCharacters only to be
                // turned into an apostrophe here, so both quote styles compare equal afterwards.
                currentOrder = new ReplacementOrder("'");
                currentOrder.AddToReplacementList(new List<string>() { "\"" });
                masterList.Add(currentOrder);
            }

            // Mirrors the EVERYTHING table entry for entry, minus the umlauts and the sharp-s
            // entry.
            if (replacementMode == ReplacementMode.AUSTRIA)
            {
                // Ä is absent from this set and ä from the next, so "Jäger" stays "Jäger" in this
                // mode.
                ReplacementOrder currentOrder = new ReplacementOrder("A");
                currentOrder.AddToReplacementList(new List<string>() { "À", "Á", "Â", "Ã", "Å", "Ǎ", "Ą", "Ă", "Æ", "Ā" });
                masterList.Add(currentOrder);

                ReplacementOrder currentOrder2 = new ReplacementOrder("a");
                currentOrder2.AddToReplacementList(new List<string>() { "à", "á", "â", "ã", "å", "ǎ", "ą", "ă", "æ", "ā" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("C");
                currentOrder.AddToReplacementList(new List<string>() { "Ç", "Ć", "Ĉ", "Č" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("c");
                currentOrder2.AddToReplacementList(new List<string>() { "ç", "ć", "ĉ", "č" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("D");
                currentOrder.AddToReplacementList(new List<string>() { "Ď", "Đ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("d");
                currentOrder2.AddToReplacementList(new List<string>() { "đ", "ď", "ð" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("E");
                currentOrder.AddToReplacementList(new List<string>() { "È", "É", "Ê", "Ë", "Ě", "Ę", "Ė", "Ē" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("e");
                currentOrder2.AddToReplacementList(new List<string>() { "è", "é", "ê", "ë", "ě", "ę", "ė", "ē" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("G");
                currentOrder.AddToReplacementList(new List<string>() { "Ĝ", "Ģ", "Ğ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("g");
                currentOrder2.AddToReplacementList(new List<string>() { "ĝ", "ģ", "ğ" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("H");
                currentOrder.AddToReplacementList(new List<string>() { "Ĥ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("h");
                currentOrder2.AddToReplacementList(new List<string>() { "ĥ" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("I");
                currentOrder.AddToReplacementList(new List<string>() { "Ì", "Í", "Î", "Ï", "Ī", "Į" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("i");
                currentOrder2.AddToReplacementList(new List<string>() { "ì", "í", "î", "ï", "ı", "ī", "į" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("J");
                currentOrder.AddToReplacementList(new List<string>() { "Ĵ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("j");
                currentOrder2.AddToReplacementList(new List<string>() { "ĵ" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("K");
                currentOrder.AddToReplacementList(new List<string>() { "Ķ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("k");
                currentOrder2.AddToReplacementList(new List<string>() { "ķ" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("L");
                currentOrder.AddToReplacementList(new List<string>() { "Ĺ", "Ļ", "Ł", "Ľ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("l");
                currentOrder2.AddToReplacementList(new List<string>() { "ĺ", "ļ", "ł", "ľ" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("N");
                currentOrder.AddToReplacementList(new List<string>() { "Ñ", "Ń", "Ň", "Ņ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("n");
                currentOrder2.AddToReplacementList(new List<string>() { "ñ", "ń", "ň", "ņ" });
                masterList.Add(currentOrder2);

                // Ö and ö are left out here, so they pass through unchanged.
                currentOrder = new ReplacementOrder("O");
                currentOrder.AddToReplacementList(new List<string>() { "Ò", "Ó", "Ô", "Õ", "Ő", "Ø", "Œ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("o");
                currentOrder2.AddToReplacementList(new List<string>() { "ò", "ó", "ô", "õ", "ő", "ø", "œ" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("R");
                currentOrder.AddToReplacementList(new List<string>() { "Ŕ", "Ř" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("r");
                currentOrder2.AddToReplacementList(new List<string>() { "ŕ", "ř" });
                masterList.Add(currentOrder2);

                // No "ss" entry precedes this one, so ß and ẞ remain in the output; both count as
                // letters and survive the filter.
                currentOrder = new ReplacementOrder("S");
                currentOrder.AddToReplacementList(new List<string>() { "Ś", "Ŝ", "Ş", "Š", "Ș" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("s");
                currentOrder2.AddToReplacementList(new List<string>() { "ś", "ŝ", "ş", "š", "ș" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("T");
                currentOrder.AddToReplacementList(new List<string>() { "Ť", "Ţ", "Þ", "Ț" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("t");
                currentOrder2.AddToReplacementList(new List<string>() { "ť", "ţ", "þ", "ț" });
                masterList.Add(currentOrder2);

                // Ü and ü are left out, so "Müller" stays as written while "Mùller" becomes
                // "Muller".
                currentOrder = new ReplacementOrder("U");
                currentOrder.AddToReplacementList(new List<string>() { "Ù", "Ú", "Û", "Ű", "Ũ", "Ų", "Ů", "Ū" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("u");
                currentOrder2.AddToReplacementList(new List<string>() { "ù", "ú", "û", "ű", "ũ", "ų", "ů", "ū" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("W");
                currentOrder.AddToReplacementList(new List<string>() { "Ŵ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("w");
                currentOrder2.AddToReplacementList(new List<string>() { "ŵ" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("Y");
                currentOrder.AddToReplacementList(new List<string>() { "Ý", "Ÿ", "Ŷ" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("y");
                currentOrder2.AddToReplacementList(new List<string>() { "ý", "ÿ", "ŷ" });
                masterList.Add(currentOrder2);

                currentOrder = new ReplacementOrder("Z");
                currentOrder.AddToReplacementList(new List<string>() { "Ź", "Ž", "Ż" });
                masterList.Add(currentOrder);

                currentOrder2 = new ReplacementOrder("z");
                currentOrder2.AddToReplacementList(new List<string>() { "ź", "ž", "ż" });
                masterList.Add(currentOrder2);

                // The same quote-to-apostrophe step as in EVERYTHING, kept last.
                currentOrder = new ReplacementOrder("'");
                currentOrder.AddToReplacementList(new List<string>() { "\"" });
                masterList.Add(currentOrder);
            }
        }

        /// <summary>
        /// Returns the text filtered and folded by the current masterList. For example, in
        /// EVERYTHING mode "Müller-Straße, 3." loses the comma and full stop in the filter, giving
        /// "Müller-Straße 3", and the substitutions then give "Muller-Strasse 3". A null text
        /// throws from the LINQ query.
        /// </summary>
        public string ReplaceSpecialCharacters(string text, bool allowPercent = false)
        {
            // Keeps letters of any script, digits, spaces, hyphens, apostrophes and double quotes,
            // plus % only when allowPercent is true. Tabs, line breaks, commas, dots and combining
            // accent marks are removed, so a name typed as e plus a separate combining acute
            // already comes out as a plain "e" here.
            text = new string((from c in text
                               where char.IsLetterOrDigit(c) || c == ' ' || c == '-' || c == '\'' || c == '"'
                                || (c == '%' && allowPercent)
                               select c).ToArray());


            // Entries run in the order SetReplacementMode added them. Since no substitute contains
            // a character that any set replaces, the result would be the same in any order.
            foreach (ReplacementOrder order in masterList)
            {
                foreach (string s in order.ReplacementList)
                {
                    // string.Replace swaps every occurrence in one pass and returns a new string.
                    // Characters that are in no set, such as Greek or Cyrillic letters, stay as
                    // they are.
                    text = text.Replace(s, order.ReplacementChar);
                }

            }
            // The result may be longer than the filtered input when ß is expanded, and may be
            // empty if every character was filtered out.
            return text;
        }

    }
}
