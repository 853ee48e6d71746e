/*
 * Holds the latest beacon message and exposes it as a game time and a period. After connecting,
 * derived classes call StartLoop, which captures the caller's SynchronizationContext and runs
 * Listen on a new thread. Listen passes raw messages to SetBeacon. SetBeacon decodes payloads
 * longer than 100 bytes as UTF-8 DataBoard text and shorter ones as a MessagePack string for TSR,
 * and it raises BeaconChanged only when the text or type changed. Readers lock beaconLock so the
 * beacon text and type are read as a matching pair. CloseBeaconConnection sets the shared stopLoop
 * flag and joins the thread.
 */
using System;
using System.Text.RegularExpressions;
using System.Threading;
using System.IO;
using MsgPack.Serialization;
using MsgPack;

namespace LOS6Connector
{
    public enum BeaconType
    {
        Invalid,
        DataBoard,
        TSR
    }

    public abstract class BeaconConnectorBase
    {
        private string _currentBeacon;
        private BeaconType _currentBeaconType;

        public abstract bool OpenBeaconConnection(string address, int port, string username, string password);

        public BeaconType BeaconType { get { return _currentBeaconType; } }
        public string CurrentBeacon { get { return _currentBeacon; } }
        public event EventHandler BeaconChanged;

        /// <summary>
        /// When StartLoop captured a context, the event is posted so handlers run on that context's
        /// thread. Otherwise it fires synchronously on the listener thread while SetBeacon still
        /// holds beaconLock.
        /// </summary>
        protected void OnBeaconChanged()
        {
            if (eventContext == null)
                BeaconChanged?.Invoke(this, EventArgs.Empty);
            else
            {
                // Takes a local copy so an unsubscribe between the null check and the posted
                // callback cannot leave a null delegate.
                EventHandler handler = BeaconChanged;
                if (handler != null)
                    eventContext.Post(_ => handler(this, EventArgs.Empty), null);
            }
        }

        /// <summary>
        /// DataBoard text gives characters 10 to 13. TSR text is split by tsrRegex, so "7:3 2"
        /// gives minutes "7" and seconds "3", formatted as "0703". Unparsable parts count as 0. A
        /// non-matching TSR string returns "0", and an Invalid type or too-short text returns
        /// "0000".
        /// </summary>
        public string CurrentGameTimeRelativeMMSS
        {
            get
            {
                lock (beaconLock)
                {
                    try
                    {
                        if (_currentBeaconType == BeaconType.DataBoard)
                            return _currentBeacon.Substring(10, 4);

                        else if (_currentBeaconType == BeaconType.TSR)
                        {
                            Match m = tsrRegex.Match(_currentBeacon);

                            if (!m.Success)
                                return "0";

                            int mm = 0;
                            Int32.TryParse(m.Groups[2].Value, out mm);

                            int ss = 0;
                            Int32.TryParse(m.Groups[3].Value, out ss);

                            int cs = 0;
                            Int32.TryParse(m.Groups[4].Value, out cs);

                            return String.Format("{0:00}{1:00}", mm, ss);
                        }

                        return "0000";
                    }
                    catch (Exception)
                    {
                        return "0000";
                    }

                }
            }
        }
        /// <summary>
        /// DataBoard text gives characters 16 to 19, and TSR text gives whatever follows the time,
        /// so "12:05 2" yields "2". An exception, such as text that is too short, yields "0".
        /// </summary>
        public string CurrentPeriod
        {
            get
            {
                lock (beaconLock)
                {
                    try
                    {
                        if (_currentBeaconType == BeaconType.DataBoard)
                            return _currentBeacon.Substring(16, 4);

                        else if (_currentBeaconType == BeaconType.TSR)
                        {
                            Match m = tsrRegex.Match(_currentBeacon);

                            if (!m.Success)
                                return "ERRO";

                            return m.Groups[4].Value;
                        }

                        return "ERRO";
                    }
                    catch (Exception)
                    {
                        return "0";
                    }
                }
            }
        }

        /// <summary>
        /// Does nothing when no listener is running; otherwise it blocks until Listen has closed
        /// its socket and returned. It must not run on the listener thread itself, for example from
        /// a BeaconChanged handler invoked without a context, because Join would then wait on its
        /// own thread.
        /// </summary>
        public void CloseBeaconConnection()
        {
            lock (threadLock)
            {
                if (loopThread == null)
                    return;
                stopLoop = true;
                loopThread.Join();
                loopThread = null;
            }
        }

        protected void SetBeacon(Byte[] beaconMsg)
        {
            lock (beaconLock)
            {
                string beacon = "";
                BeaconType beaconType = BeaconType.Invalid;

                // The length alone picks the format: more than 100 bytes is DataBoard text,
                // anything else is tried as MessagePack.
                if (beaconMsg.Length > 100)
                {
                    beacon = System.Text.Encoding.UTF8.GetString(beaconMsg);
                    beaconType = BeaconType.DataBoard;
                }
                else
                {
                    using (MemoryStream stream = new MemoryStream(beaconMsg))
                    {
                        try
                        {
                            var serializer = MessagePackSerializer.Get<string>();
                            beacon = serializer.Unpack(stream);
                            beaconType = BeaconType.TSR;
                        }
                        catch (Exception)
                        {
                            // An undecodable payload keeps the type Invalid, so the getters fall
                            // back to their default strings.
                            beacon = "ERROR";
                        }
                    }
                }

                // Fires the event only when the text or the type actually differs, so repeated
                // identical beacons raise nothing.
                if (_currentBeacon != beacon || beaconType != _currentBeaconType)
                {
                    _currentBeacon = beacon;
                    _currentBeaconType = beaconType;
                    OnBeaconChanged();
                }
            }
        }

        protected void StartLoop()
        {
            lock (threadLock)
            {
                // The thread that opens the connection decides where BeaconChanged handlers will
                // run.
                eventContext = SynchronizationContext.Current;
                stopLoop = false; // CloseBeaconConnection leaves it set when the listener had already ended

                loopThread = new Thread(Listen);
                loopThread.Start();
            }
        }

        protected abstract void Listen();

        private Thread loopThread;
        private SynchronizationContext eventContext;

        /// <summary>
        /// Volatile because the closing thread writes it while the listener thread polls it in its
        /// loop.
        /// </summary>
        protected volatile bool stopLoop = false;
        private object beaconLock = new object();
        private object threadLock = new object();

        /// <summary>
        /// Shared by all instances; its groups are 2 = text before ':', 3 = text after ':' up to a
        /// space, 4 = the rest after any whitespace.
        /// </summary>
        static Regex tsrRegex = new Regex(@"(([^ ]*):([^ ]*))\s*(.*)");
    }
}
