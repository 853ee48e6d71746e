// Stand-in for the outside complement.sync library (namespace complement.sync): the store itself,
// named lists held as JSON arrays (Newtonsoft.Json), with change handlers per name. Local SetAll and
// remote SET (StoreServer) both go through Set, which fires the handlers after the list is replaced.
using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace complement.sync
{
    public class Store : IStore
    {
        private readonly object _lock = new object();
        private readonly Dictionary<string, JArray> _lists = new Dictionary<string, JArray>(StringComparer.Ordinal);
        private readonly Dictionary<string, List<EventHandler<StoreEventArgs>>> _handlers =
            new Dictionary<string, List<EventHandler<StoreEventArgs>>>(StringComparer.Ordinal);

        public void Create(string name)
        {
            CheckName(name);
            lock (_lock)
            {
                if (!_lists.ContainsKey(name)) _lists[name] = new JArray();
            }
        }

        public bool Contains(string name)
        {
            lock (_lock) return name != null && _lists.ContainsKey(name);
        }

        public IList<string> Names
        {
            get { lock (_lock) return _lists.Keys.OrderBy(n => n, StringComparer.Ordinal).ToList(); }
        }

        public void AddChangeHandler(string name, EventHandler<StoreEventArgs> handler)
        {
            CheckName(name);
            if (handler == null) throw new ArgumentNullException(nameof(handler));
            lock (_lock)
            {
                List<EventHandler<StoreEventArgs>> list;
                if (!_handlers.TryGetValue(name, out list)) _handlers[name] = list = new List<EventHandler<StoreEventArgs>>();
                list.Add(handler);
            }
        }

        public void RemoveChangeHandler(string name, EventHandler<StoreEventArgs> handler)
        {
            lock (_lock)
            {
                List<EventHandler<StoreEventArgs>> list;
                if (name != null && _handlers.TryGetValue(name, out list)) list.Remove(handler);
            }
        }

        public ISynchronizedList<T> GetList<T>(string name)
        {
            return Contains(name) ? new SynchronizedList<T>(this, name) : null;
        }

        /// <summary>The list as JSON text, or null when there is none.</summary>
        public string GetJson(string name)
        {
            lock (_lock)
            {
                JArray items;
                return name != null && _lists.TryGetValue(name, out items) ? items.ToString(Formatting.None) : null;
            }
        }

        internal JArray GetItems(string name)
        {
            lock (_lock)
            {
                JArray items;
                if (!_lists.TryGetValue(name, out items))
                    throw new InvalidOperationException("The store holds no list named " + name + ".");
                return (JArray)items.DeepClone();
            }
        }

        /// <summary>
        /// Replaces (or creates) the list and then calls its change handlers on this thread. A
        /// handler's exception reaches the caller after all handlers have run.
        /// </summary>
        public void Set(string name, JArray items, bool isRemote)
        {
            CheckName(name);
            if (items == null) throw new ArgumentNullException(nameof(items));
            EventHandler<StoreEventArgs>[] handlers;
            lock (_lock)
            {
                _lists[name] = (JArray)items.DeepClone();
                List<EventHandler<StoreEventArgs>> list;
                handlers = _handlers.TryGetValue(name, out list) ? list.ToArray() : new EventHandler<StoreEventArgs>[0];
            }
            var args = new StoreEventArgs(name, items.Count, isRemote);
            Exception first = null;
            foreach (var handler in handlers)
            {
                try { handler(this, args); }
                catch (Exception ex) { if (first == null) first = ex; }
            }
            if (first != null)
                throw new StoreHandlerException("A change handler of list " + name + " failed: " + first.Message, first);
        }

        /// <summary>Reads a JSON array, keeping date-like strings as strings.</summary>
        public static JArray ParseArray(string json)
        {
            using (var reader = new JsonTextReader(new System.IO.StringReader(json ?? "")) { DateParseHandling = DateParseHandling.None })
            {
                var token = JToken.ReadFrom(reader);
                var array = token as JArray;
                if (array == null) throw new JsonReaderException("A JSON array was expected, not " + token.Type + ".");
                if (reader.Read() && reader.TokenType != JsonToken.Comment)
                    throw new JsonReaderException("Text follows the JSON array.");
                return array;
            }
        }

        internal static void CheckName(string name)
        {
            if (string.IsNullOrEmpty(name) || name.Any(char.IsWhiteSpace))
                throw new ArgumentException("A list name must be non-empty and hold no white space.", nameof(name));
        }
    }

    /// <summary>Thrown by Set when a change handler failed (the list was set all the same).</summary>
    public class StoreHandlerException : Exception
    {
        public StoreHandlerException(string message, Exception inner) : base(message, inner) { }
    }

    internal class SynchronizedList<T> : ISynchronizedList<T>
    {
        private readonly Store _store;

        internal SynchronizedList(Store store, string name)
        {
            _store = store;
            Name = name;
        }

        public string Name { get; }

        public void SetAll(IEnumerable<T> items)
        {
            var array = JArray.FromObject((items ?? Enumerable.Empty<T>()).ToList());
            _store.Set(Name, array, false);
        }

        public List<T> AsList()
        {
            return _store.GetItems(Name).ToObject<List<T>>() ?? new List<T>();
        }

        public int Count => _store.GetItems(Name).Count;
    }
}
