/*
 * Pairs a list of DrawSlots with message, mybal, current_time and status values; each slot has an
 * id, title and zone.
 */
using System.Collections.Generic;

namespace JACKPOT.Repository
{
    public class DrawTime
    {
        /// <summary>
        /// Stays null until assigned, so check it before iterating.
        /// </summary>
        public List<DrawSlots> slots { get; set; }
        public string message { get; set; }
        public string mybal { get; set; }
        public string current_time { get; set; }
        public int status { get; set; }
    }

    public class DrawSlots
    {
        public int id { get; set; }
        public string title { get; set; }
        public string zone { get; set; }
    }
}
