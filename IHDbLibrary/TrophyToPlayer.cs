/*
 * Links one player to one player trophy as an Entity Framework row, optionally tied to a division
 * or game; each foreign-key int pairs with a virtual navigation property below.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.Entity;

namespace IHDbLibrary
{
    [Serializable]
    public class TrophyToPlayer
    {
        public int Id { get; set; }

        public int PlayerId { get; set; }
        public int PlayerTrophyId { get; set; }
        /// <summary>
        /// Nullable keys make these links optional, so a row can omit either.
        /// </summary>
        public int? DivisionId { get; set; }
        public int? GameId { get; set; }

        public DateTime? Von { get; set; }
        public DateTime? Bis { get; set; }

        public string Kommentar { get; set; }

        /// <summary>
        /// Excluded from the table, so it is not saved or loaded.
        /// </summary>
        [NotMapped]
        public string DisplayName { get; set; }

        public virtual Player Player { get; set; }
        public virtual PlayerTrophy PlayerTrophy { get; set; }
        public virtual Division Division { get; set; }
        public virtual Game Game { get; set; }
    }
}
