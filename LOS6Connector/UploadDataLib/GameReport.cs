/*
 * Plain game report data marked [Serializable] so that the BinaryFormatter-based Serialize
 * extension can turn it into bytes.
 */
using System;
using System.Collections.Generic;

namespace UploadDataLib
{
	[Serializable]
    public class GameReport
    {
        public int GameId { get; set; }
        public string HomeTeam { get; set; }
        public string AwayTeam { get; set; }
        public Guid GameGuid { get; set; }
        public DateTime ScheduledDate { get; set; }
        public List<string> Actions { get; set; }
    }
}
