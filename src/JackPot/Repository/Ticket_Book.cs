using System.Collections.Generic;

namespace JACKPOT.Repository
{
    /// <summary>
    /// The body of a ticket_book request; the property names are the JSON keys the server reads.
    /// </summary>
    public class Ticket_Book
    {
        public string useridddss { get; set; }
        public List<Data> data { get; set; }
        public List<Timeslot_ids> timeslot_ids { get; set; }
    }

    /// <summary>
    /// One number played: title is the number, value its quantity.
    /// </summary>
    public class Data
    {
        public string title { get; set; }
        public string value { get; set; }
    }

    public class Timeslot_ids
    {
        public int id { get; set; }
    }

    public class Ticket_BookDetails
    {
        public int status { get; set; }
        public string message { get; set; }
        /// <summary>
        /// "0" when nothing was booked.
        /// </summary>
        public string ordid { get; set; }
        public string wallet { get; set; }
        /// <summary>
        /// An array of objects mapping each draw time id to its barcode; PrintTicketBookDetails.GetBarCode reads it.
        /// </summary>
        public object bar { get; set; }
    }

    public class BarCode
    {
        public string bId { get; set; }
        public string barCode { get; set; }
    }

    public class PrintBarCode
    {
        public string title { get; set; }
        public string value { get; set; }
    }
}
