using System;
using System.ComponentModel;

namespace EvsaRen
{
    /// <summary>
    /// Base of every game action. Each action gets its own Guid, so the report's sync table can
    /// address it; changes are reported to the report the action belongs to.
    /// </summary>
    [Serializable]
    public class GameAction : ISyncedObject
    {
        [NonSerialized]
        private IHGameReport _gameReport;

        public GameAction()
        {
            Guid = Guid.NewGuid();
        }

        public Guid Guid { get; set; }

        /// <summary>
        /// Set by IHGameReport when the action is added, cleared when it is removed.
        /// </summary>
        public IHGameReport GameReport
        {
            get { return _gameReport; }
            set { _gameReport = value; }
        }

        public TeamSide Team { get; set; }
        public string GametimeMMSS { get; set; }
        public int? PlayerNr { get; set; }
        public int? OpponentPlayerNr { get; set; }
        public int? Period { get; set; }
        public string ActionSubType { get; set; }

        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
            {
                handler(this, new PropertyChangedEventArgs(propertyName));
            }
            if (_gameReport != null)
            {
                _gameReport.NotifySyncedPropertyChange(this, propertyName);
            }
        }
    }

    [Serializable]
    public class FaceoffAction : GameAction
    {
    }
}
