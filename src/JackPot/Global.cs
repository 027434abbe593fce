namespace JACKPOT
{
    /// <summary>
    /// Values shared by the whole program: the server, the connected retailer and the server's time.
    /// </summary>
    public static class Global
    {
        /// <summary>
        /// The same server as ClsAPI's API_DOMAIN.
        /// </summary>
        public static string APIURL = "https://api-view.example/api/";
        public static string _GlobalUserId;
        /// <summary>
        /// The user id under its other name: both read and write _GlobalUserId.
        /// </summary>
        public static string SetGlobalUserId
        {
            get { return _GlobalUserId; }
            set { _GlobalUserId = value; }
        }
        public static string current_date_time;
        public static string current_date;
        public static string current_time;
        public static bool IsShowDummyReport;
    }
}
