using System.Collections.Generic;

namespace JACKPOT.Repository
{
    public class ResultBySessionDate
    {
        public int status { get; set; }
        public string message { get; set; }
        public List<DataResult> data { get; set; }
    }

    /// <summary>
    /// One draw: data is an array whose first object holds the result under "1", then "multiple".
    /// </summary>
    public class DataResult
    {
        public string message { get; set; }
        public string gamesession { get; set; }
        public int status { get; set; }
        public object data { get; set; }
    }

    public class ResponseResultList
    {
        public string message { get; set; }
        public string gamesession { get; set; }
        public int status { get; set; }
        public string data { get; set; }
        public string multiple { get; set; }
    }
}
