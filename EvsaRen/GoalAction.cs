/*
 * A goal event that extends GameAction with two optional assist numbers, empty-net and
 * penalty-shot flags, and six positive and six negative participation slots. The assist and flag
 * properties are plain auto-properties that raise nothing when set. Each participation slot has
 * its own private field, and its setter calls the inherited RaisePropertyChanged with its own name
 * only when the assigned value differs from the stored one.
 */
using System;

namespace EvsaRen
{
    [Serializable]
    public class GoalAction : GameAction
    {
        /// <summary>
        /// Nullable, so an unassisted goal leaves both empty; assigning these or the two flags
        /// below calls no change notification.
        /// </summary>
        public int? AssistNr { get; set; }
        public int? Assist2Nr { get; set; }
        public bool IsEmptyNetGoal { get; set; }
        public bool GoalWasScoredByPenalty { get; set; }

        /// <summary>
        /// Backing fields for the participation slots; nothing in this class orders them or removes
        /// duplicates, so the same number may sit in several slots.
        /// </summary>
        private int? _positiveParticipation1;
        private int? _positiveParticipation2;
        private int? _positiveParticipation3;
        private int? _positiveParticipation4;
        private int? _positiveParticipation5;
        private int? _positiveParticipation6;
        private int? _negativeParticipation1;
        private int? _negativeParticipation2;
        private int? _negativeParticipation3;
        private int? _negativeParticipation4;
        private int? _negativeParticipation5;
        private int? _negativeParticipation6;

        /// <summary>
        /// Lifted int? equality applies here: null equals null and differs from any number.
        /// Clearing a filled slot therefore notifies, while clearing an already empty one does not.
        /// </summary>
        public int? PositiveParticipation1
        {
            get
            {
                return _positiveParticipation1;
            }
            set
            {
                // Writing the same value again raises nothing, so repeated identical writes
                // produce a single notification.
                if (_positiveParticipation1 != value)
                {
                    _positiveParticipation1 = value;
                    // The string must match the property name exactly, because it is passed on as
                    // the name of the changed property.
                    RaisePropertyChanged("PositiveParticipation1");
                }
            }
        }

        public int? PositiveParticipation2
        {
            get
            {
                return _positiveParticipation2;
            }
            set
            {
                if (_positiveParticipation2 != value)
                {
                    _positiveParticipation2 = value;
                    RaisePropertyChanged("PositiveParticipation2");
                }
            }
        }

        public int? PositiveParticipation3
        {
            get
            {
                return _positiveParticipation3;
            }
            set
            {
                if (_positiveParticipation3 != value)
                {
                    _positiveParticipation3 = value;
                    RaisePropertyChanged("PositiveParticipation3");
                }
            }
        }

        public int? PositiveParticipation4
        {
            get
            {
                return _positiveParticipation4;
            }
            set
            {
                if (_positiveParticipation4 != value)
                {
                    _positiveParticipation4 = value;
                    RaisePropertyChanged("PositiveParticipation4");
                }
            }
        }

        public int? PositiveParticipation5
        {
            get
            {
                return _positiveParticipation5;
            }
            set
            {
                if (_positiveParticipation5 != value)
                {
                    _positiveParticipation5 = value;
                    RaisePropertyChanged("PositiveParticipation5");
                }
            }
        }

        /// <summary>
        /// There is no collection view of the slots, so code that wants every positive entry must
        /// read all six properties one by one.
        /// </summary>
        public int? PositiveParticipation6
        {
            get
            {
                return _positiveParticipation6;
            }
            set
            {
                if (_positiveParticipation6 != value)
                {
                    _positiveParticipation6 = value;
                    RaisePropertyChanged("PositiveParticipation6");
                }
            }
        }

        /// <summary>
        /// The negative slots mirror the positive ones field for field. Copying a block to add a
        /// slot requires renaming the field, the property and the string passed to
        /// RaisePropertyChanged together.
        /// </summary>
        public int? NegativeParticipation1
        {
            get
            {
                return _negativeParticipation1;
            }
            set
            {
                if (_negativeParticipation1 != value)
                {
                    _negativeParticipation1 = value;
                    RaisePropertyChanged("NegativeParticipation1");
                }
            }
        }

        public int? NegativeParticipation2
        {
            get
            {
                return _negativeParticipation2;
            }
            set
            {
                if (_negativeParticipation2 != value)
                {
                    _negativeParticipation2 = value;
                    RaisePropertyChanged("NegativeParticipation2");
                }
            }
        }

        public int? NegativeParticipation3
        {
            get
            {
                return _negativeParticipation3;
            }
            set
            {
                if (_negativeParticipation3 != value)
                {
                    _negativeParticipation3 = value;
                    RaisePropertyChanged("NegativeParticipation3");
                }
            }
        }

        public int? NegativeParticipation4
        {
            get
            {
                return _negativeParticipation4;
            }
            set
            {
                if (_negativeParticipation4 != value)
                {
                    _negativeParticipation4 = value;
                    RaisePropertyChanged("NegativeParticipation4");
                }
            }
        }

        public int? NegativeParticipation5
        {
            get
            {
                return _negativeParticipation5;
            }
            set
            {
                if (_negativeParticipation5 != value)
                {
                    _negativeParticipation5 = value;
                    RaisePropertyChanged("NegativeParticipation5");
                }
            }
        }

        public int? NegativeParticipation6
        {
            get
            {
                return _negativeParticipation6;
            }
            set
            {
                if (_negativeParticipation6 != value)
                {
                    _negativeParticipation6 = value;
                    RaisePropertyChanged("NegativeParticipation6");
                }
            }
        }
    }
}
