/*
 * A shot event with net area, shot type, technique and an opposing player number; no setter here
 * notifies.
 */
using System;

namespace EvsaRen
{
    [Serializable]
    public class ShotAction : GameAction
    {
        public int GoalNetArea { get; set; }
        
        public ShotType ShotType { get; set; }

        public ShotTechnique ShotTechnique { get; set; }
        
        public int OpponentPlayer { get; set; }
    }
}
