/*
 * Runs ZeromqBeaconConnector and BeaconConnector against an in-process ClockBeaconServer or a raw
 * NetMQ publisher. Each test opens the connector, polls its properties with WaitUntil and closes
 * it in a finally block. The servers are built with port 0, and the tests then read the actual
 * port from clock.Port or BindRandomPort. The tests pass true as the server's second argument with
 * BeaconConnector and false with ZeromqBeaconConnector.
 */
using System;
using System.Diagnostics;
using System.Threading;
using ClockBeacon;
using NetMQ;
using NetMQ.Sockets;
using Xunit;

namespace LOS6Connector.Tests
{
    /// <summary>The clock connectors against the clock stand-in (stubs/ClockBeacon), run in-process.</summary>
    public class BeaconConnectorTests
    {
        /// <summary>
        /// Polls every 20 ms until the condition holds or the time runs out, then checks once more,
        /// so a condition met right at the deadline still counts.
        /// </summary>
        private static bool WaitUntil(Func<bool> condition, int milliseconds = 5000)
        {
            var watch = Stopwatch.StartNew();
            while (watch.ElapsedMilliseconds < milliseconds)
            {
                if (condition())
                    return true;
                Thread.Sleep(20);
            }
            return condition();
        }

        [Fact]
        public void ZeromqBeaconConnector_ReadsTimeAndPeriod()
        {
            using (var clock = new ClockBeaconServer(0, false) { StartSeconds = 754, Period = 2 })
            {
                clock.Start();
                var connector = new ZeromqBeaconConnector();
                try
                {
                    Assert.True(connector.OpenBeaconConnection("127.0.0.1", clock.Port, "", ""));
                    Assert.True(WaitUntil(() => connector.BeaconType == BeaconType.TSR));

                    // 754 s is 12:34, so "1234" is expected; up to 1244 allows the clock to move
                    // on by as much as ten seconds before the read.
                    Assert.InRange(int.Parse(connector.CurrentGameTimeRelativeMMSS), 1234, 1244);
                    // This connector reports the period as "2", while BeaconConnector below
                    // reports "0002".
                    Assert.Equal("2", connector.CurrentPeriod);
                }
                finally
                {
                    connector.CloseBeaconConnection();
                }
            }
        }

        [Fact]
        public void BeaconConnector_LogsInReadsTimeAndPeriodAndStaysConnectedThroughQuietGaps()
        {
            // 400 ms between messages: longer than the connector's 200 ms receive timeout.
            using (var clock = new ClockBeaconServer(0, true) { StartSeconds = 754, Period = 2, IntervalMilliseconds = 400 })
            {
                clock.Start();
                var connector = new BeaconConnector();
                try
                {
                    Assert.True(connector.OpenBeaconConnection("127.0.0.1", clock.Port, "user", "pw"));
                    Assert.True(WaitUntil(() => connector.BeaconType == BeaconType.DataBoard));

                    Assert.InRange(int.Parse(connector.CurrentGameTimeRelativeMMSS), 1234, 1244);
                    Assert.Equal("0002", connector.CurrentPeriod);
                    Assert.True(WaitUntil(() => clock.LastLogin != null));
                    // The server records the login it received as user and password joined by a
                    // bar.
                    Assert.Equal("user|pw", clock.LastLogin);
                    string first = connector.CurrentGameTimeRelativeMMSS;
                    // A later time value proves that messages keep arriving across the 400 ms
                    // gaps.
                    Assert.True(WaitUntil(() => connector.CurrentGameTimeRelativeMMSS != first));
                }
                finally
                {
                    connector.CloseBeaconConnection();
                }
            }
        }

        [Fact]
        public void BeaconChanged_FiresWhenTheClockChangesOnly()
        {
            // 100 ms between messages, the text changes once a second.
            using (var clock = new ClockBeaconServer(0, false) { StartSeconds = 60, Period = 1, IntervalMilliseconds = 100 })
            {
                clock.Start();
                var connector = new ZeromqBeaconConnector();
                int changes = 0;
                connector.BeaconChanged += (s, e) => Interlocked.Increment(ref changes);
                try
                {
                    connector.OpenBeaconConnection("127.0.0.1", clock.Port, "", "");
                    Assert.True(WaitUntil(() => changes >= 1));
                    int before = changes;
                    Thread.Sleep(2500);

                    // Over 2.5 s the text changes about two or three times while roughly 25
                    // messages arrive, so a count of 1 to 4 shows the event follows changes, not
                    // messages.
                    Assert.InRange(changes - before, 1, 4);
                }
                finally
                {
                    connector.CloseBeaconConnection();
                }
            }
        }

        [Fact]
        public void BeaconConnector_ConnectsAgainAfterTheClockEndedTheLastConnection()
        {
            var connector = new BeaconConnector();
            try
            {
                using (var first = new ClockBeaconServer(0, true) { StartSeconds = 754, Period = 2 })
                {
                    first.Start();
                    Assert.True(connector.OpenBeaconConnection("127.0.0.1", first.Port, "user", "pw"));
                    Assert.True(WaitUntil(() => connector.BeaconType == BeaconType.DataBoard));
                }
                // The first clock has closed the connection, so the listener ended by itself.
                Thread.Sleep(500);
                using (var second = new ClockBeaconServer(0, true) { StartSeconds = 1800, Period = 3 })
                {
                    second.Start();
                    // The same connector instance is opened again on the new port.
                    Assert.True(connector.OpenBeaconConnection("127.0.0.1", second.Port, "user", "pw"));
                    // Waiting for "0003" makes sure the values come from the second clock, not
                    // values left over from the first.
                    Assert.True(WaitUntil(() => connector.CurrentPeriod == "0003"), "Period after reconnecting: " + connector.CurrentPeriod);
                    // 1800 s is 30:00, read as 3000, with up to ten seconds of allowance.
                    Assert.InRange(int.Parse(connector.CurrentGameTimeRelativeMMSS), 3000, 3010);
                }
            }
            finally
            {
                connector.CloseBeaconConnection();
            }
        }

        [Fact]
        public void UnreadableMessage_GivesTheErrorValues()
        {
            using (var publisher = new PublisherSocket())
            {
                // A zero linger lets the publisher be disposed without waiting on unsent frames.
                publisher.Options.Linger = TimeSpan.Zero;
                int port = publisher.BindRandomPort("tcp://127.0.0.1");
                var connector = new ZeromqBeaconConnector();
                try
                {
                    connector.OpenBeaconConnection("127.0.0.1", port, "", "");
                    // The frame is sent again on every poll because a ZeroMQ subscriber drops
                    // frames published before its connection is up.
                    Assert.True(WaitUntil(() => { publisher.SendFrame(ClockBeaconServer.TsrMessage("12:34 2")); return connector.BeaconType == BeaconType.TSR; }));
                    // 0xC1 is a MessagePack type byte that is never used.
                    Assert.True(WaitUntil(() => { publisher.SendFrame(new byte[] { 0xC1 }); return connector.BeaconType == BeaconType.Invalid; }));

                    // After an unreadable frame, the connector is expected to report these fixed
                    // error values.
                    Assert.Equal("ERROR", connector.CurrentBeacon);
                    Assert.Equal("0000", connector.CurrentGameTimeRelativeMMSS);
                    Assert.Equal("ERRO", connector.CurrentPeriod);
                }
                finally
                {
                    connector.CloseBeaconConnection();
                }
            }
        }
    }
}
