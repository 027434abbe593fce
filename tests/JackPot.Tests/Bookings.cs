using JACKPOT;
using JACKPOT.DAL;
using JACKPOT.Repository;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using Xunit;

/// <summary>
/// Connects shop2 and books on the game-server stand-in through Ticket_BookAPI: Winner holds all 100 numbers for a
/// draw that is over once this is made, Pending holds 12 twice, 45 and 07 for a draw 50 draws ahead.
/// </summary>
public class Bookings
{
    public readonly Ticket_BookDetails Winner;
    public readonly Ticket_BookDetails Pending;
    public readonly DrawSlots WinnerSlot;
    public readonly DrawSlots PendingSlot;
    public static readonly List<Data> PendingNumbers = new List<Data>
    {
        new Data { title = "12", value = "2" }, new Data { title = "45", value = "1" }, new Data { title = "07", value = "1" }
    };

    public Bookings()
    {
        Global.SetGlobalUserId = Ticket_BookAPI.GetLoginDetails("shop2", "pass2", "test").id;
        List<DrawSlots> slots = Ticket_BookAPI.GetDrawTime(Global._GlobalUserId).slots;
        WinnerSlot = slots[1];
        PendingSlot = slots[50];
        List<Data> all = Enumerable.Range(0, 100).Select(n => new Data { title = n.ToString("00"), value = "1" }).ToList();
        Winner = Ticket_BookAPI.GetTicket_BookDetails(all, new List<Timeslot_ids> { new Timeslot_ids { id = WinnerSlot.id } }, Global._GlobalUserId);
        Pending = Ticket_BookAPI.GetTicket_BookDetails(PendingNumbers, new List<Timeslot_ids> { new Timeslot_ids { id = PendingSlot.id } }, Global._GlobalUserId);
        Assert.Equal(1, Winner.status);
        while (DateTimeOffset.Now.ToUnixTimeSeconds() <= WinnerSlot.id)
            Thread.Sleep(200);
    }

    public static string Barcode(Ticket_BookDetails booked)
    {
        return PrintTicketBookDetails.GetBarCode(booked.bar).Single().barCode;
    }

    /// <summary>
    /// Runs an action and returns what it printed.
    /// </summary>
    public static string Printed(Action action)
    {
        TextWriter before = Console.Out;
        StringWriter paper = new StringWriter();
        Console.SetOut(paper);
        try
        {
            action();
        }
        finally
        {
            Console.SetOut(before);
        }
        return paper.ToString();
    }
}
