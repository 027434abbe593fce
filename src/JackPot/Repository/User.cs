namespace JACKPOT.Repository
{
    public class User
    {
        /// <summary>
        /// 1 when the login was accepted; message then says "Login Successful".
        /// </summary>
        public int status { get; set; }
        public string message { get; set; }
        public string id { get; set; }
        public string bal { get; set; }
        public string ret_email { get; set; }
    }

    public class ChangePasword
    {
        public int status { get; set; }
        public string message { get; set; }
    }

    public class Balance
    {
        public string bal { get; set; }
        /// <summary>
        /// "1" when the retailer is shown the dummy report.
        /// </summary>
        public string dummy_report { get; set; }
    }

    public class MarqueMessage
    {
        public int status { get; set; }
        public string message { get; set; }
    }
}
