using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using e_grep;
using e_grep.Gamereport;

namespace egreplibUI.Tests
{
    /// <summary>
    /// Game rules, rosters and dialog answering for the summary panel, time wizard and roster tests.
    /// </summary>
    internal static class SummaryTest
    {
        private static readonly string[] LanguageCodes = { "78", "85a", "87a", "99a", "243", "244", "245", "246" };

        /// <summary>
        /// The run's session, with the language texts these tests read added to those loaded.
        /// </summary>
        public static Session Session()
        {
            var session = UiSession.Get();
            var texts = (Dictionary<string, string>)typeof(Language).GetField("data", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(Language.Current);
            foreach (var code in LanguageCodes.Where(c => !texts.ContainsKey(c)))
                texts[code] = "T" + code;
            return session;
        }

        public static clsSinglePlayer Player(string jersey, string lastName, string position, int line, bool home, int id)
        {
            return new clsSinglePlayer { playerJerseyNr = jersey, lastName = lastName, firstName = "Hans", positionAsString = position, LineupLine = line, isHomeTeam = home, playerid = id };
        }

        /// <summary>Home: #30 (G, line 1), #31 (G, line 2), #10. Away: #1 (G, line 1), #35 (G, line 2), #20.</summary>
        public static List<clsSinglePlayer> HomePlayers()
        {
            return new List<clsSinglePlayer> { Player("30", "Keller", "G", 1, true, 1), Player("31", "Brunner", "G", 2, true, 2), Player("10", "Meier", "F", 1, true, 3) };
        }

        public static List<clsSinglePlayer> AwayPlayers()
        {
            return new List<clsSinglePlayer> { Player("1", "Rossi", "G", 1, false, 11), Player("35", "Bianchi", "G", 2, false, 12), Player("20", "Conti", "D", 1, false, 13) };
        }

        /// <summary>
        /// Runs the action once a dialog of type T is open (inside its message loop) and closes the
        /// dialog should the action have left it open. Verify() throws what went wrong.
        /// </summary>
        public static DialogAnswer Answer<T>(Action<T> action) where T : Form
        {
            var answer = new DialogAnswer();
            var timer = new Timer { Interval = 50 };
            var started = DateTime.UtcNow;
            timer.Tick += (s, e) =>
            {
                var form = Application.OpenForms.OfType<T>().FirstOrDefault(f => f.Visible);
                if (form == null && DateTime.UtcNow - started < TimeSpan.FromSeconds(20))
                    return;
                timer.Stop();
                timer.Dispose();
                if (form == null)
                    return;
                answer.Answered = true;
                try { action(form); }
                catch (Exception ex) { answer.Error = ex; }
                finally { if (form.Visible) form.Close(); }
            };
            timer.Start();
            return answer;
        }
    }

    /// <summary>
    /// Sets the game rules on the shared settings for one test and puts the old values back.
    /// </summary>
    internal sealed class GameRules : IDisposable
    {
        private readonly EgrepSettings s = SummaryTest.Session().Settings;
        private readonly int[] ints;
        private readonly bool[] bools;

        public GameRules()
        {
            ints = new[] { s.PERIOD_NUM, s.PERIOD_LENGTH, s.PERIOD_LENGTH_ADDSEC, s.OVT_NUM, s.OVT_LENGTH, s.GWS_SHOTS, s.SETT_LAST_LIVETIME_SEK };
            bools = new[] { s.SETT_TIME_UPCOUNT, s.SETT_TIME_WIZARD };
            Set();
        }

        /// <summary>3 x 20 min, 5-minute overtimes, no time wizard.</summary>
        public EgrepSettings Set(bool upcount = true, int overtimes = 1, int shootoutShots = 0)
        {
            s.PERIOD_NUM = 3; s.PERIOD_LENGTH = 20; s.PERIOD_LENGTH_ADDSEC = 0;
            s.OVT_NUM = overtimes; s.OVT_LENGTH = 5; s.GWS_SHOTS = shootoutShots;
            s.SETT_TIME_UPCOUNT = upcount; s.SETT_TIME_WIZARD = false;
            return s;
        }

        public void Dispose()
        {
            s.PERIOD_NUM = ints[0]; s.PERIOD_LENGTH = ints[1]; s.PERIOD_LENGTH_ADDSEC = ints[2]; s.OVT_NUM = ints[3];
            s.OVT_LENGTH = ints[4]; s.GWS_SHOTS = ints[5]; s.SETT_LAST_LIVETIME_SEK = ints[6];
            s.SETT_TIME_UPCOUNT = bools[0]; s.SETT_TIME_WIZARD = bools[1];
        }
    }

    internal sealed class DialogAnswer
    {
        public bool Answered { get; set; }
        public Exception Error { get; set; }

        public void Verify()
        {
            if (Error != null) throw new Exception("Answering the dialog failed", Error);
            if (!Answered) throw new Exception("The dialog did not open");
        }
    }
}
