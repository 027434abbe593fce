/*
 * These classes are plain string holders that the print code hands to report templates, one object
 * per row. Data1 to Data4 are the four columns of numbers on a ticket slip. TicketBookValue is a
 * ticket's header, TransactionReport a sales summary and PrintClaimTicket a claim or cancel slip.
 */
namespace JACKPOT.Repository
{
    /// <summary>
    /// Rows of the report templates in PriReport; the property names are the templates' field names.
    /// </summary>
    public class Data1
    {
        public string t1 { get; set; }
        public string v1 { get; set; }
    }

    public class Data2
    {
        public string t2 { get; set; }
        public string v2 { get; set; }
    }

    public class Data3
    {
        public string t3 { get; set; }
        public string v3 { get; set; }
    }

    public class Data4
    {
        public string t4 { get; set; }
        public string v4 { get; set; }
    }

    public class TicketBookValue
    {
        /// <summary>
        /// On the tests' slips Pt times Qty gives TotalPt, for example 2 × 6 = 12.
        /// </summary>
        public string Pt { get; set; }
        public string TotalPt { get; set; }
        public string Qty { get; set; }
        public string OrderID { get; set; }
        public string ShopID { get; set; }
        public string FunTime { get; set; }
        public string CTime { get; set; }
    }

    public class TransactionReport
    {
        public string ShopId { get; set; }
        public string From { get; set; }
        public string To { get; set; }
        public string GrossSale { get; set; }
        public string CancelledSale { get; set; }
        public string NetSale { get; set; }
        public string TotalWinning { get; set; }
        /// <summary>
        /// Net sale less winnings, for example 1500 − 400 = 1100.
        /// </summary>
        public string operatorBal { get; set; }
        public string TotalCommission { get; set; }
        public string TotalNetPt { get; set; }
    }

    public class PrintClaimTicket
    {
        /// <summary>
        /// Holds the shop's user id on the printed slip.
        /// </summary>
        public string Id { get; set; }
        public string Barcode { get; set; }
        public string Amount { get; set; }
        public string Time { get; set; }
    }
}
