/*
 * Tests IHGameReport's list of game actions and its synced properties. Every test builds a fresh
 * report and calls AfterDeserialize before touching it. Actions are added, inserted at an index or
 * removed by index or Guid, and the tests read back the order, the per-side goal counts and the
 * raised events.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using EvsaRen;
using Xunit;

namespace EvsaRen.Tests
{
    public class GameReportTests
    {
        [Fact]
        public void AddingAndRemovingActionsRaisesEventsAndCountsGoalsPerSide()
        {
            var report = new IHGameReport();
            report.AfterDeserialize();
            var events = new List<ActionAddedOrRemovedEventArgs>();
            // Each event is collected so the test can check both how many were raised and what the
            // last one carried.
            report.ActionAddedOrRemoved += (s, e) => events.Add(e);

            var home = new GoalAction { Team = TeamSide.HOME };
            var away = new GoalAction { Team = TeamSide.AWAY };
            var faceoff = new FaceoffAction { Team = TeamSide.HOME };
            report.AddGameAction(home);
            report.AddGameAction(away);
            // The index 0 inserts the faceoff ahead of the two goals, which gives the order
            // asserted below.
            report.AddGameAction(faceoff, 0);

            Assert.NotEqual(home.Guid, away.Guid);
            Assert.Same(report, home.GameReport);
            Assert.Equal(new GameAction[] { faceoff, home, away }, report.GameActions.ToArray());
            Assert.Equal(1, report.GoalsHome);
            Assert.Equal(1, report.GoalsAway);

            // After the insertion, index 1 holds the home goal, not the away goal, so GoalsHome
            // drops to 0 while GoalsAway stays 1.
            report.RemoveGameAction(1);
            Assert.Null(home.GameReport);
            Assert.Equal(0, report.GoalsHome);
            Assert.False(events.Last().Added);
            Assert.Same(home, events.Last().Action);
            // Three adds and one remove make four events.
            Assert.Equal(4, events.Count);
        }

        [Fact]
        public void SetSyncedPropertyReachesActionAndReportsTheValue()
        {
            var report = new IHGameReport();
            report.AfterDeserialize();
            var goal = new GoalAction();
            report.AddGameAction(goal);
            SyncedPropertyChangeEventArgs seen = null;
            report.SyncedPropertyChanged += (s, e) => seen = e;

            report.SetSyncedProperty(goal.Guid, "PositiveParticipation3", (int?)17);

            Assert.Equal(17, goal.PositiveParticipation3);
            Assert.Same(goal, seen.SyncedObject);
            Assert.Equal("PositiveParticipation3", seen.PropertyName);
            Assert.Equal(17, seen.Value);

            // Passing the report's own Guid targets the report rather than an action, and the same
            // handler sees the new value.
            report.SetSyncedProperty(report.Guid, "Attendance", 2500);
            Assert.Equal(2500, report.Attendance);
            Assert.Equal(2500, seen.Value);
        }

        [Fact]
        public void UnknownGuidAndBadIndexAreRefused()
        {
            var report = new IHGameReport();
            report.AfterDeserialize();
            report.AddGameAction(new ShotAction());

            // xUnit's Assert.Throws matches the exact type, so these assertions need exactly
            // Exception, ArgumentException and InvalidOperationException, not subclasses.
            Assert.Throws<Exception>(() => report.SetSyncedProperty(Guid.NewGuid(), "Attendance", 1));
            // Only index 0 exists, so both 1 and -1 are out of range.
            Assert.Throws<ArgumentException>(() => report.RemoveGameAction(1));
            Assert.Throws<ArgumentException>(() => report.RemoveGameAction(-1));
            Assert.Throws<InvalidOperationException>(() => report.RemoveGameActionGuid(Guid.NewGuid()));
        }
    }
}
