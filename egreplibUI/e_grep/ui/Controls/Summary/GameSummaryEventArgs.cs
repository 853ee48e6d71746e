using System;
using System.Collections.Generic;
using e_grep.Gamereport;
using e_grep.model;

namespace e_grep.ui.Controls.Summary
{
    /// <summary>
    /// Raised by GameSummaryPanel to ask its host for the report's goals and penalties; the
    /// handler fills the lists.
    /// </summary>
    public class FetchGoalsAndPenaltiesEventArgs : EventArgs
    {
        public List<clsGoal> Goals { get; set; } = new List<clsGoal>();
        public List<clsPenalty> Penalties { get; set; } = new List<clsPenalty>();
    }

    /// <summary>
    /// Raised by GameSummaryPanel to ask its host for both rosters; the handler fills the lists.
    /// </summary>
    public class FetchRostersEventArgs : EventArgs
    {
        public List<clsSinglePlayer> HomePlayers { get; set; } = new List<clsSinglePlayer>();
        public List<clsSinglePlayer> AwayPlayers { get; set; } = new List<clsSinglePlayer>();
    }

    /// <summary>
    /// Asks the host to move the live game time to Gametime.
    /// </summary>
    public class ChangeLivetimeEventArgs : EventArgs
    {
        public GameTime Gametime { get; set; }
    }

    /// <summary>
    /// Carries the log of an import of saves from the add-on game actions.
    /// </summary>
    public class ImportSavesFromEgaEventArgs : EventArgs
    {
        public List<string> Log { get; set; }
    }

    /// <summary>
    /// Raised by GoalkeeperChangeWizardForm with Gametime set; the handler answers with the data
    /// the wizard shows.
    /// </summary>
    public class FetchGoalkeeperDataPackageEventArgs : EventArgs
    {
        public GameTime Gametime { get; set; }
        public GoalkeeperChangeDataPackage DataPackage { get; set; }
    }
}
