/*
 * A goalkeeper change event carrying an on/off state and an optional new goalkeeper number. Both
 * setters notify through the inherited RaisePropertyChanged only when the value actually changes.
 */
using System;

namespace EvsaRen
{
    [Serializable]
    public class GoalkeeperOnOffAction : GameAction
    {
        private OnOffStateEnum _onOffState;
        public OnOffStateEnum OnOffState {
            get
            {
                return _onOffState;
            }
            set
            {
                if (_onOffState != value)
                {
                    _onOffState = value;
                    RaisePropertyChanged("OnOffState");
                }
            }
        }

        private int? _newGoalkeeper;
        /// <summary>
        /// Nullable; because null equals null, clearing an already empty value notifies nothing.
        /// </summary>
        public int? NewGoalkeeper
        {
            get
            {
                return _newGoalkeeper;
            }
            set
            {
                if (_newGoalkeeper != value)
                {
                    _newGoalkeeper = value;
                    RaisePropertyChanged("NewGoalkeeper");
                }
            }
        }
    }
}
