/*
 * Calls each Ticket_BookAPI method against the running game server and checks the replies, reusing
 * the two bookings from the Bookings fixture. The tests share server state: shop2 (id 102) books,
 * claims and cancels, so balance checks compare against a balance read in the same test rather
 * than a fixed number. Retailer 104 has no sales, and the password test puts its password back at
 * the end.
 */
using JACKPOT;
using JACKPOT.DAL;
using JACKPOT.Repository;
using System;
using System.Collections.Generic;
using System.Linq;
using Xunit;

/// <summary>
/// Each Ticket_BookAPI call against the game-server stand-in that tests/run.sh starts.
/// </summary>
public class Ticket_BookAPITests : IClassFixture<Bookings>
{
    private readonly Bookings Booked;
    /// <summary>
    /// The yyyy-MM-dd form the date parameters and the server's current_date use.
    /// </summary>
    private readonly string Today = DateTime.Now.ToString("yyyy-MM-dd");

    public Ticket_BookAPITests(Bookings booked)
    {
        Booked = booked;
    }

    [Fact]
    public void GetLoginDetailsGivesTheRetailer()
    {
        User user = Ticket_BookAPI.GetLoginDetails("shop2", "pass2", "test");
        Assert.Equal(1, user.status);
        Assert.Equal("Login Successful", user.message);
        Assert.Equal("102", user.id);
        Assert.Equal("shop2@example.com", user.ret_email);
        // Read again here because other tests move 102's balance.
        Assert.Equal(Ticket_BookAPI.GetBalance("102"), user.bal);
        // shop2 with shop1's password is refused with status 0.
        user = Ticket_BookAPI.GetLoginDetails("shop2", "pass1", "test");
        Assert.Equal(0, user.status);
        Assert.Equal("Invalid Credentials.!!", user.message);
    }

    [Fact]
    public void GetTicket_BookDetailsBooksEachDrawTime()
    {
        Assert.NotEqual("0", Booked.Winner.ordid);
        // One draw time gives exactly one barcode, whose bId is that draw's slot id.
        Assert.Equal(Booked.WinnerSlot.id.ToString(), PrintTicketBookDetails.GetBarCode(Booked.Winner.bar).Single().bId);
        string before = Ticket_BookAPI.GetBalance("102");
        List<Timeslot_ids> two = new List<Timeslot_ids> { new Timeslot_ids { id = Booked.PendingSlot.id }, new Timeslot_ids { id = Booked.PendingSlot.id + 4 } };
        Ticket_BookDetails booked = Ticket_BookAPI.GetTicket_BookDetails(Bookings.PendingNumbers, two, "102");
        Assert.Equal(two.Select(s => s.id.ToString()), PrintTicketBookDetails.GetBarCode(booked.bar).Select(b => b.bId));
        // PendingNumbers hold 2 + 1 + 1 = 4 units, at 2 points each for 2 draws, so 4 × 2 × 2 = 16
        // leave the wallet.
        Assert.Equal(decimal.Parse(before) - 16, decimal.Parse(booked.wallet));
    }

    [Fact]
    public void GetTicket_BookDetailsRefusesAnEmptyList()
    {
        using (MessageBoxCloser closer = new MessageBoxCloser())
        {
            // An empty list gives null and shows one message box.
            Assert.Null(Ticket_BookAPI.GetTicket_BookDetails(new List<Data>(), new List<Timeslot_ids>(), "102"));
            Assert.Equal(new[] { "Error occured : Please enter the value atleast one Box" }, closer.Texts);
        }
    }

    [Fact]
    public void ResultsByDateAndBySessionAgree()
    {
        // Winner's draw is over, so today's results include it, matched by slot title. Its number
        // has two digits and its multiple is 1, 2 or 3.
        ResponseResultList drawn = Ticket_BookAPI.GetResultByDate(Today, "102").Single(r => r.gamesession == Booked.WinnerSlot.title);
        Assert.Matches(@"^\d\d$", drawn.data);
        Assert.Contains(drawn.multiple, new[] { "1", "2", "3" });
        ResponseResultList session = Ticket_BookAPI.GetResultBySession(Booked.WinnerSlot.id.ToString(), "102").Single();
        Assert.Equal(new[] { drawn.gamesession, drawn.data, drawn.multiple }, new[] { session.gamesession, session.data, session.multiple });
        // A draw still to come has no result.
        Assert.Empty(Ticket_BookAPI.GetResultBySession(Booked.PendingSlot.id.ToString(), "102"));
    }

    [Fact]
    public void ClaimTicketPaysOnceAndListsTheClaim()
    {
        // Winner holds all 100 numbers, so its ticket always wins.
        string barcode = Bookings.Barcode(Booked.Winner);
        ClaimTicket claim = Ticket_BookAPI.ClaimTicket(barcode, "102");
        Assert.Equal(1, claim.status);
        Assert.True(int.Parse(claim.points) >= 180);
        // A second claim of the same barcode is refused.
        claim = Ticket_BookAPI.ClaimTicket(barcode, "102");
        Assert.Equal(0, claim.status);
        Assert.Equal("Already claimed.", claim.message);
        // The paid ticket is listed among today's claims with is_claimed "1".
        Transaction claimed = Ticket_BookAPI.GetClaimedTransaction(Today, "102").Single().data.Single(t => t.transaction_no == barcode);
        Assert.Equal("1", claimed.is_claimed);
    }

    [Fact]
    public void GetTodayTransactionListsEveryBet()
    {
        List<Transaction> today = Ticket_BookAPI.GetTodayTransaction(Today, "102").Single().data;
        Transaction winner = today.Single(t => t.transaction_no == Bookings.Barcode(Booked.Winner));
        // Winner is drawn and won, and its price is 100 numbers × 2 = 200.
        Assert.Equal(new[] { "1", "1", "200", Booked.WinnerSlot.title }, new[] { winner.result_status, winner.is_win, winner.price, winner.timeslot });
        // Pending's draw is still ahead, so its status is 0.
        Assert.Equal("0", today.Single(t => t.transaction_no == Bookings.Barcode(Booked.Pending)).result_status);
        // 104 has no bets and gets a single entry whose message is "No Data".
        GetTransaction none = Ticket_BookAPI.GetTodayTransaction(Today, "104").Single();
        Assert.Equal("No Data", none.message);
    }

    [Fact]
    public void CancelTicketRefundsOnceAndListsTheCancellation()
    {
        Ticket_BookDetails booked = Ticket_BookAPI.GetTicket_BookDetails(Bookings.PendingNumbers, new List<Timeslot_ids> { new Timeslot_ids { id = Booked.PendingSlot.id } }, "102");
        Assert.Equal(1, Ticket_BookAPI.CancelTicket(booked.ordid).Single().status);
        // Cancelling one draw of 4 units refunds 8, so the wallet after booking equals the balance
        // after cancelling less 8.
        Assert.Equal(booked.wallet, (decimal.Parse(Ticket_BookAPI.GetBalance("102")) - 8).ToString());
        CancelTicket again = Ticket_BookAPI.CancelTicket(booked.ordid).Single();
        Assert.Equal(new object[] { 0, "Ticket already cancelled." }, new object[] { again.status, again.message });
        // Winner's draw has passed, so it cannot be cancelled.
        Assert.Equal("Draw time is over.", Ticket_BookAPI.CancelTicket(Booked.Winner.ordid).Single().message);
        Assert.Contains(Bookings.Barcode(booked), Ticket_BookAPI.GetCancelTransaction(Today, "102").Single().data.Select(t => t.transaction_no));
    }

    [Fact]
    public void PrintBarocdeDetailsGivesTheNumbersPlayed()
    {
        List<PrintBarCode> numbers = Ticket_BookAPI.PrintBarocdeDetails(Bookings.Barcode(Booked.Pending));
        Assert.Equal(new[] { "12:2", "45:1", "07:1" }, numbers.Select(n => n.title + ":" + n.value));
        // An unknown barcode gives an empty list.
        Assert.Empty(Ticket_BookAPI.PrintBarocdeDetails("404"));
    }

    [Fact]
    public void ReportsSumTheDay()
    {
        TransactionReportData report = Ticket_BookAPI.GetTransactionReport(Today, Today, "102").Single();
        // Net equals gross less cancelled. The commission is 5% of net rounded to two places, for
        // example 1500 gives 75.00, and net to pay is net less payout less commission.
        Assert.Equal(int.Parse(report.grosssale) - int.Parse(report.cancelledsale), int.Parse(report.netsale));
        Assert.Equal(Math.Round(decimal.Parse(report.netsale) * 0.05m, 2), decimal.Parse(report.retailer_discount));
        Assert.Equal(decimal.Parse(report.netsale) - decimal.Parse(report.payout) - decimal.Parse(report.retailer_discount), decimal.Parse(report.nettopay));
        TransactionReportData dummy = Ticket_BookAPI.GetDummyReport(Today, Today, "102").Single();
        // The dummy report shows the same gross sale.
        Assert.Equal(report.grosssale, dummy.grosssale);
        // A shop with no sales reports "0".
        Assert.Equal("0", Ticket_BookAPI.GetTransactionReport(Today, Today, "104").Single().grosssale);
    }

    [Fact]
    public void GetBalanceSetsTheDummyReportFlag()
    {
        // The checks run in order because the flag is a global: shop4 clears it, 102 sets it, and
        // the unknown id "999" gives "0" and leaves the flag as it was.
        Assert.Equal("500", Ticket_BookAPI.GetBalance("shop4"));
        Assert.False(Global.IsShowDummyReport);
        Assert.NotEqual("0", Ticket_BookAPI.GetBalance("102"));
        Assert.True(Global.IsShowDummyReport);
        Assert.Equal("0", Ticket_BookAPI.GetBalance("999"));
        Assert.True(Global.IsShowDummyReport);
    }

    [Fact]
    public void ChangePasswordChecksTheOldAndTheConfirmation()
    {
        // A wrong old password and a confirmation that does not match are each refused with their
        // own message.
        Assert.Equal("Old password is wrong.", Ticket_BookAPI.ChangePassword("104", "pass", "new4", "new4").message);
        Assert.Equal("New password and confirm password do not match.", Ticket_BookAPI.ChangePassword("104", "pass4", "new4", "new5").message);
        ChangePasword changed = Ticket_BookAPI.ChangePassword("104", "pass4", "new4", "new4");
        Assert.Equal(1, changed.status);
        Assert.Equal(1, Ticket_BookAPI.GetLoginDetails("shop4", "new4", "test").status);
        // Restores shop4's first password so the logins in later runs still work.
        Assert.Equal(1, Ticket_BookAPI.ChangePassword("104", "new4", "pass4", "pass4").status);
    }

    [Fact]
    public void GetMarqueMessageNamesTheShopAndTheNextDraw()
    {
        Assert.Matches(@"^Welcome Station Kiosk\. Next draw at \d\d:\d\d:\d\d\.$", Ticket_BookAPI.GetMarqueMessage("102").message);
        Assert.Equal(0, Ticket_BookAPI.GetMarqueMessage("999").status);
    }

    [Fact]
    public void GetServerTimeGivesTheServerClock()
    {
        ServerDateTime time = Ticket_BookAPI.GetServerTime();
        Assert.Equal(1, time.status);
        // current_date_time is the date and the time joined by a space.
        Assert.Equal(time.current_date + " " + time.current_time, time.current_date_time);
        Assert.Equal(Today, time.current_date);
    }

    [Fact]
    public void GetDrawTimeListsTheComingDraws()
    {
        DrawTime draws = Ticket_BookAPI.GetDrawTime("102");
        Assert.Equal(1, draws.status);
        Assert.Equal(Ticket_BookAPI.GetBalance("102"), draws.mybal);
        // Slot ids are Unix seconds: the first draw starts within four seconds, draws are four
        // seconds apart, and each title is the local HH:mm:ss of its id.
        Assert.InRange(draws.slots[0].id - DateTimeOffset.Now.ToUnixTimeSeconds(), 0, 4);
        Assert.Equal(4, draws.slots[1].id - draws.slots[0].id);
        Assert.Equal(DateTimeOffset.FromUnixTimeSeconds(draws.slots[0].id).LocalDateTime.ToString("HH:mm:ss"), draws.slots[0].title);
    }
}
