/*
 * Prints each slip through PrintTicketBookDetails and captures the console text with
 * Bookings.Printed, then matches its "field: value" lines. The Bookings fixture is built once for
 * the class and shared by its tests. The constructor runs before each test and sets user 102 and
 * the server clock in Global, because the slips print those values. Tests that expect a failure
 * run inside a MessageBoxCloser and check the text the box showed.
 */
using JACKPOT;
using JACKPOT.DAL;
using JACKPOT.Repository;
using System;
using System.Collections.Generic;
using System.Linq;
using Xunit;

/// <summary>
/// Each slip as the ReportViewer stand-in prints it from the templates in PriReport.
/// </summary>
public class PrintTicketBookDetailsTests : IClassFixture<Bookings>
{
    private readonly Bookings Booked;
    /// <summary>
    /// Numbers 01 to 06, each with quantity 1.
    /// </summary>
    private static readonly List<Data> SixNumbers = Enumerable.Range(1, 6).Select(n => new Data { title = n.ToString("00"), value = "1" }).ToList();

    public PrintTicketBookDetailsTests(Bookings booked)
    {
        Booked = booked;
        // 102 is shop2, the retailer the fixture logged in.
        Global.SetGlobalUserId = "102";
        ServerDateTime time = Ticket_BookAPI.GetServerTime();
        Global.current_date_time = time.current_date_time;
        Global.current_date = time.current_date;
        Global.current_time = time.current_time;
    }

    [Fact]
    public void PrintReportToPrinterPrintsTheTicketWithItsBarcodes()
    {
        // Slot ids are four seconds apart, so id + 4 is the draw after PendingSlot.
        List<Timeslot_ids> two = new List<Timeslot_ids> { new Timeslot_ids { id = Booked.PendingSlot.id }, new Timeslot_ids { id = Booked.PendingSlot.id + 4 } };
        Ticket_BookDetails booked = Ticket_BookAPI.GetTicket_BookDetails(SixNumbers, two, "102");
        // One barcode per draw time, in the order of the ids sent.
        List<BarCode> barcodes = PrintTicketBookDetails.GetBarCode(booked.bar);
        // The second draw's barcode goes on the slip as an advance barcode and is printed last.
        List<AdvanceBarCode> advance = new List<AdvanceBarCode> { new AdvanceBarCode { barCode = barcodes[1].barCode } };
        string slip = Bookings.Printed(() => PrintTicketBookDetails.PrintReportToPrinter(booked, SixNumbers, "6", "12", Booked.PendingSlot.title, barcodes[0], advance));
        // The slip shows the server time in 12-hour form, for example "14:05:09" becomes "02:05:09
        // PM".
        string printedAt = Convert.ToDateTime(Global.current_time).ToString("hh:mm:ss tt");
        // FunTime joins today's date as dd-MM-yyyy with the draw title, and Pt is 12 / 6 = 2.
        Assert.Contains("ShopID: 102  OrderID: " + booked.ordid + "  FunTime: " + DateTime.Now.ToString("dd-MM-yyyy") + " " + Booked.PendingSlot.title + "  CTime: " + printedAt + "  Pt: 2  Qty: 6  TotalPt: 12", slip);
        // The numbers go round-robin into four columns: 01 to column 1, 02 to 2, 03 to 3, 04 to 4,
        // then 05 to 1 and 06 to 2. Only those column rows begin with "t".
        Assert.Equal(new[] { "t1: 01  v1: 1", "t1: 05  v1: 1", "t2: 02  v2: 1", "t2: 06  v2: 1", "t3: 03  v3: 1", "t4: 04  v4: 1" },
            slip.Split('\n').Select(l => l.Trim()).Where(l => l.StartsWith("t")));
        // The main barcode row carries the draw's slot id as bId.
        Assert.Contains("bId: " + Booked.PendingSlot.id + "  barCode: " + barcodes[0].barCode, slip);
        Assert.Contains("barCode: " + barcodes[1].barCode, slip.Split('\n').Last(l => l.Trim() != ""));
    }

    [Fact]
    public void PrintReportToPrinterPrintsNothingForOrderZero()
    {
        // Retailer 103 cannot pay for 999 units, so the server returns order "0".
        Ticket_BookDetails refused = Ticket_BookAPI.GetTicket_BookDetails(new List<Data> { new Data { title = "12", value = "999" } },
            new List<Timeslot_ids> { new Timeslot_ids { id = Booked.PendingSlot.id } }, "103");
        Assert.Equal(new[] { "0", "Insufficient Balance." }, new[] { refused.ordid, refused.message });
        using (MessageBoxCloser closer = new MessageBoxCloser())
        {
            // Order "0" prints nothing and shows exactly one error box.
            Assert.Equal("", Bookings.Printed(() => PrintTicketBookDetails.PrintReportToPrinter(refused, SixNumbers, "1", "2", "10:00", new BarCode(), new List<AdvanceBarCode>())));
            Assert.Equal(new[] { "Error occured! Please try after some time." }, closer.Texts);
        }
    }

    [Fact]
    public void PrintBarCodeReportReprintsAFetchedTicket()
    {
        string barcode = Bookings.Barcode(Booked.Pending);
        // The numbers are fetched back from the server by barcode, so the reprint shows what was
        // stored.
        List<Data> numbers = Ticket_BookAPI.PrintBarocdeDetails(barcode).Select(n => new Data { title = n.title, value = n.value }).ToList();
        // The header is built by hand; its values only need to appear on the slip.
        TicketBookValue header = new TicketBookValue { Pt = "2", TotalPt = "8", Qty = "4", OrderID = Booked.Pending.ordid, ShopID = "102", FunTime = Booked.PendingSlot.title, CTime = "10:00:00" };
        string slip = Bookings.Printed(() => PrintTicketBookDetails.PrintBarCodeReport(new List<TicketBookValue> { header }, numbers, new List<BarCode> { new BarCode { bId = "1", barCode = barcode } }));
        Assert.Contains("OrderID: " + Booked.Pending.ordid, slip);
        Assert.Contains("t1: 12  v1: 2", slip);
        Assert.Contains("t3: 07  v3: 1", slip);
        Assert.Contains("bId: 1  barCode: " + barcode, slip);
    }

    [Fact]
    public void PrintTransactionReportToPrinterPrintsTheServersReport()
    {
        string today = DateTime.Now.ToString("yyyy-MM-dd");
        TransactionReportData report = Ticket_BookAPI.GetTransactionReport(today, today, "102").Single();
        string slip = Bookings.Printed(() => PrintTicketBookDetails.PrintTransactionReportToPrinter(today, today, new List<TransactionReportData> { report }));
        Assert.Contains("ShopId: 102  From: " + today + "  To: " + today + "  GrossSale: " + report.grosssale, slip);
        // operatorBal is net sale less payout, worked out on whole numbers.
        Assert.Contains("operatorBal: " + (int.Parse(report.netsale) - int.Parse(report.payout)), slip);
    }

    [Theory]
    [InlineData(null, "CancelledSale: 0  NetSale: 1500  TotalWinning: 400  operatorBal: 1100  TotalCommission: 12.50  TotalNetPt: 1087.50")]
    [InlineData("300", "CancelledSale: 300  NetSale: 1500  TotalWinning: 400  operatorBal: 1100  TotalCommission: 12.50  TotalNetPt: 1087.50")]
    public void TransactionReportFormatsItsFigures(string cancelled, string printed)
    {
        // A null cancelled sale prints as 0, and decimals print with two places: 12.5 becomes
        // 12.50 and 1087.5 becomes 1087.50.
        TransactionReportData report = new TransactionReportData { grosssale = "1800", cancelledsale = cancelled, netsale = "1500", payout = "400", retailer_discount = "12.5", nettopay = "1087.5" };
        Assert.Contains(printed, Bookings.Printed(() => PrintTicketBookDetails.PrintTransactionReportToPrinter("a", "b", new List<TransactionReportData> { report })));
    }

    [Fact]
    public void TransactionReportOfNothingShowsAnError()
    {
        using (MessageBoxCloser closer = new MessageBoxCloser())
        {
            // An empty list prints nothing and shows one error box.
            Assert.Equal("", Bookings.Printed(() => PrintTicketBookDetails.PrintTransactionReportToPrinter("a", "b", new List<TransactionReportData>())));
            Assert.StartsWith("Error occured while printing transaction Report", closer.Texts.Single());
        }
    }

    [Theory]
    [InlineData("ClaimReport")]
    [InlineData("CancelReport")]
    public void ClaimAndCancelSlipsPrintTheShopTheBarcodeAndTheTime(string template)
    {
        // Both slips share one shape, and the amount is printed as given.
        Action print = template == "ClaimReport" ? (Action)(() => PrintTicketBookDetails.PrintClaimTicketDetails("360", "123456789012"))
            : () => PrintTicketBookDetails.PrintCancelTicketDetails("8", "123456789012");
        string slip = Bookings.Printed(print);
        Assert.StartsWith("== " + template, slip);
        // Id is Global's user id, and Time is Global's date and time joined by a space.
        Assert.Contains("Id: 102  Barcode: 123456789012  Amount: " + (template == "ClaimReport" ? "360" : "8") + "  Time: " + Global.current_date + " " + Global.current_time, slip);
    }

    [Fact]
    public void GetBarCodeTurnsEachPropertyIntoABarcode()
    {
        // Each property of the JSON object becomes one barcode, with its name as bId and its value
        // as barCode.
        List<BarCode> barcodes = PrintTicketBookDetails.GetBarCode(Newtonsoft.Json.JsonConvert.DeserializeObject("[{\"12\":\"ABC\",\"13\":\"DEF\"}]"));
        Assert.Equal(new[] { "12=ABC", "13=DEF" }, barcodes.Select(b => b.bId + "=" + b.barCode));
        // A nested object gives its own properties, under their paths.
        barcodes = PrintTicketBookDetails.GetBarCode(Newtonsoft.Json.JsonConvert.DeserializeObject("[{\"12\":\"ABC\",\"more\":{\"13\":\"DEF\"}}]"));
        // A nested object is flattened, and its property names are prefixed with the path, as
        // "more.13".
        Assert.Equal(new[] { "12=ABC", "more.13=DEF" }, barcodes.Select(b => b.bId + "=" + b.barCode));
    }
}
