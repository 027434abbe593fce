using System.Collections.Generic;

namespace JACKPOT.Repository
{
    /// <summary>
    /// status 0 with message "No Data" when there is nothing to list.
    /// </summary>
    public class GetTransaction
    {
        public int status { get; set; }
        public string message { get; set; }
        public List<Transaction> data { get; set; }
    }

    /// <summary>
    /// One ticket. result_status is 0 before the draw, 1 after it and 2 when cancelled; the flags are "0" or "1".
    /// </summary>
    public class Transaction
    {
        public string transaction_no { get; set; }
        public string timeslot { get; set; }
        public string price { get; set; }
        public string result_status { get; set; }
        public string is_win { get; set; }
        public string is_claimed { get; set; }
    }

    public class ClaimTicket
    {
        public int status { get; set; }
        public string message { get; set; }
        public string points { get; set; }
    }

    public class CancelTicket
    {
        public int status { get; set; }
        public string message { get; set; }
    }

    /// <summary>
    /// Sales, cancellations and payouts are whole numbers; the commission and net to pay may have decimals.
    /// </summary>
    public class TransactionReportData
    {
        public string message { get; set; }
        public string grosssale { get; set; }
        public string cancelledsale { get; set; }
        public string netsale { get; set; }
        public string payout { get; set; }
        public string retailer_discount { get; set; }
        public string nettopay { get; set; }
    }
}
