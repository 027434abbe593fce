/*
 * Shows a fixed-size login dialog. The Connect button, also fired by Enter through AcceptButton,
 * sends the member id, the password and the machine name to Ticket_BookAPI.GetLoginDetails. On
 * status 1, the user id and the server's date and time are stored in Global for the rest of the
 * program, and the status label shows the server's message.
 */
using JACKPOT.DAL;
using JACKPOT.Repository;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace JACKPOT
{
    /// <summary>
    /// The start window: connects a retailer with a member id and a password.
    /// </summary>
    public class ConnectUI : Form
    {
        private TextBox TxtMemberId;
        private TextBox TxtPassword;
        private Button BtnConnect;
        private Label LblStatus;

        public ConnectUI()
        {
            InitializeComponent();
        }

        private void InitializeComponent()
        {
            Label lblMemberId = new Label() { Text = "Member ID", Location = new Point(20, 23), AutoSize = true };
            Label lblPassword = new Label() { Text = "Password", Location = new Point(20, 58), AutoSize = true };
            TxtMemberId = new TextBox() { Name = "TxtMemberId", Location = new Point(110, 20), Size = new Size(180, 20) };
            TxtPassword = new TextBox() { Name = "TxtPassword", Location = new Point(110, 55), Size = new Size(180, 20), PasswordChar = '*' };
            BtnConnect = new Button() { Name = "BtnConnect", Text = "Connect", Location = new Point(110, 90), Size = new Size(100, 28) };
            LblStatus = new Label() { Name = "LblStatus", Location = new Point(20, 130), Size = new Size(290, 40) };
            BtnConnect.Click += new EventHandler(BtnConnect_Click);
            Controls.AddRange(new Control[] { lblMemberId, lblPassword, TxtMemberId, TxtPassword, BtnConnect, LblStatus });
            AcceptButton = BtnConnect;
            ClientSize = new Size(330, 180);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            StartPosition = FormStartPosition.CenterScreen;
            Text = "JackPot - Connect";
        }

        private void BtnConnect_Click(object sender, EventArgs e)
        {
            BtnConnect.Enabled = false;
            User user = Ticket_BookAPI.GetLoginDetails(TxtMemberId.Text, TxtPassword.Text, Environment.MachineName);
            if (user.status == 1)
            {
                Global.SetGlobalUserId = user.id;
                ServerDateTime serverTime = Ticket_BookAPI.GetServerTime();
                // When no time comes back, Global keeps its earlier time values.
                if (serverTime != null)
                {
                    Global.current_date_time = serverTime.current_date_time;
                    Global.current_date = serverTime.current_date;
                    Global.current_time = serverTime.current_time;
                }
                LblStatus.Text = user.message + ": retailer " + user.id + " is connected, balance " + user.bal + ".";
            }
            else
            {
                // A refused login leaves Global untouched and shows only the server's reason.
                LblStatus.Text = user.message;
            }
            BtnConnect.Enabled = true;
        }
    }
}
