/*
 * Builds one session for the whole test run on the first call. It writes a settings file, a
 * penalty file and a language file into a new temporary folder and starts the session from there,
 * as the program does. Later calls return the same object, so tests that change its settings must
 * restore them.
 */
using System;
using System.IO;
using e_grep;

namespace egreplibUI.Tests
{
    /// <summary>
    /// The one session of the test run, started like the program starts it, from a settings file
    /// in a temporary start folder with a penalty code file and a language file.
    /// </summary>
    internal static class UiSession
    {
        private static readonly object locker = new object();
        private static Session session;

        public static Session Get()
        {
            // The lock keeps tests running in parallel from building two sessions.
            lock (locker)
            {
                if (session != null)
                    return session;

                // The GUID in the name gives each run its own folder.
                string folder = Path.Combine(Path.GetTempPath(), "egreplibUI.Tests-" + Guid.NewGuid().ToString("N"));
                Directory.CreateDirectory(folder);
                // Three periods of 20 and one overtime of 5, with the penalty file named relative
                // to the folder.
                File.WriteAllText(Path.Combine(folder, "settings.xml"),
                    "<egrep><periodnum>3</periodnum><periodlength>20</periodlength><overtimenum>1</overtimenum><overtimelength>5</overtimelength>" +
                    "<showpenaltylocal>1</showpenaltylocal><penaltyfilepath>penalties.xml</penaltyfilepath><goalfilepath>goals.xml</goalfilepath>" +
                    "<gopecolumns><column><name>P08</name><code>13</code><visible>1</visible><readonly>0</readonly></column></gopecolumns></egrep>");
                File.WriteAllText(Path.Combine(folder, "penalties.xml"),
                    "<penalties><pentype><iihf>HOOK</iihf><en>Hooking</en></pentype><pentype><iihf>TRIP</iihf><en>Tripping</en></pentype></penalties>");
                File.WriteAllText(Path.Combine(folder, "egrep2.lcf.xml"),
                    "<talveno><line><code>13</code><en>Reason</en></line><line><code>52</code><en>Home team</en></line></talveno>");

                // The language texts come from egrep2.lcf.xml written above and are loaded before
                // the session starts.
                Language.Current.InitLanguage("en", folder);
                session = Session.InitSession(folder, "settings.xml", "en");
                return session;
            }
        }
    }
}
