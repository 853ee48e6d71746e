/*
 * A line change event holding three lists of numbers: those coming on, those going off and those
 * on the ice. Each list notifies through the inherited RaisePropertyChanged when it is replaced.
 */
using System;
using System.Collections.Generic;

namespace EvsaRen
{
    [Serializable]
    public class OnOffAction : GameAction
    {
        /// <summary>
        /// The lists start null; nothing in this class creates them.
        /// </summary>
        private List<int> _playersOn;
        private List<int> _playersOff;
        private List<int> _playersOnIce;

        public List<int> PlayersOn {
            get
            {
                return _playersOn;
            }
            set
            {
                // Comparison is by reference, so a new list with equal contents still notifies,
                // while editing the existing list notifies nothing.
                if (_playersOn != value)
                {
                    _playersOn = value;
                    RaisePropertyChanged("PlayersOn");
                }
            }
        }
        public List<int> PlayersOff { 
            get
            {
                return _playersOff;
            }
            set
            {
                if (_playersOff != value)
                {
                    _playersOff = value;
                    RaisePropertyChanged("PlayersOff");
                }
            }
        }
        public List<int> PlayersOnIce { 
            get
            {
                return _playersOnIce;
            }
            set
            {
                if (_playersOnIce != value)
                {
                    _playersOnIce = value;
                    RaisePropertyChanged("PlayersOnIce");
                }
            }
        }
    }
}
