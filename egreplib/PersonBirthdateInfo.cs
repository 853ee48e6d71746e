/*
 * Pairs a person id with a birth date that may be unknown.
 */
using System;

namespace e_grep
{
    public class PersonBirthdateInfo
    {
        public int PersonId { get; set; }
        public DateTime? Birthdate { get; set; }
    }
}
