/*
 * Opens a real ConnectUI for each test, types into its text boxes by control name and clicks
 * Connect in code. It then reads the status label and checks what Global kept.
 */
using JACKPOT;
using System;
using System.Windows.Forms;
using Xunit;

/// <summary>
/// The start window, as JackPot.exe opens it, against the game-server stand-in.
/// </summary>
public class ConnectUITests : IDisposable
{
    private readonly ConnectUI Window = new ConnectUI();

    public ConnectUITests()
    {
        Window.Show();
    }

    public void Dispose()
    {
        Window.Dispose();
        // Lets the window's pending messages run after it is disposed.
        Application.DoEvents();
    }

    private string Connect(string member, string password)
    {
        // The lookup uses the Name set in InitializeComponent, so renaming a control breaks it.
        Window.Controls["TxtMemberId"].Text = member;
        Window.Controls["TxtPassword"].Text = password;
        ((Button)Window.Controls["BtnConnect"]).PerformClick();
        return Window.Controls["LblStatus"].Text;
    }

    [Fact]
    public void ConnectKeepsTheRetailerAndTheServerTime()
    {
        // Cleared so the check below proves that Connect wrote the server's date.
        Global.current_date = null;
        Assert.Equal("Login Successful: retailer 101 is connected, balance " + JACKPOT.DAL.Ticket_BookAPI.GetBalance("101") + ".", Connect("shop1", "pass1"));
        Assert.Equal("101", Global._GlobalUserId);
        Assert.Equal(DateTime.Now.ToString("yyyy-MM-dd"), Global.current_date);
        Assert.InRange(DateTime.Parse(Global.current_date_time), DateTime.Now.AddSeconds(-5), DateTime.Now);
        Assert.EndsWith(Global.current_time, Global.current_date_time);
    }

    [Theory]
    [InlineData("pass2", "Invalid Credentials.!!")]
    [InlineData("", "Input fields cannot be empty")]
    public void ConnectShowsWhyTheServerRefused(string password, string reason)
    {
        // A marker value shows that a refused login leaves the stored user id alone.
        Global.SetGlobalUserId = "none";
        Assert.Equal(reason, Connect("shop1", password));
        Assert.Equal("none", Global._GlobalUserId);
    }
}
