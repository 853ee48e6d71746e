/*
 * Holds one whole game report as a tree of objects and lists that GameReportXmlConverter fills in
 * place after construction. Members without a setter can never be replaced, so a reference taken
 * to one of them keeps showing the report's data. The four lists with setters can be swapped, but
 * the setters turn null into an empty list, so code can iterate them without null checks.
 */
using System;
using System.Collections.Generic;

namespace e_grep.Gamereport
{
    /// <summary>
    /// The whole game report. A new report has every child object and list, so it can be filled
    /// before anything is loaded.
    /// </summary>
    [Serializable]
    public class CompleteGameReport
    {
        /// <summary>
        /// Backing fields start as empty lists, so the getters never return null, even for a report
        /// that was never loaded.
        /// </summary>
        private List<clsGKchange> _gkChanges = new List<clsGKchange>();
        private List<clsGkRecord> _gkRecords = new List<clsGkRecord>();
        private List<clsGkSave> _gkSaves = new List<clsGkSave>();
        private List<clsGameOfficial> _gameOfficials = new List<clsGameOfficial>();

        /// <summary>
        /// These have no setter and are filled in place, for example with AddRange or Add, because
        /// nothing can assign a new instance.
        /// </summary>
        public clsGamedata gamedata { get; } = new clsGamedata();
        public clsTeam HomeTeam { get; } = new clsTeam();
        public clsTeam AwayTeam { get; } = new clsTeam();
        public TeamRoster playersHome { get; } = new TeamRoster();
        public TeamRoster playersAway { get; } = new TeamRoster();
        public List<clsGoal> goals { get; } = new List<clsGoal>();
        public List<clsPenalty> penalties { get; } = new List<clsPenalty>();

        /// <summary>Assigning null gives an empty list.</summary>
        public List<clsGKchange> gkChanges
        {
            get { return _gkChanges; }
            set { _gkChanges = value ?? new List<clsGKchange>(); }
        }

        public List<clsGkRecord> gkRecords
        {
            get { return _gkRecords; }
            set { _gkRecords = value ?? new List<clsGkRecord>(); }
        }

        public List<clsGkSave> gkSaves
        {
            get { return _gkSaves; }
            set { _gkSaves = value ?? new List<clsGkSave>(); }
        }

        public List<clsGameOfficial> gameOfficials
        {
            get { return _gameOfficials; }
            set { _gameOfficials = value ?? new List<clsGameOfficial>(); }
        }

        /// <summary>
        /// gameWinningShots and supplementaryReports are also get-only and start empty, like the
        /// lists above.
        /// </summary>
        public List<clsGameWinningShot> gameWinningShots { get; } = new List<clsGameWinningShot>();
        public clsThreeStars ThreeStars { get; } = new clsThreeStars();
        public List<SupplementaryReport> supplementaryReports { get; } = new List<SupplementaryReport>();
    }
}
