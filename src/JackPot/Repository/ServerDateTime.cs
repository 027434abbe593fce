/*
 * Holds the current date, time and their combination as unparsed strings, plus an integer status.
 */
namespace JACKPOT.Repository
{
    public class ServerDateTime
    {
        public string current_date_time { get; set; }
        public string current_date { get; set; }
        public string current_time { get; set; }
        public int status { get; set; }
    }
}
