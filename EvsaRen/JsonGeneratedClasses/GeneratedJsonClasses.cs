/*
 * Plain data classes, holding only public get/set auto-properties with no logic, mirror a nested
 * game report. JsonGameReport is the root; its data property holds a Data, which fans out into one
 * GameData plus per-side lists of goals, penalties, field players, goalkeepers and goalkeeper
 * changes, and per-side team stats. Nothing is computed or validated here, so every nested object
 * and list stays null and every int stays 0 until something assigns it. Home and away use separate
 * classes with the same member names (HomeGoal and AwayGoal, ScoredBy and ScoredBy2, and so on)
 * that share no base type, so logic for both sides must be written twice or copy members across.
 */
using System.Collections.Generic;

namespace EvsaRen.JsonGeneratedClasses
{
   
    /// <summary>
    /// Groups four officials, each in its own property typed by its own class, so the slots cannot
    /// be swapped or iterated as one collection without mapping.
    /// </summary>
    public class GameOfficials
    {
        public Ref1 ref1 { get; set; }
        public Ref2 ref2 { get; set; }
        public Linesman1 linesman1 { get; set; }
        public Linesman2 linesman2 { get; set; }
    }

    public class Headcoachhome
    {
        public string lastname { get; set; }
        public string firstname { get; set; }
    }

    public class Headcoachaway
    {
        public string lastname { get; set; }
        public string firstname { get; set; }
    }

    /// <summary>
    /// Pairs the two head coaches; Headcoachhome and Headcoachaway have the same two string members
    /// but are distinct types.
    /// </summary>
    public class TeamOfficials
    {
        public Headcoachhome headcoachhome { get; set; }
        public Headcoachaway headcoachaway { get; set; }
    }

    /// <summary>
    /// Game-level header for one report: identity, schedule, both teams, scores, status, live
    /// clock, period stats and officials.
    /// </summary>
    public class GameData
    {
        /// <summary>
        /// The id is a string here, while team ids just below are ints, so comparing or joining
        /// them needs a conversion.
        /// </summary>
        public string id { get; set; }
        public ScheduledDate scheduledDate { get; set; }
        public string scheduledTime { get; set; }
        /// <summary>
        /// Start and end times are strings on the game but ints on penalties, so the two cannot be
        /// compared without parsing.
        /// </summary>
        public string startTime { get; set; }
        public string endTime { get; set; }
        /// <summary>
        /// Only these two flags are int?, so null means "not supplied", distinct from 0; the other
        /// ints cannot tell missing from zero.
        /// </summary>
        public int? isOvertime { get; set; }
        public int? isShootOut { get; set; }
        public int homeTeamId { get; set; }
        public string homeTeamLongname { get; set; }
        public string homeTeamShortname { get; set; }
        public string homeTeamFlavourname { get; set; }
        /// <summary>
        /// Scores are non-nullable ints, so a report without them reads as 0 rather than absent.
        /// </summary>
        public int homeTeamScore { get; set; }
        public int awayTeamId { get; set; }
        public string awayTeamLongname { get; set; }
        public string awayTeamShortname { get; set; }
        public string awayTeamFlavourname { get; set; }
        public int awayTeamScore { get; set; }
        /// <summary>
        /// Status values are bare ints; no mapping to meanings is defined in this code.
        /// </summary>
        public int gameStatus { get; set; }
        public int gameExtendedStatus { get; set; }
        public string gameExtendedStatusInfoText { get; set; }
        public string gameName { get; set; }
        public int gameDay { get; set; }
        public int gameRound { get; set; }
        public Location location { get; set; }
        public int attendance { get; set; }
        public int liveTime { get; set; }
        public string liveTimeFormatted { get; set; }
        public string liveTimePeriod { get; set; }
        /// <summary>
        /// Stays null if never assigned; callers enumerating it must check for null first.
        /// </summary>
        public List<PeriodStat> periodStats { get; set; }
        public GameOfficials gameOfficials { get; set; }
        public TeamOfficials teamOfficials { get; set; }
        /// <summary>
        /// Typed as object, so any value shape can land here and consumers must inspect or cast it
        /// before use.
        /// </summary>
        public object liveTimePeriodBar { get; set; }
        public object youTubeLink { get; set; }
    }

    /// <summary>
    /// Scorer identity for a home goal; the same four members recur in AssistBy, Assist2By, the
    /// players-on-ice classes and Offender, yet none of them convert to another.
    /// </summary>
    public class ScoredBy
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
    }

    public class AssistBy
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
    }

    public class Assist2By
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
    }

    /// <summary>
    /// One entry per home skater listed on ice at a goal; the home goal's list of these sits beside
    /// a separate list of AwayPlayersOnIce.
    /// </summary>
    public class HomePlayersOnIce
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
    }

    public class AwayPlayersOnIce
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
    }

    /// <summary>
    /// One home-team goal with time, scorer, up to two assisters, resulting score, flags and the
    /// players on ice for both sides.
    /// </summary>
    public class HomeGoal
    {
        public int gameTime { get; set; }
        public string gameTimeFormatted { get; set; }
        public string gameTimePeriod { get; set; }
        public ScoredBy scoredBy { get; set; }
        public AssistBy assistBy { get; set; }
        /// <summary>
        /// A second assist is modelled as its own property; with no assister it stays null, so read
        /// it null-checked.
        /// </summary>
        public Assist2By assist2By { get; set; }
        /// <summary>
        /// The new score is kept as a string, so any numeric use requires parsing its text.
        /// </summary>
        public string newScore { get; set; }
        public int goalNr { get; set; }
        public string gameStrength { get; set; }
        public bool isEmptyNet { get; set; }
        public bool isPenaltyShot { get; set; }
        public bool isGameWinningGoal { get; set; }
        public bool isGameTieingGoal { get; set; }
        /// <summary>
        /// Null until assigned; an empty list and a missing one are different states for code that
        /// counts players.
        /// </summary>
        public List<HomePlayersOnIce> homePlayersOnIce { get; set; }
        public List<AwayPlayersOnIce> awayPlayersOnIce { get; set; }
        public object youTubeLink { get; set; }
    }

    /// <summary>
    /// The penalised player of a home penalty; the away side uses Offender2 with the same members.
    /// </summary>
    public class Offender
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
    }

    /// <summary>
    /// One home penalty, carrying the call time, the start and end of the penalty, the offender,
    /// the offence text and its length.
    /// </summary>
    public class HomePenalty
    {
        public int gameTime { get; set; }
        public string gameTimeFormatted { get; set; }
        public string gameTimePeriod { get; set; }
        /// <summary>
        /// Penalty start and end are ints, unlike the string start and end times on GameData.
        /// </summary>
        public int startTime { get; set; }
        public string startTimeFormatted { get; set; }
        public string startTimePeriod { get; set; }
        public int endTime { get; set; }
        public string endTimeFormatted { get; set; }
        public string endTimePeriod { get; set; }
        public Offender offender { get; set; }
        /// <summary>
        /// Typed as object, so the serving player arrives untyped and must be inspected before use.
        /// </summary>
        public object servedBy { get; set; }
        public string offence { get; set; }
        public int penaltyLength { get; set; }
    }

    /// <summary>
    /// Per-game statistics for one home skater; AwayFieldPlayer has the same members.
    /// </summary>
    public class HomeFieldPlayer
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
        public int assists { get; set; }
        public int goals { get; set; }
        public int penaltyMinutes { get; set; }
        /// <summary>
        /// Signed value; negative numbers are valid here.
        /// </summary>
        public int plusMinus { get; set; }
        public int points { get; set; }
        public string position { get; set; }
        public int lineupLine { get; set; }
        public int shotsBlocked { get; set; }
        public int shotsOnGoal { get; set; }
        public int shotsTaken { get; set; }
        public int faceoffsWon { get; set; }
        /// <summary>
        /// A faceoff rate is left to consumers: 12 won of 20 total gives 0.6 as doubles but 0 with
        /// int division, and a total of 0 throws DivideByZeroException in int division.
        /// </summary>
        public int faceoffsTotal { get; set; }
        /// <summary>
        /// A bool here, while goalkeepers carry isStartingPlayer as an int, so shared handling of
        /// both must convert one of them.
        /// </summary>
        public bool isStartingPlayer { get; set; }
        public int timeOnIce { get; set; }
        public int shifts { get; set; }
    }

    /// <summary>
    /// Per-game statistics for one home goalkeeper; AwayGoalKeeper has the same members.
    /// </summary>
    public class HomeGoalKeeper
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
        public int assists { get; set; }
        public int goals { get; set; }
        public int penaltyMinutes { get; set; }
        public int plusMinus { get; set; }
        public int points { get; set; }
        public string position { get; set; }
        /// <summary>
        /// Goals-against average and save percentage are strings, so sorting or arithmetic on them
        /// needs parsing first.
        /// </summary>
        public string goalsAgainstAverage { get; set; }
        public int playingTime { get; set; }
        public int goalsAgainst { get; set; }
        public int shotsAgainst { get; set; }
        public string savePercentage { get; set; }
        public int saves { get; set; }
        /// <summary>
        /// An int rather than the bool used for field players.
        /// </summary>
        public int isStartingPlayer { get; set; }
    }

    /// <summary>
    /// Five int durations for one side; TimeValues2 is the away copy with the same members.
    /// </summary>
    public class TimeValues
    {
        public int leading { get; set; }
        public int tied { get; set; }
        public int trailing { get; set; }
        public int onPowerplay { get; set; }
        public int shortHanded { get; set; }
    }

    /// <summary>
    /// Aggregate home stats; AwayTeamStats has the same members but nests TimeValues2 instead of
    /// TimeValues.
    /// </summary>
    public class HomeTeamStats
    {
        public int faceoffsWon { get; set; }
        public int faceoffsTotal { get; set; }
        public int shotsOnGoal { get; set; }
        public int shotsBlocked { get; set; }
        public int penaltyMinutes { get; set; }
        public TimeValues timeValues { get; set; }
    }

    /// <summary>
    /// Away-side counterpart of ScoredBy with the same members; AssistBy2, Assist2By2 and the
    /// players-on-ice classes ending in 2 follow the same pattern.
    /// </summary>
    public class ScoredBy2
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
    }

    public class AssistBy2
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
    }

    public class Assist2By2
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
    }
    
    public class HomePlayersOnIce2
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
    }

    public class AwayPlayersOnIce2
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
    }

    /// <summary>
    /// One away-team goal; same members as HomeGoal but built from the classes ending in 2, so no
    /// HomeGoal-typed method accepts it.
    /// </summary>
    public class AwayGoal
    {
        public int gameTime { get; set; }
        public string gameTimeFormatted { get; set; }
        public string gameTimePeriod { get; set; }
        public ScoredBy2 scoredBy { get; set; }
        public AssistBy2 assistBy { get; set; }
        public Assist2By2 assist2By { get; set; }
        public string newScore { get; set; }
        public int goalNr { get; set; }
        public string gameStrength { get; set; }
        public bool isEmptyNet { get; set; }
        public bool isPenaltyShot { get; set; }
        public bool isGameWinningGoal { get; set; }
        public bool isGameTieingGoal { get; set; }
        public List<HomePlayersOnIce2> homePlayersOnIce { get; set; }
        public List<AwayPlayersOnIce2> awayPlayersOnIce { get; set; }
        public object youTubeLink { get; set; }
    }
    
    public class Offender2
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
    }

    /// <summary>
    /// Away counterpart of HomePenalty, nesting Offender2.
    /// </summary>
    public class AwayPenalty
    {
        public int gameTime { get; set; }
        public string gameTimeFormatted { get; set; }
        public string gameTimePeriod { get; set; }
        public int startTime { get; set; }
        public string startTimeFormatted { get; set; }
        public string startTimePeriod { get; set; }
        public int endTime { get; set; }
        public string endTimeFormatted { get; set; }
        public string endTimePeriod { get; set; }
        public Offender2 offender { get; set; }
        public object servedBy { get; set; }
        public string offence { get; set; }
        public int penaltyLength { get; set; }
    }
    
    /// <summary>
    /// Away counterpart of HomeFieldPlayer with identical members.
    /// </summary>
    public class AwayFieldPlayer
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
        public int assists { get; set; }
        public int goals { get; set; }
        public int penaltyMinutes { get; set; }
        public int plusMinus { get; set; }
        public int points { get; set; }
        public string position { get; set; }
        public int lineupLine { get; set; }
        public int shotsBlocked { get; set; }
        public int shotsOnGoal { get; set; }
        public int shotsTaken { get; set; }
        public int faceoffsWon { get; set; }
        public int faceoffsTotal { get; set; }
        public bool isStartingPlayer { get; set; }
        public int timeOnIce { get; set; }
        public int shifts { get; set; }
    }

    /// <summary>
    /// Away counterpart of HomeGoalKeeper, including the string average and percentage and the int
    /// starting flag.
    /// </summary>
    public class AwayGoalKeeper
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
        public int assists { get; set; }
        public int goals { get; set; }
        public int penaltyMinutes { get; set; }
        public int plusMinus { get; set; }
        public int points { get; set; }
        public string position { get; set; }
        public string goalsAgainstAverage { get; set; }
        public int playingTime { get; set; }
        public int goalsAgainst { get; set; }
        public int shotsAgainst { get; set; }
        public string savePercentage { get; set; }
        public int saves { get; set; }
        public int isStartingPlayer { get; set; }
    }
    
    public class TimeValues2
    {
        public int leading { get; set; }
        public int tied { get; set; }
        public int trailing { get; set; }
        public int onPowerplay { get; set; }
        public int shortHanded { get; set; }
    }

    public class AwayTeamStats
    {
        public int faceoffsWon { get; set; }
        public int faceoffsTotal { get; set; }
        public int shotsOnGoal { get; set; }
        public int shotsBlocked { get; set; }
        public int penaltyMinutes { get; set; }
        public TimeValues2 timeValues { get; set; }
    }
    
    /// <summary>
    /// Goalkeeper named in a home goalkeeper change; Player2 is the away copy.
    /// </summary>
    public class Player
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
    }

    /// <summary>
    /// One home goalkeeper change with its time, the goalkeeper, and an action string whose values
    /// are not constrained here.
    /// </summary>
    public class HomeGoalKeeperChange
    {
        /// <summary>
        /// Spelled gametime, unlike the gameTime used on goals and penalties; code reading both
        /// kinds of event must use each spelling.
        /// </summary>
        public int gametime { get; set; }
        public string gameTimeFormatted { get; set; }
        public string gameTimePeriod { get; set; }
        public Player player { get; set; }
        public string action { get; set; }
    }

    public class Player2
    {
        public int id { get; set; }
        public string playerLastname { get; set; }
        public string playerFirstname { get; set; }
        public int playerJerseyNr { get; set; }
    }

    /// <summary>
    /// Away counterpart of HomeGoalKeeperChange, nesting Player2.
    /// </summary>
    public class AwayGoalKeeperChange
    {
        public int gametime { get; set; }
        public string gameTimeFormatted { get; set; }
        public string gameTimePeriod { get; set; }
        public Player2 player { get; set; }
        public string action { get; set; }
    }

    
    /// <summary>
    /// Body of a report: each home property has an away twin, so adding a home field usually needs
    /// the matching away field as well.
    /// </summary>
    public class Data
    {
        public GameData gameData { get; set; }
        /// <summary>
        /// Every list here stays null until assigned, so enumerate them only after a null check.
        /// </summary>
        public List<HomeGoal> homeGoals { get; set; }
       public List<HomePenalty> homePenalties { get; set; }
        public List<HomeFieldPlayer> homeFieldPlayers { get; set; }
        public List<HomeGoalKeeper> homeGoalKeepers { get; set; }
        public HomeTeamStats homeTeamStats { get; set; }
        public List<AwayGoal> awayGoals { get; set; }
        public List<AwayPenalty> awayPenalties { get; set; }
        public List<AwayFieldPlayer> awayFieldPlayers { get; set; }
        public List<AwayGoalKeeper> awayGoalKeepers { get; set; }
        public AwayTeamStats awayTeamStats { get; set; }
        public List<HomeGoalKeeperChange> homeGoalKeeperChanges { get; set; }
        public List<AwayGoalKeeperChange> awayGoalKeeperChanges { get; set; }
    }

    /// <summary>
    /// Root of the model; statusId and statusMsg sit beside the data, so check them before relying
    /// on data being present.
    /// </summary>
    public class JsonGameReport
    {
        public int statusId { get; set; }
        public string statusMsg { get; set; }
        public Data data { get; set; }
        /// <summary>
        /// Stored as a double; no unit is given for it in this code.
        /// </summary>
        public double calcTime { get; set; }
    }
    
}
