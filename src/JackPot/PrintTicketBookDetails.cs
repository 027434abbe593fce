/*
 * Prints ticket, transaction, claim and cancel slips through local RDLC report definitions in the
 * PriReport folder under the startup path, and converts loosely typed barcode data into BarCode
 * rows. Each print method builds small lists of model objects, binds them to named report
 * datasets, sets the report path and calls PrintToPrinter. The two ticket-book methods share one
 * layout: they deal the title/value items round-robin into four column lists and fill seven
 * datasets. Ticket, transaction and claim details read shop id and clock values from Global.
 * GetBarCode can produce the BarCode list that PrintBarCodeReport takes.
 */
using Microsoft.Reporting.WebForms;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Windows.Forms;
using JACKPOT.Repository;
namespace JACKPOT
{
    public static class PrintTicketBookDetails
    {

        /// <summary>
        /// Prints one ticket-book slip for an order. The given barcode is copied into a one-item
        /// list for DataSet5, and the caller's advance barcodes go straight to DataSet7. Any
        /// exception inside the try, such as a null barCode or an unparsable Global date string, is
        /// caught and shown in a message box rather than thrown to the caller.
        /// </summary>
        public static void PrintReportToPrinter(Ticket_BookDetails _ticket_BookDetails, List<Data> _list, string Qty, string TotalPt, string FunTime, BarCode barCode,List<AdvanceBarCode> advanceBarcode)
        {
            try
            {
                List<BarCode> barCodes = new List<BarCode>();
                BarCode barCode1 = new BarCode() { bId = barCode.bId, barCode = barCode.barCode };
                barCodes.Add(barCode1);
                List<Data1> Data1 = new List<Data1>();
                List<Data2> Data2 = new List<Data2>();
                List<Data3> Data3 = new List<Data3>();
                List<Data4> Data4 = new List<Data4>();
                string OrderId = _ticket_BookDetails.ordid;
                string Sid = Global._GlobalUserId;
                // An order id of "0" stops printing with a generic error message. A null ordid is
                // not equal to "0", so it still prints.
                if (OrderId != "0")
                {
                    List<TicketBookValue> ticketBookValues = new List<TicketBookValue>();
                    ticketBookValues.Clear();
                    // FunTime joins today's date, parsed from Global.current_date_time and written
                    // as dd-MM-yyyy, with the caller's time text. CTime is the Global time in
                    // 12-hour form with AM/PM.
                    TicketBookValue ticketBookValue = new TicketBookValue()
                    {
                        Pt = "2",
                        TotalPt = TotalPt,
                        Qty = Qty,
                        OrderID = OrderId,
                        ShopID = Sid,
                        FunTime = Convert.ToDateTime(Global.current_date_time).ToString("dd-MM-yyyy") + " " + FunTime,
                        CTime = Convert.ToDateTime(Global.current_time).ToString("hh:mm:ss tt")
                    };
                    ticketBookValues.Add(ticketBookValue);
                    Microsoft.Reporting.WebForms.LocalReport report = new Microsoft.Reporting.WebForms.LocalReport();
                    Microsoft.Reporting.WebForms.ReportDataSource reportDataSource = new Microsoft.Reporting.WebForms.ReportDataSource();
                    Microsoft.Reporting.WebForms.ReportDataSource reportDataSource1 = new Microsoft.Reporting.WebForms.ReportDataSource();
                    Microsoft.Reporting.WebForms.ReportDataSource reportDataSource2 = new Microsoft.Reporting.WebForms.ReportDataSource();
                    Microsoft.Reporting.WebForms.ReportDataSource reportDataSource3 = new Microsoft.Reporting.WebForms.ReportDataSource();
                    Microsoft.Reporting.WebForms.ReportDataSource reportDataSource4 = new Microsoft.Reporting.WebForms.ReportDataSource();
                    Microsoft.Reporting.WebForms.ReportDataSource reportDataSource5 = new Microsoft.Reporting.WebForms.ReportDataSource();
                    Microsoft.Reporting.WebForms.ReportDataSource reportDataSource6 = new Microsoft.Reporting.WebForms.ReportDataSource();
                    int a = 0;
                    // Deals the items round-robin across four lists, with a cycling from 0 to 3.
                    // With 6 items, Data1 gets items 0 and 4, Data2 gets 1 and 5, Data3 gets 2 and
                    // Data4 gets 3. List lengths therefore differ by at most one, and empty lists
                    // are still bound.
                    for (var i = 0; i < _list.Count; i++)
                    {
                        if (a == 0)
                        {
                            Data1 data1 = new Data1()
                            {
                                t1 = _list[i].title,
                                v1 = _list[i].value
                            };
                            Data1.Add(data1);
                            a = a + 1;
                        }
                        else if (a == 1)
                        {
                            Data2 dat2 = new Data2()
                            {
                                t2 = _list[i].title,
                                v2 = _list[i].value
                            };
                            Data2.Add(dat2);
                            a = a + 1;
                        }
                        else if (a == 2)
                        {
                            Data3 data3 = new Data3()
                            {
                                t3 = _list[i].title,
                                v3 = _list[i].value
                            };
                            Data3.Add(data3);
                            a = a + 1;
                        }
                        else if (a == 3)
                        {
                            Data4 data4 = new Data4()
                            {
                                t4 = _list[i].title,
                                v4 = _list[i].value
                            };
                            Data4.Add(data4);
                            a = 0;
                        }
                    }
                    // The dataset names must match those declared in TicketBookReport.rdlc,
                    // because local reports bind data by name. The numbering is not in list order:
                    // the header values go to DataSet6 and the barcodes to DataSet5.
                    reportDataSource.Name = "DataSet1";
                    reportDataSource.Value = Data1;
                    reportDataSource1.Name = "DataSet2";
                    reportDataSource1.Value = Data2;
                    reportDataSource2.Name = "DataSet3";
                    reportDataSource2.Value = Data3;
                    reportDataSource3.Name = "DataSet4";
                    reportDataSource3.Value = Data4;
                    reportDataSource4.Name = "DataSet6";
                    reportDataSource4.Value = ticketBookValues;
                    reportDataSource5.Name = "DataSet5";
                    reportDataSource5.Value = barCodes;
                    reportDataSource6.Name = "DataSet7";
                    reportDataSource6.Value = advanceBarcode;
                    report.DataSources.Clear();
                    report.DataSources.Add(reportDataSource);
                    report.DataSources.Add(reportDataSource1);
                    report.DataSources.Add(reportDataSource2);
                    report.DataSources.Add(reportDataSource3);
                    report.DataSources.Add(reportDataSource4);
                    report.DataSources.Add(reportDataSource5);
                    report.DataSources.Add(reportDataSource6);
                    report.ReportPath = Application.StartupPath + "\\PriReport\\TicketBookReport.rdlc";
                    // The count of title/value items, not the number of filled columns, is what is
                    // passed to PrintToPrinter.
                    report.PrintToPrinter(_list.Count);
                }
                else
                {
                    MessageBox.Show("Error occured! Please try after some time.");
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error occured while printing Ticket Book Details" + ex.Message);
            }
        }

        /// <summary>
        /// Prints the same TicketBookReport layout from values the caller has already built,
        /// without the order-id check. DataSet7 is bound to an empty AdvanceBarCode list so that
        /// every dataset the report declares still has a source.
        /// </summary>
        public static void PrintBarCodeReport(List<TicketBookValue> ticketBookValues, List<Data> _list, List<BarCode> barCodes)
        {
            try
            {
                List<AdvanceBarCode> barCodes1 = new List<AdvanceBarCode>();
                List<Data1> Data1 = new List<Data1>();
                List<Data2> Data2 = new List<Data2>();
                List<Data3> Data3 = new List<Data3>();
                List<Data4> Data4 = new List<Data4>();
                Microsoft.Reporting.WebForms.LocalReport report = new Microsoft.Reporting.WebForms.LocalReport();
                Microsoft.Reporting.WebForms.ReportDataSource reportDataSource = new Microsoft.Reporting.WebForms.ReportDataSource();
                Microsoft.Reporting.WebForms.ReportDataSource reportDataSource1 = new Microsoft.Reporting.WebForms.ReportDataSource();
                Microsoft.Reporting.WebForms.ReportDataSource reportDataSource2 = new Microsoft.Reporting.WebForms.ReportDataSource();
                Microsoft.Reporting.WebForms.ReportDataSource reportDataSource3 = new Microsoft.Reporting.WebForms.ReportDataSource();
                Microsoft.Reporting.WebForms.ReportDataSource reportDataSource4 = new Microsoft.Reporting.WebForms.ReportDataSource();
                Microsoft.Reporting.WebForms.ReportDataSource reportDataSource5 = new Microsoft.Reporting.WebForms.ReportDataSource();
                Microsoft.Reporting.WebForms.ReportDataSource reportDataSource6 = new Microsoft.Reporting.WebForms.ReportDataSource();
                int a = 0;
                // Uses the same four-way round-robin split as PrintReportToPrinter. Keep both in
                // step if the report's column layout changes.
                for (var i = 0; i < _list.Count; i++)
                {
                    if (a == 0)
                    {
                        Data1 data1 = new Data1()
                        {
                            t1 = _list[i].title,
                            v1 = _list[i].value
                        };
                        Data1.Add(data1);
                        a = a + 1;
                    }
                    else if (a == 1)
                    {
                        Data2 dat2 = new Data2()
                        {
                            t2 = _list[i].title,
                            v2 = _list[i].value
                        };
                        Data2.Add(dat2);
                        a = a + 1;
                    }
                    else if (a == 2)
                    {
                        Data3 data3 = new Data3()
                        {
                            t3 = _list[i].title,
                            v3 = _list[i].value
                        };
                        Data3.Add(data3);
                        a = a + 1;
                    }
                    else if (a == 3)
                    {
                        Data4 data4 = new Data4()
                        {
                            t4 = _list[i].title,
                            v4 = _list[i].value
                        };
                        Data4.Add(data4);
                        a = 0;
                    }
                }
                reportDataSource.Name = "DataSet1";
                reportDataSource.Value = Data1;
                reportDataSource1.Name = "DataSet2";
                reportDataSource1.Value = Data2;
                reportDataSource2.Name = "DataSet3";
                reportDataSource2.Value = Data3;
                reportDataSource3.Name = "DataSet4";
                reportDataSource3.Value = Data4;
                reportDataSource4.Name = "DataSet6";
                reportDataSource4.Value = ticketBookValues;
                reportDataSource5.Name = "DataSet5";
                reportDataSource5.Value = barCodes;
                reportDataSource6.Name = "DataSet7";
                reportDataSource6.Value = barCodes1;
                report.DataSources.Clear();
                report.DataSources.Add(reportDataSource);
                report.DataSources.Add(reportDataSource1);
                report.DataSources.Add(reportDataSource2);
                report.DataSources.Add(reportDataSource3);
                report.DataSources.Add(reportDataSource4);
                report.DataSources.Add(reportDataSource5);
                report.DataSources.Add(reportDataSource6);
                report.ReportPath = Application.StartupPath + "\\PriReport\\TicketBookReport.rdlc";
                report.PrintToPrinter(_list.Count);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error occured while printing Ticket Book Details" + ex.Message);
            }
        }

        /// <summary>
        /// Prints a one-row summary from the first transaction only; any later entries are ignored.
        /// An empty list throws on transactions[0], and that exception is caught and shown with the
        /// message below.
        /// </summary>
        public static void PrintTransactionReportToPrinter(string From, string To, List<TransactionReportData> transactions)
        {
            try
            {
                string Sid = Global._GlobalUserId;
                Microsoft.Reporting.WebForms.LocalReport report = new Microsoft.Reporting.WebForms.LocalReport();
                Microsoft.Reporting.WebForms.ReportDataSource reportDataSource = new Microsoft.Reporting.WebForms.ReportDataSource();
                List<TransactionReport> transactionReports = new List<TransactionReport>();
                transactionReports.Clear();

                string cancelledSale, balance;
                // A null cancelled-sale value prints as "0". The balance is computed the same way
                // in both branches.
                if (transactions[0].cancelledsale == null)
                {
                    cancelledSale = "0";
                    // Convert.ToInt32 turns a null string into 0 but throws on text that is not a
                    // whole number, such as "500.50". For example, netsale "500" and payout "120"
                    // give a balance of "380".
                    balance = (Convert.ToInt32(transactions[0].netsale) - Convert.ToInt32(transactions[0].payout)).ToString();
                }
                else
                {
                    cancelledSale = transactions[0].cancelledsale;
                    balance = (Convert.ToInt32(transactions[0].netsale) - Convert.ToInt32(transactions[0].payout)).ToString();
                }

                TransactionReport values = new TransactionReport()
                {
                    ShopId = Sid,
                    From = From,
                    To = To,
                    GrossSale = transactions[0].grosssale,
                    CancelledSale = cancelledSale,
                    NetSale = transactions[0].netsale,
                    TotalWinning = transactions[0].payout,
                    operatorBal = balance,
                    TotalCommission = Convert.ToDecimal(transactions[0].retailer_discount).ToString("0.00"),
                    TotalNetPt = Convert.ToDecimal(transactions[0].nettopay).ToString("0.00")
                };
                transactionReports.Add(values);
                reportDataSource.Name = "DataSet1";
                reportDataSource.Value = transactionReports;
                report.DataSources.Clear();
                report.DataSources.Add(reportDataSource);
                report.ReportPath = Application.StartupPath + "\\PriReport\\Transaction_Report.rdlc";
                report.PrintToPrinter(0);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error occured while printing transaction Report" + ex.Message);
            }
        }

        /// <summary>
        /// Prints a claim slip with the shop id, barcode, amount and the current Global date and
        /// time. This method has no try/catch, so report or printer errors reach the caller. It
        /// reads the id from Global.SetGlobalUserId, unlike the ticket and transaction methods,
        /// which use _GlobalUserId.
        /// </summary>
        public static void PrintClaimTicketDetails(string amount, string barcode)
        {
            string Sid = Global.SetGlobalUserId;
            string date = Global.current_date + " " + Global.current_time;
            List<PrintClaimTicket> printClaimTickets = new List<PrintClaimTicket>();
            PrintClaimTicket values = new PrintClaimTicket()
            {
                Id = Sid,
                Barcode = barcode,
                Amount = amount,
                Time = date
            };
            printClaimTickets.Add(values);
            Microsoft.Reporting.WebForms.LocalReport report = new Microsoft.Reporting.WebForms.LocalReport();
            Microsoft.Reporting.WebForms.ReportDataSource reportDataSource = new Microsoft.Reporting.WebForms.ReportDataSource();
            reportDataSource.Name = "DataSet1";
            reportDataSource.Value = printClaimTickets;
            report.DataSources.Clear();
            report.DataSources.Add(reportDataSource);
            report.ReportPath = Application.StartupPath + "\\PriReport\\ClaimReport.rdlc";
            report.PrintToPrinter(0);
        }

        /// <summary>
        /// Builds the same single PrintClaimTicket row as PrintClaimTicketDetails, but prints
        /// through CancelReport.rdlc. It also has no exception handling of its own.
        /// </summary>
        public static void PrintCancelTicketDetails(string amount, string barcode)
        {
            string Sid = Global.SetGlobalUserId;
            string date = Global.current_date + " " + Global.current_time;
            List<PrintClaimTicket> printClaimTickets = new List<PrintClaimTicket>();
            PrintClaimTicket values = new PrintClaimTicket()
            {
                Id = Sid,
                Barcode = barcode,
                Amount = amount,
                Time = date
            };
            printClaimTickets.Add(values);
            Microsoft.Reporting.WebForms.LocalReport report = new Microsoft.Reporting.WebForms.LocalReport();
            Microsoft.Reporting.WebForms.ReportDataSource reportDataSource = new Microsoft.Reporting.WebForms.ReportDataSource();
            reportDataSource.Name = "DataSet1";
            reportDataSource.Value = printClaimTickets;
            report.DataSources.Clear();
            report.DataSources.Add(reportDataSource);
            report.ReportPath = Application.StartupPath + "\\PriReport\\CancelReport.rdlc";
            report.PrintToPrinter(0);
        }

        /// <summary>
        /// Serializes the object to JSON and expects a JSON array of objects. If it is not an
        /// array, JArray.Parse throws, and an element that is not an object makes JObject.Parse
        /// throw. Neither is caught here. Each leaf property becomes one BarCode, with its path as
        /// bId and its value text as barCode.
        /// </summary>
        public static List<BarCode> GetBarCode(object barcodes)//Function to convert object data to list of object model
        {
            List<BarCode> barCodes = new List<BarCode>();
            var itemList = JArray.Parse(JsonConvert.SerializeObject(barcodes));
            for (int dataRow = 0; dataRow < itemList.Count; dataRow++)
            {
                // Descendants also reach nested properties. Their keys are dotted paths, and
                // object or array values are replaced by null and skipped: their own properties
                // follow as entries.
                foreach (var row in JObject.Parse(itemList[dataRow].ToString()).Descendants().OfType<JProperty>()
                                .Select(p => new KeyValuePair<string, object>(p.Path, p.Value.Type == JTokenType.Object || p.Value.Type == JTokenType.Array ? null : p.Value)))
                {
                    if (row.Value == null)
                    {
                        continue;
                    }
                    string bId = row.Key;
                    string barc = row.Value.ToString();
                    BarCode barCode = new BarCode()
                    {
                        bId = bId,
                        barCode = barc
                    };
                    barCodes.Add(barCode);
                }
            }
            return barCodes;
        }
    }
}
