using System;
using System.Linq;

namespace e_grep.Gamereport
{
    /// <summary>
    /// Reads and writes an official as the text box shows it: "{personName} {personFirstName}
    /// {goffNr}". The first word is the last name, a last word holding a digit is the licence
    /// number, the words between are the first name.
    /// </summary>
    public class GameOfficialParser
    {
        public static GameOfficialParser Create()
        {
            return new GameOfficialParser();
        }

        /// <summary>
        /// Blank text gives an official with empty names. Returns null for text it cannot read:
        /// no last name, or a name word with digits or other signs than letters, '-', '.', '\''.
        /// </summary>
        public clsGameOfficial ParseGameOfficial(string text)
        {
            var words = (text ?? "").Split(new[] { ' ', '\t', '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries).ToList();
            var official = new clsGameOfficial();
            if (words.Count == 0)
                return official;

            if (words.Count > 1 && words[words.Count - 1].Any(char.IsDigit))
            {
                official.goffNr = words[words.Count - 1];
                words.RemoveAt(words.Count - 1);
            }

            if (!words.All(IsNameWord))
                return null;

            official.personName = words[0];
            official.personFirstName = string.Join(" ", words.Skip(1));
            return official;
        }

        /// <summary>
        /// Non-empty parts joined by single spaces.
        /// </summary>
        public string FormatGameOfficial(clsGameOfficial official)
        {
            if (official == null)
                return "";
            return string.Join(" ", new[] { official.personName, official.personFirstName, official.goffNr }
                .Where(s => !string.IsNullOrWhiteSpace(s))
                .Select(s => s.Trim()));
        }

        private static bool IsNameWord(string word)
        {
            return word.Any(char.IsLetter) && word.All(c => char.IsLetter(c) || c == '-' || c == '.' || c == '\'');
        }
    }
}
