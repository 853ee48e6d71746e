/*
 * Holds one game report: teams, roster, officials, timing fields, shot counts, and an ordered list
 * of game actions. It also keeps a Guid-keyed registry of synced objects, meaning the report and
 * its actions. Property setters raise PropertyChanged and then SyncedPropertyChanged, which
 * carries the name, the owner and the current value read by reflection. SetSyncedProperty applies
 * such a change the other way, by Guid and property name. Adding or removing an action updates the
 * list, the registry and the action's back reference together, then raises ActionAddedOrRemoved.
 * The registry is not serialized, so AfterDeserialize must run after loading.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using System.ComponentModel;
using System.Reflection;

namespace EvsaRen
{
    [Serializable]
    public class IHGameReport : ISyncedObject, INotifyPropertyChanged
    {
        private Team _homeTeam;
        private Team _awayTeam;
        private List<Player> _players;
        private List<GameOfficial> _gameOfficials;
        private int _attendance;
        private DateTime? _scheduledTime;
        private DateTime? _beginTime;
        private DateTime? _endTime;
        private string _homeTimeoutTaken;
        private string _awayTimeoutTaken;
        private string _currentGametimeMMSS;
        private List<int> _shotsOnGoalPerPeriodHome;
        private List<int> _shotsOnGoalPerPeriodAway;

        public GametimeDefinition GametimeDefinition { get; set; }

        public Team HomeTeam {
            get
            {
                return _homeTeam;
            }
            set
            {
                if (_homeTeam != value)
                {
                    _homeTeam = value;
                    // The lambda must be a plain member access such as m => m.HomeTeam, whose
                    // member name "HomeTeam" is what gets raised.
                    RaisePropertyChanged<Team>(m => m.HomeTeam);
                }
            }
        }
        public Team AwayTeam {
            get
            {
                return _awayTeam;
            }
            set
            {
                if (_awayTeam != value)
                {
                    _awayTeam = value;
                    RaisePropertyChanged<Team>(m => m.AwayTeam);
                }
            }
        }

        /// <summary>
        /// Returns the live list typed as IEnumerable. Additions and removals go through the
        /// methods below so the registry and back references stay in step with it.
        /// </summary>
        public IEnumerable<GameAction> GameActions
        {
            get
            {
                return _gameActions;
            }
        }

        [field: NonSerialized]
        public event EventHandler<ActionAddedOrRemovedEventArgs> ActionAddedOrRemoved;

        /// <summary>
        /// An index of -1 appends; any other index inserts at that position, and List.Insert throws
        /// ArgumentOutOfRangeException outside 0..Count. The action is linked back to this report
        /// and registered by its Guid. If the Guid is already present, the list still grows but the
        /// registry keeps the earlier object. The event's Index is the argument as given, so it is
        /// -1 for an append.
        /// </summary>
        public void AddGameAction(GameAction action, int index = -1)
        {
            if (index == -1) _gameActions.Add(action);
            else _gameActions.Insert(index, action);
            action.GameReport = this;
            if (!_syncedObjects.ContainsKey(action.Guid))
            {
                _syncedObjects.Add(action.Guid, action);
            }
            RaiseActionAddedOrRemoved(this, new ActionAddedOrRemovedEventArgs() { Action = action, Index = index, Added = true });
        }

        /// <summary>
        /// Replaces or adds only the registry entry for the action's Guid; the action list and the
        /// GameReport back reference are left untouched.
        /// </summary>
        public void ModifyGameAction(GameAction action)
        {
            _syncedObjects[action.Guid] = action;
        }
        public void RemoveGameAction(int index)
        {
            // Negative or too-large indexes are rejected with ArgumentException before the lookup;
            // removal then goes through the Guid-based method.
            if ((index < 0) || (index >= _gameActions.Count)) throw new ArgumentException("Index out of range");

            GameAction ga = _gameActions[index];
            RemoveGameActionGuid(ga.Guid);
        }

        public void RemoveGameActionGuid(Guid guid)
        {
            // Single throws InvalidOperationException when no action, or more than one, has this
            // Guid, and nothing is changed.
            GameAction ga = _gameActions.Where(a => a.Guid == guid).Single();
            ga.GameReport = null;
            _gameActions.Remove(ga);
            _syncedObjects.Remove(guid);
            // Index is not set here and stays 0, so handlers must identify the removed action by
            // Action rather than Index.
            RaiseActionAddedOrRemoved(this, new ActionAddedOrRemovedEventArgs() { Action = ga, Added = false});
        }

        private void RaiseActionAddedOrRemoved(IHGameReport iHGameReport, ActionAddedOrRemovedEventArgs actionAddedOrRemovedEventArgs)
        {
            // Copying the delegate to a local first means a subscriber detaching between the null
            // check and the call cannot cause a NullReferenceException.
            var handler = ActionAddedOrRemoved;
            if (handler != null)
            {
                handler(iHGameReport, actionAddedOrRemovedEventArgs);
            }
        }

        public DateTime MyTimeReference { get; set; }

        public long StartingTime { get; set; }

        /// <summary>
        /// A public field without NonSerialized, so the log is serialized along with the report.
        /// </summary>
        public List<GametimeLogEntry> GametimeLog = new List<GametimeLogEntry>();

        private List<GameAction> _gameActions = new List<GameAction>();

        /// <summary>
        /// Field initializers do not run during binary deserialization, so this is null after
        /// loading until AfterDeserialize rebuilds it.
        /// </summary>
        [NonSerialized]
        private Dictionary<Guid, ISyncedObject> _syncedObjects = new Dictionary<Guid, ISyncedObject>();

        public IHGameReport()
        {
            Guid = Guid.NewGuid();
        }

        public int GoalsHome
        {
            get
            {
                // Counted on each read by scanning the actions, so there is no stored total to
                // keep in step.
                return GameActions.OfType<GoalAction>().Count(g => g.Team == TeamSide.HOME);
            }
        }

        public int GoalsAway
        {
            get
            {
                return GameActions.OfType<GoalAction>().Count(g => g.Team == TeamSide.AWAY);
            }
        }

        /// <summary>
        /// Creates or empties the registry and registers the report under its own Guid. It then
        /// registers each action, keeping the first on duplicate Guids, and points each action's
        /// GameReport back at this report.
        /// </summary>
        public void AfterDeserialize()
        {
            if (_syncedObjects == null) _syncedObjects = new Dictionary<Guid, ISyncedObject>();
            else _syncedObjects.Clear();

            _syncedObjects.Add(Guid, this);

            foreach(GameAction ga in _gameActions)
            {
                if (!_syncedObjects.ContainsKey(ga.Guid))
                {
                    _syncedObjects.Add(ga.Guid, ga);
                }
                ga.GameReport = this;
            }
        }

        public System.Guid Guid
        {
            get;
            set;
        }

        [field: NonSerialized]
        public  event PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            PropertyChangedEventHandler handler = PropertyChanged;

            if (handler != null)
            {
                handler(this, new PropertyChangedEventArgs(propertyName));
            }
            NotifySyncedPropertyChange(this, propertyName);
        }

        /// <summary>
        /// A body that is not a MemberExpression leaves me null, and the next line then throws
        /// NullReferenceException.
        /// </summary>
        protected void RaisePropertyChanged<P>(Expression<Func<IHGameReport, P>> expr)
        {
            var me = expr.Body as MemberExpression;
            RaisePropertyChanged(me.Member.Name); 
        }

        [field: NonSerialized]
        public event EventHandler<SyncedPropertyChangeEventArgs> SyncedPropertyChanged;
        /// <summary>
        /// Reflection runs only when there is a subscriber. The lookup includes non-public instance
        /// properties, and a name matching no property leaves prop null so GetValue throws. Callers
        /// invoke this after storing the field, so the value read is the new one.
        /// </summary>
        internal void NotifySyncedPropertyChange(ISyncedObject obj, string propertyName)
        {
            EventHandler<SyncedPropertyChangeEventArgs> handler = SyncedPropertyChanged;

            if (handler != null)
            {
                // find reference to property get
                PropertyInfo prop = obj.GetType().GetProperty(propertyName, BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic);
                object value = prop.GetValue(obj, null);

                handler(this, new SyncedPropertyChangeEventArgs() { PropertyName = propertyName, SyncedObject = obj, Value = value });
            }
        }

        /// <summary>
        /// Finds the registered object by Guid and sets the named property by reflection. This runs
        /// the property's setter, including any notification it raises when the value differs. An
        /// unknown Guid throws Exception("Guid not registered"). An unknown property name leaves
        /// prop null and throws.
        /// </summary>
        public void SetSyncedProperty(Guid syncedObjectGuid, string propertyName, object value)
        {
            ISyncedObject syncedObject = null;
            if (_syncedObjects.TryGetValue(syncedObjectGuid, out syncedObject) == true)
            {
                PropertyInfo prop = syncedObject.GetType().GetProperty(propertyName, BindingFlags.Instance| BindingFlags.Public | BindingFlags.NonPublic);
                prop.SetValue(syncedObject, value, null);
            }
            else
            {
                throw new Exception("Guid not registered");
            }
        }

        /// <summary>
        /// Compared by reference: assigning a different list instance notifies, but adding to or
        /// removing from the current list does not.
        /// </summary>
        public List<Player> Players {
            get
            {
                return _players;
            }
            set
            {
                if (_players != value)
                {
                    _players = value;
                    RaisePropertyChanged("Players");
                }
            }
        }

        public List<GameOfficial> GameOfficials
        {
            get
            {
                return _gameOfficials;
            }
            set
            {
                if (_gameOfficials != value)
                {
                    _gameOfficials = value;
                    RaisePropertyChanged("GameOfficials");
                }
            }
        }

        public int Attendance
        {
            get
            {
                return _attendance;
            }
            set
            {
                if (_attendance != value)
                {
                    _attendance = value;
                    RaisePropertyChanged("Attendance");
                }
            }
        }

        public DateTime? ScheduledTime
        {
            get
            {
                
                return _scheduledTime;
            }
            set
            {
                if (_scheduledTime != value)
                {
                    _scheduledTime = value;
                    RaisePropertyChanged("ScheduledTime");
                }
            }
        }

        public DateTime? BeginTime
        {
            get
            {
                return _beginTime;
            }
            set
            {
                if (_beginTime != value)
                {
                    _beginTime = value;
                    RaisePropertyChanged("BeginTime");
                }
            }
        }

        public DateTime? EndTime
        {
            get
            {
                return _endTime;
            }
            set
            {
                if (_endTime != value)
                {
                    _endTime = value;
                    RaisePropertyChanged("EndTime");
                }
            }
        }

        public String HomeTimeoutTaken
        {
            get
            {
                return _homeTimeoutTaken;
            }
            set
            {
                if (_homeTimeoutTaken != value)
                {
                    _homeTimeoutTaken = value;
                    RaisePropertyChanged("HomeTimeoutTaken");
                }
            }
        }

        public String AwayTimeoutTaken
        {
            get
            {
                return _awayTimeoutTaken;
            }
            set
            {
                if (_awayTimeoutTaken != value)
                {
                    _awayTimeoutTaken = value;
                    RaisePropertyChanged("AwayTimeoutTaken");
                }
            }
        }

        public string CurrentGametimeMMSS
        {
            get
            {
                return _currentGametimeMMSS;
            }
            set
            {
                if (_currentGametimeMMSS != value)
                {
                    _currentGametimeMMSS = value;
                    RaisePropertyChanged("CurrentGametimeMMSS");
                }
            }
        }

        public List<int> ShotsOnGoalPerPeriodHome
        {
            get
            {
                return _shotsOnGoalPerPeriodHome;
            }
            set
            {
                if (_shotsOnGoalPerPeriodHome != value)
                {
                    _shotsOnGoalPerPeriodHome = value;
                    RaisePropertyChanged("ShotsOnGoalPerPeriodHome");
                }
            }
        }

        public List<int> ShotsOnGoalPerPeriodAway
        {
            get
            {
                return _shotsOnGoalPerPeriodAway;
            }
            set
            {
                if (_shotsOnGoalPerPeriodAway != value)
                {
                    _shotsOnGoalPerPeriodAway = value;
                    RaisePropertyChanged("ShotsOnGoalPerPeriodAway");
                }
            }
        }


    }

    /// <summary>
    /// When Added is true, Index is the insert position, or -1 for an append; on removal it stays
    /// 0.
    /// </summary>
    public class ActionAddedOrRemovedEventArgs : EventArgs
    {
        public GameAction Action { get; set; }
        public int Index { get; set; }
        public bool Added { get; set; }
    }

    /// <summary>
    /// Value is read by reflection after the change, so it is the new value; together with
    /// PropertyName and the owner's Guid it can be replayed through SetSyncedProperty.
    /// </summary>
    public class SyncedPropertyChangeEventArgs : EventArgs
    {
        public ISyncedObject SyncedObject { get; set; }
        public string PropertyName { get; set; }
        public Object Value { get; set; }
    }
}
