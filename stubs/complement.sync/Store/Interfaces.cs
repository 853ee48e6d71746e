// Stand-in for the outside complement.sync library (namespace complement.sync): the store API the
// program calls (Form1.StartupAndTimeline.vb PrepareForm, Form1.SyncAndLanguage.vb SyncRosterList / ReadPlayersOnIceFromSync). A master
// binds a TCP port and holds named lists; remote clients on that port read and set lists with the
// line protocol described in StoreServer.cs, and every change fires the list's change handlers.
using System;
using System.Collections.Generic;

namespace complement.sync
{
    /// <summary>Something that offers a store (the master, once bound).</summary>
    public interface IStoreProvider
    {
        /// <summary>The store; Nothing until the master is bound.</summary>
        IStore Store { get; }
    }

    /// <summary>The side that owns the store and serves it on a TCP port.</summary>
    public interface ISynchronizerMaster : IStoreProvider, IDisposable
    {
        /// <summary>
        /// Binds the store's port. The endpoint is "tcp://host:port" ("*" for every interface).
        /// Throws (a SocketException) when the port is taken, e.g. by a second instance.
        /// </summary>
        void Bind(string endpoint);

        /// <summary>Waits until the store is served; -1 waits without end. True when it is.</summary>
        bool WaitForStore(int timeoutMs);

        /// <summary>The local endpoint actually bound ("tcp://address:port"), Nothing before Bind.</summary>
        string BoundEndpoint { get; }

        /// <summary>Stops serving and closes every client connection.</summary>
        void Close();
    }

    /// <summary>The named lists. Names are case-sensitive and hold no white space.</summary>
    public interface IStore
    {
        /// <summary>Creates an empty list under the name, unless one exists.</summary>
        void Create(string name);

        /// <summary>Whether a list of that name exists.</summary>
        bool Contains(string name);

        /// <summary>The names of all lists.</summary>
        IList<string> Names { get; }

        /// <summary>
        /// Calls the handler whenever the list of that name is set, locally or by a remote client.
        /// The list need not exist yet. Handlers run on the thread that made the change (a client's
        /// connection thread for remote changes).
        /// </summary>
        void AddChangeHandler(string name, EventHandler<StoreEventArgs> handler);

        void RemoveChangeHandler(string name, EventHandler<StoreEventArgs> handler);

        /// <summary>A typed view of the list, or Nothing when no list of that name exists yet.</summary>
        ISynchronizedList<T> GetList<T>(string name);
    }

    /// <summary>A typed view of one list of the store; the items are kept as JSON (Newtonsoft.Json).</summary>
    public interface ISynchronizedList<T>
    {
        string Name { get; }

        /// <summary>Replaces the whole list and fires the change handlers.</summary>
        void SetAll(IEnumerable<T> items);

        /// <summary>A copy of the current items.</summary>
        List<T> AsList();

        int Count { get; }
    }

    /// <summary>What a change handler is told.</summary>
    public class StoreEventArgs : EventArgs
    {
        public StoreEventArgs(string name, int count, bool isRemote)
        {
            Name = name;
            Count = count;
            IsRemote = isRemote;
        }

        /// <summary>The list that changed.</summary>
        public string Name { get; }

        /// <summary>How many items it holds now.</summary>
        public int Count { get; }

        /// <summary>True when a remote client set it.</summary>
        public bool IsRemote { get; }
    }
}
