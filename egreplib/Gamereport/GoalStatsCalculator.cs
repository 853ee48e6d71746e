/*
 * Counts shots and goals against per goaltender. Each ShotAction is tagged with its side, with the
 * goalie jersey found from the goaltender changes at the shot's game time, and with whether it was
 * a goal. The tagged shots are then grouped by side and jersey into ShotResult rows.
 */
using e_grep.Gamereport;
using EvsaRen;
using System;
using System.Collections.Generic;
using System.Linq;

namespace e_grep.Gamereport
{
    public class GoalStatsCalculator
    {
        public List<ShotResult> Calculate(List<GameAction> actions, List<clsGKchange> gkChanges)
        {
            var shotActions = actions.OfType<ShotAction>().ToList();


            // Any team value other than AWAY counts as home, and only the subtypes "GOAL" and
            // "GOAL!" count as goals. Shots for which no goalie is found get a null jersey and
            // form their own group.
            var list = shotActions.Select(sa => new
            {
                IsHome = !(sa.Team == TeamSide.AWAY),
                JerseyNr = GetTheGoalkeeperOnIceAtGameTime(gkChanges, !(sa.Team == TeamSide.AWAY), GameTime.FromMMSS(sa.GametimeMMSS)),
                IsGoal = (sa.ActionSubType == "GOAL" || sa.ActionSubType == "GOAL!")
            }).GroupBy(a => new
            {
                a.IsHome,
                a.JerseyNr,
            })
            .Select(g => new ShotResult
            {
                IsHome = g.Key.IsHome,
                JerseyNr = g.Key.JerseyNr,
                ShotsAgainst = g.Count(),
                GoalsAgainst = g.Count(a => a.IsGoal)
            });

            return list.ToList();
        }



        /// <summary>
        /// A shot by the away side reads jerseyNrAway and any other shot reads jerseyNrHome. The
        /// method takes the latest change at or before the time whose jersey is not blank. For
        /// example, changes at 0 s ("30") and 1200 s ("1") give "30" for a shot at 700 s and "1"
        /// for a shot at exactly 1200 s. Same-second changes keep their list order, so the first
        /// listed wins, and no match gives null.
        /// </summary>
        private string GetTheGoalkeeperOnIceAtGameTime(List<clsGKchange> gkChanges, bool gkIsHome, GameTime requestedTime)
        {
            if (!gkIsHome) //jerseyNrAway-Goalie hat gespielt
            {
                return gkChanges.
                    Where(g => g.gametime.Seconds <= requestedTime.Seconds && !string.IsNullOrEmpty(g.jerseyNrAway) && g.jerseyNrAway.Trim() != "").
                    OrderByDescending(g => g.gametime.Seconds).
                    Select(g => g.jerseyNrAway).
                    FirstOrDefault();
            }
            else //jerseyNrHome-Goalie hat gespielt
            {
                return gkChanges.
                    Where(g => g.gametime.Seconds <= requestedTime.Seconds && !string.IsNullOrEmpty(g.jerseyNrHome) && g.jerseyNrHome.Trim() != "").
                    OrderByDescending(g => g.gametime.Seconds).
                    Select(g => g.jerseyNrHome).
                    FirstOrDefault();
            }
        }
    }
}
