/*
 * Wraps the game server's HTTP API for the desktop client: each public static method builds one
 * request against Global.APIURL, sends it synchronously, and deserializes the JSON reply into a
 * repository model. Login and password change post form-encoded bodies, ticket booking posts a
 * JSON body, and the remaining calls are GETs whose query values pass through EscapeQueryValue.
 * Before each request the code adjusts process-wide ServicePointManager settings, so they also
 * govern every later request in the program. Failures are mostly caught inside the method, shown
 * in a MessageBox or swallowed, and turned into null, an unfilled object, an empty list or "0"
 * depending on the method. The only state kept between calls is IsLoaded, which limits GetDrawTime
 * to one automatic retry.
 */
using JACKPOT.Repository;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Security;
using System.Net.Cache;
using System.Security.Authentication;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Windows.Forms;
using System.Web.Script.Serialization;
using Newtonsoft.Json.Converters;

namespace JACKPOT.DAL
{
    public static class Ticket_BookAPI
    {
        /// <summary>
        /// Constants that mirror SecurityProtocolType members under the same names, so
        /// Ticket_BookAPI.SecurityProtocolTypeExtensions.Tls12 yields the same value as
        /// SecurityProtocolType.Tls12.
        /// </summary>
        public static class SecurityProtocolTypeExtensions
        {
            public const SecurityProtocolType Tls12 = SecurityProtocolType.Tls12;
            public const SecurityProtocolType Tls11 = SecurityProtocolType.Tls11;
            public const SecurityProtocolType SystemDefault = SecurityProtocolType.SystemDefault;
        }
        /// <summary>
        /// Same mirroring for SslProtocols members; each constant equals the framework enum value
        /// of the same name.
        /// </summary>
        public static class SslProtocolsExtensions
        {
            public const SslProtocols Tls12 = SslProtocols.Tls12;
            public const SslProtocols Tls11 = SslProtocols.Tls11;
        }


        /// <summary>
        /// Static, so it is shared by all callers and all threads. GetDrawTime sets it the first
        /// time a request fails and nothing resets it, so only that first failure in the life of
        /// the process gets an automatic retry.
        /// </summary>
        static bool IsLoaded = false;

        /// <summary>
        /// Percent-encodes one query-string value for the GET methods. Null is mapped to an empty
        /// value instead of letting Uri.EscapeDataString throw, so "a&amp;b c" becomes "a%26b%20c"
        /// and null becomes "".
        /// </summary>
        private static string EscapeQueryValue(string value)
        {
            return Uri.EscapeDataString(value ?? string.Empty);
        }
        /// <summary>
        /// Posts member id, password and host name as a form body to the login endpoint and returns
        /// the User parsed from the reply. On any failure the caller gets the freshly constructed,
        /// unfilled User, never null. IsThread true keeps background callers from raising a
        /// MessageBox.
        /// </summary>
        public static User GetLoginDetails(string userid, string password,string Hname, bool IsThread = false)
        {
            User user = new User();
            try
            {
                // ServicePointManager is process-wide, so this handler applies to every later
                // HTTPS request in the program and accepts a server certificate only when no SSL
                // policy errors were reported. Each call of any method here adds one more
                // identical handler to the delegate.
                ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;

                // Create a request using a URL that can receive a post.  
                ServicePointManager.Expect100Continue = true;

              
                       
                // Create POST data and convert it to a byte array.
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "login");
                // These calls use Uri.EscapeDataString directly rather than EscapeQueryValue, so a
                // null userid, password or Hname throws here and the user sees the connection
                // message from the catch.
                string postData = "member_id=" + Uri.EscapeDataString(userid);
                postData += "&password=" + Uri.EscapeDataString(password);
                postData += "&host_name=" + Uri.EscapeDataString(Hname);
                // ASCII encoding is enough because the escaped form body holds only ASCII
                // characters.
                byte[] byteArray = Encoding.ASCII.GetBytes(postData);

                // Set the ContentType property of the WebRequest.
                request.Method = "POST";
                request.ContentType = "application/x-www-form-urlencoded";
                // ContentLength must match the number of bytes written to the request stream
                // below.
                request.ContentLength = byteArray.Length;

                // Get the request stream.
                using (Stream dataStream = request.GetRequestStream())
                {
                    // Write the data to the request stream.
                    dataStream.Write(byteArray, 0, byteArray.Length);
                }
                // An HTTP error status makes GetResponse throw a WebException, so only a success
                // reply reaches the deserializer.
                using (StreamReader reader = new StreamReader(request.GetResponse().GetResponseStream()))
                {
                    user = Newtonsoft.Json.JsonConvert.DeserializeObject<User>(reader.ReadToEnd());
                }
              
               
            }
            catch (Exception)
            {
                // Every failure, including a parse error or a rejected password reply that is not
                // valid JSON, shows the same connection text here.
                if (!IsThread)
                {
                    MessageBox.Show("Please check internet connection.");
                }

            }
            return user;
        }

        /// <summary>
        /// Sends the chosen ticket entries and timeslot ids as one JSON object to the booking
        /// endpoint and returns the parsed booking reply. It returns null when _list is empty, when
        /// Uid is null, or when the web call fails.
        /// </summary>
        public static Ticket_BookDetails GetTicket_BookDetails(List<Data> _list, List<Timeslot_ids> _timeslot_ids,string Uid)
        {
            Ticket_BookDetails _ticket_book = null;
            HttpWebResponse response = null;
            try
            {
                // _list must be non-null: a null list makes _list.Count throw, and since only
                // WebException is caught below, that exception reaches the caller.
                if (_list.Count != 0 && Uid != null)
                {


                    // Set only on this branch; the empty-input path sends nothing and changes no
                    // global settings.
                    ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;

                    // Create a request using a URL that can receive a post.  
                    ServicePointManager.Expect100Continue = true;

                    HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "ticket_book");
                    request.Accept = "application/json";
                    request.Method = "POST";
                    // The member names of Ticket_Book become the JSON property names the server
                    // receives.
                    Ticket_Book tb = new Ticket_Book();
                    tb.useridddss = Uid;
                    tb.data = _list;
                    tb.timeslot_ids = _timeslot_ids;
                    JavaScriptSerializer js = new JavaScriptSerializer();
                    // JavaScriptSerializer writes the public members of tb, including the nested
                    // lists, as one JSON text.
                    string parsedContent = js.Serialize(tb);
                    byte[] byteArray = Encoding.ASCII.GetBytes(parsedContent);
                    // The body is sent as JSON here, unlike the form-encoded login and
                    // password-change posts.
                    request.ContentType = "application/json";
                    request.ContentLength = byteArray.Length;

                    // Get the request stream.
                    using (Stream dataStream = request.GetRequestStream())
                    {
                        // Write the data to the request stream. 
                        dataStream.Write(byteArray, 0, byteArray.Length);
                    }

                    // The response is kept in the outer variable so the WebException path can
                    // reuse it for the error case.
                    response = (HttpWebResponse)request.GetResponse();
                    using (StreamReader reader = new StreamReader(response.GetResponseStream()))
                    {
                        _ticket_book = JsonConvert.DeserializeObject<Ticket_BookDetails>(reader.ReadToEnd());
                    }

                }
                else
                {
                    MessageBox.Show("Error occured : Please enter the value atleast one Box");
                }
            }
            catch (WebException ex)
            {
                // ProtocolError means the server did answer, with a non-success status;
                // ex.Response carries that reply, so its status code name, such as
                // InternalServerError, is shown before it is closed.
                if (ex.Status == WebExceptionStatus.ProtocolError)
                {
                    response = (HttpWebResponse)ex.Response;
                    MessageBox.Show("Some error occured: " + response.StatusCode.ToString());
                    response.Close();
                }
                else
                {
                    // Other failures, such as Timeout or NameResolutionFailure, have no server
                    // response and are shown by their status name.
                    MessageBox.Show("Some error occured: " + ex.Status.ToString());
                }
            }
            // Null on every failure path, so callers must check before using the booking result.
            return _ticket_book;
        }

        /// <summary>
        /// Gets results for a date and retailer id, then flattens each entry's nested result data
        /// into two strings, data and multiple, in a ResponseResultList row. On error it shows a
        /// message and returns whatever rows were built so far.
        /// </summary>
        public static List<ResponseResultList> GetResultByDate(string date, string id)
        {
            // Holds the raw JSON text so it can be parsed after the stream is read to the end.
            string Content = "";
            List<ResponseResultList> _ResponseResultList = new List<ResponseResultList>();
            try
            {
                ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;

                // Create a request using a URL that can receive a post.  
                ServicePointManager.Expect100Continue = true;
                // Both values are escaped, so a date such as "01/02" is sent as "01%2F02" and
                // cannot break the query string.
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "getResultbydate.php?todatee=" + EscapeQueryValue(date) + "&ret_id=" + EscapeQueryValue(id));
                request.Method = "GET";
                // KeepAlive false closes the connection after this single response.
                request.KeepAlive = false;
                ResultBySessionDate _GetResultByDateList;
                using (var response = request.GetResponse())
                {

                    using (var reader = new StreamReader(response.GetResponseStream()))
                    {
                        Content = reader.ReadToEnd();

                        JavaScriptSerializer js = new JavaScriptSerializer();
                        _GetResultByDateList = js.Deserialize<ResultBySessionDate>(Content);
                    }
                    // A missing body or missing data list is not an error here: the method just
                    // returns the empty list.
                    if (_GetResultByDateList != null && _GetResultByDateList.data != null)
                    {
                        for (int Index = 0; Index < _GetResultByDateList.data.Count(); Index++)
                        {
                            DataResult Item = _GetResultByDateList.data[Index];
                            string Result = "";
                            string Multiple = "";
                            if (Item.data != null)
                            {
                                // Serializes Item.data back to JSON, takes its first array element
                                // as an object, and lists every property at any depth in document
                                // order. A property whose value is an array or object maps to
                                // null. The path is built but only the value is used below.
                                var properties = JObject.Parse(JArray.Parse(JsonConvert.SerializeObject(_GetResultByDateList.data[Index].data))[0]
                                    .ToString())
                                    .Descendants().OfType<JProperty>().Select(p => new KeyValuePair<string, object>(
                                        p.Path,
                                        p.Value.Type == JTokenType.Array || p.Value.Type == JTokenType.Object ? null : p.Value
                                    ));
                                // i alternates between 0 and 1, so values go to Result, Multiple,
                                // Result, Multiple in turn. For {"result":"7","multiple":"2"} this
                                // gives Result "7" and Multiple "2"; with four properties, the
                                // third and fourth overwrite them.
                                int i = 0;
                                foreach (var p in properties)
                                {


                                    if (i == 0)
                                    {
                                        Result = p.Value.ToString();
                                        i++;
                                    }
                                    else if (i == 1)
                                    {
                                        Multiple = p.Value.ToString();
                                        i = 0;
                                    }

                                }

                            }
                            // One row is added for every DataResult, even when Item.data is null;
                            // then data and multiple stay empty strings.
                            ResponseResultList _ResponseResult = new ResponseResultList
                            {
                                message = Item.message,
                                gamesession = Item.gamesession,
                                status = Item.status,
                                data = Result,
                                multiple = Multiple
                            };
                            _ResponseResultList.Add(_ResponseResult);

                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Rows added before an exception stay in the list and are still returned.
                MessageBox.Show("Error Ocuured while getting Result." + ex.Message);
            }

            return _ResponseResultList;
        }
        /// <summary>
        /// Same flow and flattening as GetResultByDate, but it looks up results by session id and
        /// retailer id through the session endpoint.
        /// </summary>
        public static List<ResponseResultList> GetResultBySession(string id,string ret_id)
        {
            string Content = "";
            List<ResponseResultList> _ResponseResultList = new List<ResponseResultList>();
            try
            {
                ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;

                // Create a request using a URL that can receive a post.  
                ServicePointManager.Expect100Continue = true;
                // Both values go through EscapeQueryValue, so a null id is sent as an empty value
                // rather than throwing.
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "getResultbysession.php?sessionnn=" + EscapeQueryValue(id) + "&ret_id=" + EscapeQueryValue(ret_id));
                request.Method = "GET";
                request.KeepAlive = false;
                ResultBySessionDate _GetResultBySessionList;
                using (var response = request.GetResponse())
                {
                    using (var reader = new StreamReader(response.GetResponseStream()))
                    {
                        Content = reader.ReadToEnd();
                        JavaScriptSerializer js = new JavaScriptSerializer();
                        _GetResultBySessionList = js.Deserialize<ResultBySessionDate>(Content);
                    }
                    // Unlike GetResultByDate there is no null check here. A null body or null data
                    // throws, and the method shows the error and returns an empty list.
                    for (int Index = 0; Index < _GetResultBySessionList.data.Count(); Index++)
                    {
                        DataResult Item = _GetResultBySessionList.data[Index];
                        string Result = "";
                        string Multiple = "";
                        if (Item.data != null)
                        {
                            // Same flattening as in GetResultByDate. A throw here lands in the
                            // catch, which shows it. The caller then gets only the rows built
                            // before it.
                            var properties = JObject.Parse(JArray.Parse(JsonConvert.SerializeObject(_GetResultBySessionList.data[Index].data))[0]
                                   .ToString())
                                   .Descendants().OfType<JProperty>().Select(p => new KeyValuePair<string, object>(
                                       p.Path,
                                       p.Value.Type == JTokenType.Array || p.Value.Type == JTokenType.Object ? null : p.Value
                                   ));
                            // Same alternation as in GetResultByDate: each odd property fills
                            // Result and each even one fills Multiple, with later pairs
                            // overwriting earlier ones.
                            int i = 0;
                            foreach (var p in properties)
                            {


                                if (i == 0)
                                {
                                    Result = p.Value.ToString();
                                    i++;
                                }
                                else if (i == 1)
                                {
                                    Multiple = p.Value.ToString();
                                    i = 0;
                                }

                            }

                        }
                        // Built even when Item.data is null, leaving data and multiple as empty
                        // strings.
                        ResponseResultList _ResponseResult = new ResponseResultList
                            {
                                message = Item.message,
                                gamesession = Item.gamesession,
                                status = Item.status,
                                data = Result,
                                multiple = Multiple
                            };
                        _ResponseResultList.Add(_ResponseResult);
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error Ocuured while getting Result." + ex.Message);
            }

            return _ResponseResultList;
        }

        /// <summary>
        /// Sends a barcode and user id to the claim endpoint and returns the parsed claim reply, or
        /// null when the request or parsing fails.
        /// </summary>
        public static ClaimTicket ClaimTicket(string Barcode,string userid)
        {
            string Content = "";
            ClaimTicket _ClaimTicket = null;
            try
            {
                ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;
                // Create a request using a URL that can receive a post.  
                ServicePointManager.Expect100Continue = true;
                // The barcode is escaped, so any characters such as '&' in it stay inside the id
                // value.
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "claim_ticket.php?id=" + EscapeQueryValue(Barcode) + "&usersss=" + EscapeQueryValue(userid));
                request.Method = "GET";
                request.KeepAlive = false;
                using (var response = request.GetResponse())
                {
                    using (var reader = new StreamReader(response.GetResponseStream()))
                    {
                        Content = reader.ReadToEnd();
                        JavaScriptSerializer js = new JavaScriptSerializer();
                        // JavaScriptSerializer is used here, while most other GET methods use
                        // Json.NET; both map the JSON properties onto ClaimTicket's members by
                        // name.
                        _ClaimTicket = js.Deserialize<ClaimTicket>(Content);
                        
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error occured while claim ticket." + ex.Message);
            }

            return _ClaimTicket;
        }

        /// <summary>
        /// Lists one user's transactions for a date. Json.NET expects the body to be a top-level
        /// JSON array. On failure it returns null, not an empty list, so callers must check for
        /// null.
        /// </summary>
        public static List<GetTransaction> GetTodayTransaction(string date,string userid)
        {
            List<GetTransaction> _transactionlist = null;
            try
            {
                ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;

                // Create a request using a URL that can receive a post.  
                ServicePointManager.Expect100Continue = true;
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "get_today_transaction.php?todatee=" + EscapeQueryValue(date) + "&usersss=" + EscapeQueryValue(userid));
                request.Method = "GET";
                request.KeepAlive = false;
                using (var response = request.GetResponse())
                {
                    using (var reader = new StreamReader(response.GetResponseStream()))
                    {
                        _transactionlist = JsonConvert.DeserializeObject<List<GetTransaction>>(reader.ReadToEnd());
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error occured while getting transaction." + ex.Message);
            }

            return _transactionlist;
        }

        /// <summary>
        /// Same request shape and return rules as GetTodayTransaction, but against the
        /// claimed-tickets endpoint.
        /// </summary>
        public static List<GetTransaction> GetClaimedTransaction(string date,string userid)
        {
            List<GetTransaction> _transactionlist = null;
            try
            {
                ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;

                // Create a request using a URL that can receive a post.  
                ServicePointManager.Expect100Continue = true;
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "get_today_claimed.php?todatee=" + EscapeQueryValue(date) + "&usersss=" + EscapeQueryValue(userid));
                request.Method = "GET";
                request.KeepAlive = false;
                using (var response = request.GetResponse())
                {
                    using (var reader = new StreamReader(response.GetResponseStream()))
                    {
                        _transactionlist = JsonConvert.DeserializeObject<List<GetTransaction>>(reader.ReadToEnd());
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error occured while getting transaction." + ex.Message);
            }

            return _transactionlist;
        }

        /// <summary>
        /// Same request shape and return rules as GetTodayTransaction, but against the
        /// cancelled-tickets endpoint.
        /// </summary>
        public static List<GetTransaction> GetCancelTransaction(string date, string userid)
        {
            List<GetTransaction> _transactionlist = null;
            try
            {
                ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;

                // Create a request using a URL that can receive a post.  
                ServicePointManager.Expect100Continue = true;
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "get_today_cancelled.php?todatee=" + EscapeQueryValue(date) + "&usersss=" + EscapeQueryValue(userid));
                request.Method = "GET";
                request.KeepAlive = false;
                using (var response = request.GetResponse())
                {
                    using (var reader = new StreamReader(response.GetResponseStream()))
                    {
                        _transactionlist = JsonConvert.DeserializeObject<List<GetTransaction>>(reader.ReadToEnd());
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error occured while getting transaction." + ex.Message);
            }

            return _transactionlist;
        }
        /// <summary>
        /// Gets the ticket numbers behind one barcode as a JSON array; returns null on failure
        /// after showing a message.
        /// </summary>
        public static List<PrintBarCode> PrintBarocdeDetails(string BarCode)
        {
            List<PrintBarCode> _ticketNumbers = null;
            try
            {
                ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;

                // Create a request using a URL that can receive a post.  
                ServicePointManager.Expect100Continue = true;
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "get_ticket_numbers.php?barcode=" + EscapeQueryValue(BarCode));
                request.Method = "GET";
                request.KeepAlive = false;
                using (var response = request.GetResponse())
                {
                    using (var reader = new StreamReader(response.GetResponseStream()))
                    {
                        _ticketNumbers = JsonConvert.DeserializeObject<List<PrintBarCode>>(reader.ReadToEnd());
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error occured while getting ticket number." + ex.Message);
            }

            return _ticketNumbers;
        }

        /// <summary>
        /// Gets report rows for a date range and retailer id. The from and to strings are passed as
        /// given and only escaped; their format is up to the caller.
        /// </summary>
        public static List<TransactionReportData> GetTransactionReport(string fromdate,string todate,string id)
        {
            List<TransactionReportData> _transactionlist = null;
            try
            {
                ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;
               

                // Create a request using a URL that can receive a post.  
                ServicePointManager.Expect100Continue = true;
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "reports.php?start_date=" + EscapeQueryValue(fromdate) + "&end_date=" + EscapeQueryValue(todate) + "&retid=" + EscapeQueryValue(id));
                request.Method = "GET";
                request.KeepAlive = false;
                using (var response = request.GetResponse())
                {
                    using (var reader = new StreamReader(response.GetResponseStream()))
                    {
                        _transactionlist = JsonConvert.DeserializeObject<List<TransactionReportData>>(reader.ReadToEnd());
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error occured while getting transaction details." + ex.Message);
            }

            return _transactionlist;
        }
        /// <summary>
        /// Same parameters, model and error handling as GetTransactionReport, but it calls the
        /// dummy-report endpoint.
        /// </summary>
        public static List<TransactionReportData> GetDummyReport(string fromdate, string todate, string id)
        {
            List<TransactionReportData> _transactionlist = null;
            try
            {
                ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;

                // Create a request using a URL that can receive a post.  
                ServicePointManager.Expect100Continue = true;
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "reports_dummy.php?start_date=" + EscapeQueryValue(fromdate) + "&end_date=" + EscapeQueryValue(todate) + "&retid=" + EscapeQueryValue(id));
                request.Method = "GET";
                request.KeepAlive = false;
                using (var response = request.GetResponse())
                {
                    using (var reader = new StreamReader(response.GetResponseStream()))
                    {
                        _transactionlist = JsonConvert.DeserializeObject<List<TransactionReportData>>(reader.ReadToEnd());
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error occured while getting transaction details." + ex.Message);
            }

            return _transactionlist;
        }

        /// <summary>
        /// Sends an order id to the cancel endpoint and returns the parsed list of cancelled
        /// tickets, or null on failure.
        /// </summary>
        public static List<CancelTicket> CancelTicket(string Orderid)
        {
            List<CancelTicket> _cancelTickets = null;
            try
            {
                ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;
               

                // Create a request using a URL that can receive a post.  
                ServicePointManager.Expect100Continue = true;
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "cancle_ticket.php?ord_id=" + EscapeQueryValue(Orderid));
                request.Method = "GET";
                request.KeepAlive = false;
                using (var response = request.GetResponse())
                {
                    using (var reader = new StreamReader(response.GetResponseStream()))
                    {
                        _cancelTickets = JsonConvert.DeserializeObject<List<CancelTicket>>(reader.ReadToEnd());
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error occured while getting transaction details." + ex.Message);
            }

            return _cancelTickets;
        }

        /// <summary>
        /// Returns the member's balance as the string the server sent. When the call fails or the
        /// reply has no bal value, it returns "0", so a failed lookup and a real zero balance look
        /// the same to the caller.
        /// </summary>
        public static string GetBalance(string id)
        {
            Balance bal = null;
            try
            {
                ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;
                // Create a request using a URL that can receive a post.  
                ServicePointManager.Expect100Continue = true;
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "get_balance.php?member_id=" + EscapeQueryValue(id));
                request.Method = "GET";
                request.KeepAlive = false;
                using (var response = request.GetResponse())
                {
                    using (var reader = new StreamReader(response.GetResponseStream()))
                    {
                        bal = JsonConvert.DeserializeObject<Balance>(reader.ReadToEnd());
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error occured while getting user balance." + ex.Message);
            }
            // The global flag changes only when a balance was actually received; after a failure
            // it keeps its previous value.
            if (bal != null && bal.bal != null)
            {
                // Only the exact string "1" turns the dummy report on: "1" gives true, while "0",
                // "" or null give false.
                Global.IsShowDummyReport = bal.dummy_report == "1";
                return bal.bal;
            }
            return "0";
        }

        /// <summary>
        /// Posts the member id and the old, new and confirmation passwords as a form body and
        /// returns the parsed reply. On failure it returns the unfilled ChangePasword created
        /// first, never null.
        /// </summary>
        public static ChangePasword ChangePassword(string id, string OldPass, string NewPass, string C_NewPass)
        {
            ChangePasword changePassword = new ChangePasword();
            try
            {
                ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;

                // Create a request using a URL that can receive a post.  
                ServicePointManager.Expect100Continue = true;
                // Create POST data and convert it to a byte array.
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "change_password");
                // Uri.EscapeDataString is called directly, so a null argument throws here and the
                // catch shows it.
                string postData = "m_id=" + Uri.EscapeDataString(id);
                postData += "&old_password=" + Uri.EscapeDataString(OldPass);
                postData += "&new_password=" + Uri.EscapeDataString(NewPass);
                postData += "&c_new_password=" + Uri.EscapeDataString(C_NewPass);
                byte[] byteArray = Encoding.ASCII.GetBytes(postData);

                // Set the ContentType property of the WebRequest.
                request.Method = "POST";
                request.ContentType = "application/x-www-form-urlencoded";
                request.ContentLength = byteArray.Length;

                // Get the request stream.
                using (Stream dataStream = request.GetRequestStream())
                {
                    // Write the data to the request stream.
                    dataStream.Write(byteArray, 0, byteArray.Length);
                }
                using (StreamReader reader = new StreamReader(request.GetResponse().GetResponseStream()))
                {
                    changePassword = Newtonsoft.Json.JsonConvert.DeserializeObject<ChangePasword>(reader.ReadToEnd());
                }

            }
            catch (Exception ex)
            {
                // The exception text is added after a line break so the user also sees the
                // underlying cause.
                MessageBox.Show("Error Occured while login! Please try again.\n" + ex.Message);
            }
            return changePassword;
        }

        /// <summary>
        /// Gets the message text for one member. Errors are swallowed without a message box, so the
        /// caller sees null and nothing is shown to the user.
        /// </summary>
        public static MarqueMessage GetMarqueMessage(string _id)
        {
            MarqueMessage _Message = null;
            try
            {
                ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;

                // Create a request using a URL that can receive a post.  
                ServicePointManager.Expect100Continue = true;
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "get_message.php?member_id=" + EscapeQueryValue(_id));
                request.Method = "GET";
                request.KeepAlive = false;
                using (var response = request.GetResponse())
                {
                    using (var reader = new StreamReader(response.GetResponseStream()))
                    {
                        _Message = JsonConvert.DeserializeObject<MarqueMessage>(reader.ReadToEnd());
                    }
                }
            }
            catch (Exception)
            { }

            // Null means the request or parse failed.
            return _Message;
        }

        /// <summary>
        /// Gets the server's current time with no parameters. Any failure is swallowed and the
        /// caller gets null.
        /// </summary>
        public static ServerDateTime GetServerTime()
        {
            ServerDateTime ServerTime = null;
            try
            {
                ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;
                // Create a request using a URL that can receive a post.  
                ServicePointManager.Expect100Continue = true;
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "server_time.php");
                request.Method = "GET";
                request.KeepAlive = false;
                using (var response = request.GetResponse())
                {
                    using (var reader = new StreamReader(response.GetResponseStream()))
                    {
                        ServerTime = JsonConvert.DeserializeObject<ServerDateTime>(reader.ReadToEnd());
                    }
                }
            }
            catch
            {

            }
            return ServerTime;
        }

        /// <summary>
        /// Gets the draw time slots for a retailer id. On the first failure in the process it
        /// retries once by calling itself; after that, any failure returns null.
        /// </summary>
        public static DrawTime GetDrawTime(string id)
        {
            DrawTime TimeSlote = null;
            try
            {
                ServicePointManager.ServerCertificateValidationCallback += (sender, cert, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None;

                // Create a request using a URL that can receive a post.  
                ServicePointManager.Expect100Continue = true;
              
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(Global.APIURL + "get_advance_time_slot.php?ret_id="+EscapeQueryValue(id));
                request.Method = "GET";
                request.KeepAlive = false;
                using (var response = request.GetResponse())
                {
                    using (var reader = new StreamReader(response.GetResponseStream()))
                    {
                        TimeSlote = JsonConvert.DeserializeObject<DrawTime>(reader.ReadToEnd());
                    }
                }
            }
            catch (Exception)
            {
               
                // Trace: the first call fails, IsLoaded becomes true and the recursive call runs.
                // If that retry also fails, its own catch sees IsLoaded true, does not recurse,
                // and returns null, so there is never more than one retry.
                if(!IsLoaded)
                    {
                        IsLoaded = true;
                        // The retry result, null or a parsed DrawTime, replaces the null from the
                        // failed attempt and is returned to the caller.
                        TimeSlote = GetDrawTime(id);
                    }
            }

            return TimeSlote;
        }
       
    }
}
