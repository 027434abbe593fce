Imports System.Net
Imports System.IO
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq


Namespace JackPot
''' <summary>
''' Wraps every server call the client makes and returns Boolean from each public method. On failure
''' the reason is left in Prp_LastError and read through GetLastError. On success the data is
''' written either into shared variables such as TerminalSessID, Balance, UserName and Timestamp, or
''' into ByRef arrays and strings supplied by the caller. Most methods go through CallAPI and then
''' Validate_API_Response. Login_OBSL, LoginLifeTime and GameList build their own HTTP requests
''' instead.
''' </summary>
Public Class ClsAPI

    ''' <summary>
    ''' CallAPI branches on this value. Error texts turn the member name into words by replacing the
    ''' underscore, so GET_Method reads as "GET Method".
    ''' </summary>
    Private Enum HTTP_Methods
        GET_Method
        POST_Method
    End Enum


    ''' <summary>
    ''' Barcode sends the member name as the type parameter, and FillStructBarcodeFromApiResponse
    ''' compares that name against "Cancel" to decide which rows to keep.
    ''' </summary>
    Public Enum TypeOfBets
        Current
        Barcode
        Wining
        Cancel
    End Enum

    ''' <summary>
    ''' FillStructBarcodeFromApiResponse sets only Barcode, Time, Point, Status and IsClaimed here;
    ''' the numeric fields keep their defaults. Status is "N" or "Y", while IsClaimed is "No" or
    ''' "Y", so code that checks these fields must test those exact strings.
    ''' </summary>
    Public Structure StructBarcode
        Dim Values As String
        Dim Barcode As String
        Dim DrawTimeStamp As ULong
        Dim Amount As Double
        Dim Prize As Double
        Dim Bonus As Double
        Dim MRP As Double
        Dim Qty As Double
        Dim UpdatedTimeStamp As ULong
        Dim Status As String
        Dim Time As String
        Dim Point As String
        Dim IsClaimed As String
    End Structure

    ''' <summary>
    ''' Filled by Result, one element per kept draw row. Every field is text, and Bonus is "0" when
    ''' the server's multiplier is "1".
    ''' </summary>
    Public Structure StructResult
        Dim ResultVal As String
        Dim TimeStamp As String
        Dim Bonus As String
    End Structure

    ''' <summary>
    ''' ResultList fills color, timeslot, datax and datanumber for each row. The numeric fields are
    ''' not set there.
    ''' </summary>
    Public Structure StructResultList
        Dim TimeStamp As ULong
        Dim Value As Integer
        Dim Bonus As Integer
        Dim color As String
        Dim datax As String
        Dim timeslot As String
        Dim datanumber As String
    End Structure

    Public Structure StructResultList_OBSL
        Dim TimeStamp As ULong
        Dim Value As Integer
        Dim Bonus As Integer
    End Structure

    ''' <summary>
    ''' GameList fills one element per entry of the server's GameList array.
    ''' </summary>
    Public Structure StructGameList
        Dim GameId As Integer
        Dim GameName As String
    End Structure
    ''' <summary>
    ''' Report writes the server totals into element 0 of the caller's array. Grosssale goes into
    ''' playpoints, cancelledsale into cancelpoints, netsale into netplaypoints, payout into
    ''' claimpoints and retailer_discount into Commission.
    ''' </summary>
    Public Structure StructReport
        Dim netplaypoints As Double
        Dim claimpoints As Double
        Dim Commission As Double
        Dim NetToPay As Double
        Dim cancelpoints As Double
        Dim playpoints As Double
        Dim grosspoints As Double

        ''' <summary>
        ''' Derived rather than read: netplaypoints minus claimpoints, so netsale 500 and payout 200
        ''' give 300.
        ''' </summary>
        Dim OperatorBalance As Double
    End Structure

    ''' <summary>
    ''' Relative endpoint names are appended directly, so "login" becomes this base followed by
    ''' login. The value must keep its trailing slash.
    ''' </summary>
    Private ReadOnly API_DOMAIN As String = "https://api-view.example/api/"
    ''' <summary>
    ''' CallAPI clears this at the start of every call. Each public method overwrites it with its
    ''' own message when it fails.
    ''' </summary>
    Private Prp_LastError As String
    ''' <summary>
    ''' Holds the outcome of the most recent Validate_API_Response call. Each method overwrites it,
    ''' so it only reflects the last request made.
    ''' </summary>
    Private API_Reponse_Valid As Boolean

    Public ReadOnly Property GetLastError() As String
        Get
            Return Prp_LastError
        End Get
    End Property

    ''' <summary>
    ''' Treats the input as seconds after midnight UTC at the epoch and converts the result to the
    ''' machine's local time zone. An input of 0 yields the epoch instant expressed in local time.
    ''' </summary>
    Public Function GetDateTimeFromUnix(ByVal EpochSeconds As ULong) As Date
        Dim Origin As New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)
        Return Origin.AddSeconds(EpochSeconds).ToLocalTime
    End Function

    ''' <summary>
    ''' Local values are converted to UTC first, while Unspecified and Utc values are used as they
    ''' are. The Double from TotalSeconds is narrowed to ULong with rounding, so a time before the
    ''' epoch gives a negative number and throws OverflowException.
    ''' </summary>
    Public Function GetUinxFromDateTime(ByVal dt As Date) As ULong
        Dim Origin As New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)
        If dt.Kind = DateTimeKind.Local Then dt = dt.ToUniversalTime
        Return (dt - Origin).TotalSeconds
    End Function

    ''' <summary>
    ''' Returns the response body on success, or the same text it stores in Prp_LastError on
    ''' failure. Callers therefore decide between the two by checking Prp_LastError, not the
    ''' returned string. GET puts the parameters in the query string, and POST sends them as a form
    ''' body. In both cases the parameters must already be URL-encoded.
    ''' </summary>
    Private Function CallAPI(APIEndpoint As String, HTTPMethod As HTTP_Methods, parameters As String) As String
        Dim userAgent As String = "JackPot/1.0"

        Try
            ' Clearing this first stops a message left by an earlier call from making
            ' Validate_API_Response reject this one.
            Prp_LastError = ""

            If HTTPMethod = HTTP_Methods.GET_Method Then
                ' The separator is always added, so empty or Nothing parameters produce a URL that
                ' ends in "?".
                Dim request As HttpWebRequest = CType(WebRequest.Create(APIEndpoint & "?" & parameters), HttpWebRequest)
                request.Method = "GET"
                request.UserAgent = userAgent

                ' GetResponse throws a WebException for error statuses, and the Catch below turns
                ' that into a message. The status check that follows covers non-200 codes that
                ' arrive without an exception.
                Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
                If response.StatusCode <> HttpStatusCode.OK Then
                    Prp_LastError = "HTTP " & HTTPMethod.ToString.Replace("_", " ") & " Requst Failed, HTTP Response Code: " & response.StatusCode
                    response.Close()
                    Return Prp_LastError
                End If

                Dim sr As StreamReader = New StreamReader(response.GetResponseStream)

                CallAPI = sr.ReadToEnd
                response.Close()
                ' An empty GET body is treated as a failure, so callers never try to parse an
                ' empty string as JSON.
                If CallAPI = "" Then
                    Prp_LastError = "HTTP " & HTTPMethod.ToString.Replace("_", " ") & " Requst Failed, HTTP Response Data is Empty"
                    Return Prp_LastError
                End If
                Return CallAPI

            ElseIf HTTPMethod = HTTP_Methods.POST_Method Then
                Dim request As HttpWebRequest = CType(WebRequest.Create(APIEndpoint), HttpWebRequest)
                Dim contentType As String = "application/x-www-form-urlencoded"
                ' A new container is created for each call, so cookies from one request are never
                ' sent with a later one.
                Dim cookieContainer As New CookieContainer

                request.CookieContainer = cookieContainer

                request.Method = "POST"
                request.UserAgent = userAgent
                request.ContentType = contentType

                Dim encoding As New UTF8Encoding()
                ' The length is taken from the UTF-8 byte array rather than the string, because
                ' non-ASCII characters take more than one byte and ContentLength must match the
                ' bytes actually written.
                Dim byteData As Byte() = encoding.GetBytes(parameters)

                request.ContentLength = byteData.Length

                ' ContentLength must be set before the request stream is opened. The stream is
                ' closed before GetResponse so that the body is complete when the request is sent.
                Dim newStream As Stream = request.GetRequestStream()
                newStream.Write(byteData, 0, byteData.Length)
                newStream.Close()

                Dim myUri As Uri = New Uri("http://api-portal.example")

                Dim Cookies As CookieCollection

                Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)

                Cookies = cookieContainer.GetCookies(myUri)

                If response.StatusCode <> HttpStatusCode.OK Then
                    Prp_LastError = "HTTP " & HTTPMethod.ToString.Replace("_", " ") & " Requst Failed, HTTP Response Code: " & response.StatusCode
                    response.Close()
                    Return Prp_LastError
                End If

                Dim sr As StreamReader = New StreamReader(response.GetResponseStream)

                ' The POST body is trimmed, so a reply of only whitespace counts as empty. Unlike
                ' the GET branch, a literal "null" reply is also rejected.
                CallAPI = Trim(sr.ReadToEnd)
                response.Close()

                If CallAPI = "" Then
                    Prp_LastError = "HTTP " & HTTPMethod.ToString.Replace("_", " ") & " Requst Failed, HTTP Response Data is Empty"
                    Return Prp_LastError
                ElseIf CallAPI = "null" Then
                    Prp_LastError = "HTTP " & HTTPMethod.ToString.Replace("_", " ") & " Requst Failed, HTTP Response Data is null"
                    Return Prp_LastError
                End If
                Return CallAPI

            Else
                ' Reached only for a value outside the two declared members. It leaves a message
                ' with no detail and falls through to the final Return.
                Prp_LastError = "HTTP " & HTTPMethod.ToString.Replace("_", " ") & " Requst Failed! ERROR: "
            End If

        Catch ex As Exception
            ' Network errors, timeouts and WebExceptions for error statuses all end up here as
            ' text. They are returned like any other error message.
            Prp_LastError = "HTTP " & HTTPMethod.ToString.Replace("_", " ") & " Requst Failed! ERROR: " & ex.Message
        End Try
        Return Prp_LastError
    End Function

    ''' <summary>
    ''' Must be called straight after CallAPI, because it first checks the error that CallAPI left
    ''' behind. For the JSON status, 0 gives False with the server's message, 1 gives True, and any
    ''' other number gives the CAVAR:00000100 code. The API_Response argument itself is not read.
    ''' </summary>
    Private Function Validate_API_Response(API_Response As String, ByVal JSON As JObject) As Boolean
        Try
            If Prp_LastError <> "" Then
                ' A failed HTTP call is shown to the user in a message box here, in addition to
                ' being returned as False.
                MsgBox(Prp_LastError, vbCritical, Application.ProductName)
                Return False
            End If
            ' The status text is compared with the number 0, so Visual Basic converts the text to
            ' a number. A status of "0" or "1" works as expected. Non-numeric text makes the
            ' conversion throw, and a missing status makes ToString throw; both reach the general
            ' Catch.
            If JSON.SelectToken("status").ToString.ToLower = 0 Then
                ' If the message token is missing, Prp_LastError becomes Nothing instead of text.
                Prp_LastError = JSON.SelectToken("message")
                Return False
            ElseIf JSON.SelectToken("status").ToString.ToLower = 1 Then
                Return True
            Else
                Prp_LastError = "System Error, Error Code CAVAR:00000100"
                Return False
            End If
        Catch ex As JsonReaderException
            Prp_LastError = "Login failed, Error Code CAVAR:80000100"
            Return False
        Catch ex As Exception
            Prp_LastError = "Login failed due to error!"
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses a fixed folder under the Public profile, so every Windows user on the machine shares
    ''' one ID. The folder is created if needed, and the file is overwritten rather than appended
    ''' to.
    ''' </summary>
    Private Sub SaveMachineID(ByVal MachineID As String)
        Dim FolderPath As String = "C:\Users\Public\Jackpot"
        Dim FilePath As String = "C:\Users\Public\Jackpot\machine_id.txt"

        If Not My.Computer.FileSystem.DirectoryExists(FolderPath) Then
            My.Computer.FileSystem.CreateDirectory(FolderPath)
        End If

        If My.Computer.FileSystem.DirectoryExists(FolderPath) Then

            ' Write/create the file at the specified path.
            My.Computer.FileSystem.WriteAllText(FilePath, MachineID, False)

        End If

    End Sub

    ''' <summary>
    ''' Returns an empty string when the folder or file does not exist, so callers cannot tell a
    ''' missing file from an empty one.
    ''' </summary>
    Private Function GetMachineID() As String
        Dim FolderPath As String = "C:\Users\Public\Jackpot"
        Dim FilePath As String = "C:\Users\Public\Jackpot\machine_id.txt"

        If My.Computer.FileSystem.DirectoryExists(FolderPath) Then
            If My.Computer.FileSystem.FileExists(FilePath) Then
                Dim text As String
                text = My.Computer.FileSystem.ReadAllText(FilePath)
                Return text
            End If
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Posts the credentials and checks for known plain-text replies before parsing. It then
    ''' validates the JSON, stores any machine ID and requires the exact message "Login Successful".
    ''' After that it refreshes the server time and stores the session fields that later calls
    ''' depend on, mainly TerminalSessID.
    ''' </summary>
    Public Function Login(LoginUsername As String, Password As String) As Boolean
        Dim TerminalId As String = "YOUR_TERMINAL_ID"
        Dim AppId As String = "YOUR_APP_ID"


        Dim login_endpoint As String = "login"
        Dim machine_id As String = GetMachineID()

        ' Each user-supplied value is escaped with EscapeDataString, so characters such as & or =
        ' in a password cannot split the form fields.
        Dim parameters As String = "member_id=" & Uri.EscapeDataString(LoginUsername) & "&password=" & Uri.EscapeDataString(Password) & "&host_name=" & Uri.EscapeDataString(Environment.MachineName)

        Dim API_Response As String

        Try
            API_Response = CallAPI(API_DOMAIN & login_endpoint, HTTP_Methods.POST_Method, parameters)

            ' These substring checks run on the raw reply before JObject.Parse, so replies that
            ' are plain text rather than JSON still get a specific message.
            If API_Response.Contains("Input fields cannot be empty") Then
                Prp_LastError = "Login failed, inputs are empty"
                Return False
            End If

            If API_Response.Contains("Invalid Credentials.!!") Then
                Prp_LastError = "Login failed, Wrong password"
                Return False
            End If

            If API_Response.Contains("This is a POST API. So please use POST Method.") Then
                Prp_LastError = "Login failed, invalid HTTP method"
                Return False
            End If

            Dim JSON As JObject = JObject.Parse(API_Response)

            API_Reponse_Valid = Validate_API_Response(API_Response, JSON)

            If API_Reponse_Valid = True Then

                ' The machine ID is saved as soon as the reply is valid, before the message check.
                ' A reply with the wrong message therefore still updates the file.
                If JSON.SelectToken("result.machineid") IsNot Nothing Then
                    SaveMachineID(JSON.SelectToken("result.machineid").ToString)
                End If

                ' The comparison is exact and case-sensitive; any other wording fails with
                ' CARE:00000100 even though status was 1.
                If JSON.SelectToken("message") <> "Login Successful" Then
                    Prp_LastError = "System Error, Error Code CARE:00000100"
                    Return False
                End If
                ' GetTime updates Timestamp from the server. Its Boolean result is not checked, so
                ' the outcome of Login depends only on the checks above.
                GetTime()
                ' Assigning to the function name sets the return value without leaving. If one of
                ' the assignments below throws, the Catch still returns False.
                Login = True

                ' These values are read from the top level of the reply, not from under result.
                ' TerminalSessID is what GetGameOptions, Sale, Barcode, Claim and the other calls
                ' send to identify the session.
                RetEmail = JSON.SelectToken("ret_email")
                TerminalSessID = JSON.SelectToken("id")
                Balance = JSON.SelectToken("bal")
                UserName = RetEmail

            Else
                ' The message from Validate_API_Response is kept when there is one; the generic
                ' code is used only when the reply gave no reason.
                If Prp_LastError = "" Then
                    Prp_LastError = "Login failed, Error Code CARE:00000300"
                End If
                Return False
            End If

        Catch ex As JsonReaderException
            Prp_LastError = "Login failed, Error Code CAEE:80000100"
            Return False
        Catch ex As Exception
            Prp_LastError = "Login failed due to error!"
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends a GET request with no parameters and stores the server's unix_time plus 3 in
    ''' Timestamp, so 1000 becomes 1003. There is no Try here, so a reply that is not JSON throws to
    ''' the caller. Login calls this from inside its own Try.
    ''' </summary>
    Public Function GetTime() As Boolean
        Dim TerminalId As String = "YOUR_TERMINAL_ID"
        Dim AppId As String = "YOUR_APP_ID"

        Dim time_endpoint As String
        Dim parameters As String = ""
        time_endpoint = "server_time"

        Dim API_Response As String
        API_Response = CallAPI(API_DOMAIN & time_endpoint, HTTP_Methods.GET_Method, parameters)

        Dim JSON As JObject = JObject.Parse(API_Response)

        API_Reponse_Valid = Validate_API_Response(API_Response, JSON)

        If API_Reponse_Valid = True Then
            If JSON.SelectToken("unix_time") Is Nothing Then
                Prp_LastError = "System Error, Error Code CAGT:00000100"
                Return False
            Else
                Timestamp = 3 + CULng(JSON.SelectToken("unix_time"))
                Return True
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Posts the session to a separate host and copies the wallet, terminalid, onoffvalue and
    ''' resulttm values into shared variables. The fields are checked in that order. Because each
    ''' value is stored before the next is checked, a later missing field returns False after the
    ''' earlier variables have already changed.
    ''' </summary>
    Private Function GetUserDetails() As Boolean

        Dim TerminalId As String = "YOUR_TERMINAL_ID"
        Dim AppId As String = "YOUR_APP_ID"


        Dim userdetail_endpoint As String = "https://api-portal.example/api/getuserdetails.php"
        Dim parameters As String = "appid=" & AppId & "&token=" & TerminalId & "&terminalsessid=" & TerminalSessID

        Dim API_Response As String
        API_Response = CallAPI(userdetail_endpoint, HTTP_Methods.POST_Method, parameters)

        Dim JSON As JObject = JObject.Parse(API_Response)

        API_Reponse_Valid = Validate_API_Response(API_Response, JSON)

        If API_Reponse_Valid = True Then
            ' A missing token converts to Nothing, and Visual Basic treats Nothing as equal to "".
            ' The check therefore fails both for an absent field and for an empty one.
            If JSON.SelectToken("result.wallet") = "" Then
                Prp_LastError = "System Error, Error Code CAGUD:00000100"
                Return False
            End If

            Balance = JSON.SelectToken("result.wallet")


            If JSON.SelectToken("result.terminalid") = "" Then
                Prp_LastError = "System Error, Error Code CAGUD:00000200"
                Return False
            End If

            UserName = JSON.SelectToken("result.terminalid")

            If JSON.SelectToken("result.onoffvalue") = "" Then
                Prp_LastError = "System Error, Error Code CAGUD:00000300"
                Return False
            End If

            WinAmount = JSON.SelectToken("result.onoffvalue")
            If JSON.SelectToken("result.resulttm") = "" Then
                Prp_LastError = "System Error, Error Code CAGUD:00000400"
                Return False
            End If

            resulttm = JSON.SelectToken("result.resulttm")
            Return True
        Else
            Return False

        End If
    End Function
    ''' <summary>
    ''' Uses the session ID to read the game options and copies them into shared variables: last
    ''' result, manual mode, prize value, next draw time, whether a manual result was added, and the
    ''' server's result count. Each field must be present. Values already copied stay in place when
    ''' a later field is missing.
    ''' </summary>
    Public Function GetGameOptions() As Boolean
        Try

            Dim Getgameoptionendpoint As String = "getGameOptions"
            Dim parameters As String = "ret_id=" & TerminalSessID

            Dim API_Response As String
            API_Response = CallAPI(API_DOMAIN & Getgameoptionendpoint, HTTP_Methods.GET_Method, parameters)

            Dim JSON As JObject = JObject.Parse(API_Response)

            API_Reponse_Valid = Validate_API_Response(API_Response, JSON)
            If API_Reponse_Valid = True Then

                If JSON.SelectToken("ticket_number") Is Nothing Then
                    Prp_LastError = "System Error, Error Code CAGGO:00000100"
                    Return False
                End If
                LastResultFromServer = JSON.SelectToken("ticket_number")

                If JSON.SelectToken("manual_set") Is Nothing Then
                    Prp_LastError = "System Error, Error Code CAGGO:00000200"
                    Return False
                End If
                ' Only the text "1" turns manual mode on. Any other value, such as "0", leaves it
                ' off.
                ManualSetting = False
                If JSON.SelectToken("manual_set") = "1" Then
                    ManualSetting = True
                End If

                ' The draw animation is shown only when the result is not set manually.
                ShowDrawAnimation = Not ManualSetting

                If JSON.SelectToken("prize_value") Is Nothing Then
                    Prp_LastError = "System Error, Error Code CAGGO:00000300"
                    Return False
                End If

                WinAmount = JSON.SelectToken("prize_value")

                If JSON.SelectToken("next_draw_time_ut") Is Nothing Then
                    Prp_LastError = "System Error, Error Code CAGGO:00000400"
                    Return False
                End If


                If JSON.SelectToken("next_draw_time_ut") Is Nothing Then
                    Prp_LastError = "System Error, Error Code CAGGO:00000500"
                    Return False
                End If
                ServerNextDrawTime = JSON.SelectToken("next_draw_time_ut")


                If JSON.SelectToken("manual_result_added") Is Nothing Then
                    Prp_LastError = "System Error, Error Code CAGGO:00000600"
                    Return False
                End If
                Manual_Result_Added = JSON.SelectToken("manual_result_added")

                If JSON.SelectToken("result_count") Is Nothing Then
                    Prp_LastError = "System Error, Error Code CAGGO:00000700"
                    Return False
                End If
                ServerResultsCount = JSON.SelectToken("result_count")
                ' In debug mode, the local ResultsCount set by ResultList is printed next to the
                ' server's count, so differences between the two can be seen.
                If DEBUG_MODE Then
                    Debug.Print("Manual Setting " & ManualSetting.ToString)
                    Debug.Print("Manual Result Added " & Manual_Result_Added)
                    Debug.Print("Current Results Count " & ResultsCount.ToString)
                    Debug.Print("Server Results Count " & ServerResultsCount.ToString & vbNewLine)
                End If
                Return True
            Else
                Return False

            End If

        Catch ex As JsonReaderException
            Prp_LastError = "Login failed, Error Code CAEE:80000100"
            Return False
        Catch ex As Exception
            Prp_LastError = "Login failed due to error!"
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends a GET request with no parameters, so the URL ends in "?" because concatenating Nothing
    ''' adds nothing. The result of Validate_API_Response is returned directly.
    ''' </summary>
    Public Function SetManualResultAdded() As Boolean

        Dim Setmanualresultaddedendpoint As String
        Dim parameters As String = Nothing

        Try
            Setmanualresultaddedendpoint = "setManualResultAdded"

            Dim API_Response As String
            API_Response = CallAPI(API_DOMAIN & Setmanualresultaddedendpoint, HTTP_Methods.GET_Method, parameters)


            Return Validate_API_Response(API_Response, JObject.Parse(API_Response))


        Catch ex As JsonReaderException
            Prp_LastError = "Login failed, Error Code CAEE:80000100"
            Return False
        Catch ex As Exception
            Prp_LastError = "Login failed due to error!"
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Logs in against a different host and builds the POST request itself instead of using
    ''' CallAPI, so Prp_LastError is not cleared first. On success it stores the lifetime token that
    ''' LoginLifeTime needs, plus the user name, balance, timestamp and retailer name.
    ''' </summary>
    Public Function Login_OBSL(Usernamer As String, Password As String) As Boolean
        Dim success As Boolean = False
        Dim UserAgent As String = "JackPot/1.0"
        Dim contentType As String = "application/x-www-form-urlencoded"
        Dim LoginToken As String = "YOUR_LOGIN_TOKEN"
        Dim DeviceID As String = "YOUR_DEVICE_ID"
        Dim endpoint As String = "https://www.games-hub.example/api/LoginAPI.php"

        Dim parameters As String

        ' The user ID and password are escaped; the fixed token and device ID are sent as they
        ' are. The token is also sent as a header.
        parameters = "LoginToken=" & LoginToken & "&"
        parameters += "UserID=" & Uri.EscapeDataString(Usernamer) & "&"
        parameters += "Password=" & Uri.EscapeDataString(Password) & "&"
        parameters += "DeviceID=" & DeviceID

        Try
            Dim request As HttpWebRequest = CType(WebRequest.Create(endpoint), HttpWebRequest)

            request.Method = "POST"
            request.ContentType = contentType
            request.UserAgent = UserAgent
            request.Headers.Add("LoginToken", LoginToken)

            Dim encoding As New UTF8Encoding()
            Dim byteData As Byte() = encoding.GetBytes(parameters)

            request.ContentLength = byteData.Length

            Dim newStream As Stream = request.GetRequestStream()
            newStream.Write(byteData, 0, byteData.Length)
            newStream.Close()

            Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)

            Dim sr As StreamReader = New StreamReader(response.GetResponseStream)

            Dim result As String = sr.ReadToEnd
            response.Close()

            ' Any reply containing "error" anywhere is treated as a failure before parsing. Exit
            ' Function returns the function's unassigned value, which is False.
            If result.Contains("error") Then
                If result.Contains("User already logged In") Then
                    Prp_LastError = "User already logged In!"
                    ' When the server reports an existing session, Logout is called to end it.
                    ' This attempt still returns False, so the caller must log in again.
                    Logout(Usernamer)
                    Exit Function
                End If
                ' The match includes the backslash before the slash because it tests the raw JSON
                ' text, where that escape appears, and it uses the server's spelling exactly.
                If result.Contains("Worng Username\/Passowrd!") Then
                    Prp_LastError = "Wrong Username and Password!"
                    Exit Function
                End If

                Prp_LastError = "Failed to login!" & vbNewLine & result
                Exit Function
            End If

            Dim JsonData As JObject = JObject.Parse(result)

            ' Only the first element of UserDetails is read. A missing token converts to Nothing
            ' and fails the empty check, just like an empty one.
            LifetimeToken = JsonData.SelectToken("UserDetails[0].lifetime_token")
            If LifetimeToken = "" Then
                Prp_LastError = "Failed to login. Login token not found!"
                Exit Function
            End If

            UserName = JsonData.SelectToken("UserDetails[0].UserName")
            ' Val reads the leading number of the text, so "12.5abc" gives 12.5 and text with no
            ' leading number gives 0.
            Balance = Val(JsonData.SelectToken("UserDetails[0].Balance"))
            Timestamp = JsonData.SelectToken("UserDetails[0].timestamp")
            RetailerName = JsonData.SelectToken("UserDetails[0].retailerName")
            success = True

        Catch ex As Exception
            success = False
            Prp_LastError = "Failed to send login request! " & ex.Message
        End Try

        Return success

    End Function

    ''' <summary>
    ''' Posts the session ID to the logout endpoint. It returns True only when status is exactly
    ''' "sucess" and message is exactly "User Logged Out". Every other path, including both Catch
    ''' blocks, reaches End Function and returns the default False.
    ''' </summary>
    Public Function Logout(strUserName As String) As Boolean

        Dim success As Boolean = False
        Dim TerminalId As String = "YOUR_TERMINAL_ID"
        Dim AppId As String = "YOUR_APP_ID"
        Dim LogoutEndPoint As String = "logout"

        Dim parameters As String = "appid=" & AppId & "&token=" & TerminalId & "&terminalsessid=" & TerminalSessID


        Try

            'api called
            Dim API_Response As String = CallAPI(API_DOMAIN & LogoutEndPoint, HTTP_Methods.POST_Method, parameters)

            'parse api response as json
            Dim JSON As JObject = JObject.Parse(API_Response)

            ' A missing or empty status or message fails here with its own code before the success
            ' check.
            If JSON.SelectToken("status") = "" Then
                Prp_LastError = "System Error, Error Code CAL:00000100"
                Return False
            ElseIf JSON.SelectToken("message") = "" Then
                Prp_LastError = "System Error, Error Code CAL:00000200"
                Return False
            ElseIf JSON.SelectToken("status") = "sucess" And JSON.SelectToken("message") = "User Logged Out" Then
                Return True
            End If

        Catch ex As JsonReaderException
            Prp_LastError = "System Error, Error Code CAL:80000100"
        Catch ex As Exception
            Prp_LastError = "Logout failed due to error!"
        End Try
    End Function

    ''' <summary>
    ''' Uses the LifetimeToken stored by Login_OBSL, so Login_OBSL must have succeeded first. Like
    ''' Login_OBSL, it builds its own POST request. A non-empty UserName is required before balance,
    ''' timestamp and retailer name are refreshed.
    ''' </summary>
    Public Function LoginLifeTime() As Boolean

        Dim success As Boolean = False
        Dim UserAgent As String = "JackPot/1.0"
        Dim contentType As String = "application/x-www-form-urlencoded"
        Dim LoginToken As String = "YOUR_LIFETIME_LOGIN_TOKEN"
        Dim DeviceID As String
        Dim endpoint As String = "https://www.games-hub.example/api/LoginAPILifetime.php"

        Dim parameters As String

        parameters = "LoginToken=" & LoginToken & "&"
        parameters += "lifetime_token=" & LifetimeToken
        Try

            Dim request As HttpWebRequest = CType(WebRequest.Create(endpoint), HttpWebRequest)

            request.Method = "POST"
            request.ContentType = contentType
            request.UserAgent = UserAgent
            request.Headers.Add("LoginToken", LoginToken)

            Dim encoding As New UTF8Encoding()
            Dim byteData As Byte() = encoding.GetBytes(parameters)

            request.ContentLength = byteData.Length

            Dim newStream As Stream = request.GetRequestStream()
            newStream.Write(byteData, 0, byteData.Length)
            newStream.Close()

            Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)

            Dim sr As StreamReader = New StreamReader(response.GetResponseStream)

            Dim result As String = sr.ReadToEnd
            response.Close()

            ' As in Login_OBSL, any reply containing "error" is treated as a failure before
            ' parsing. Exit Function returns False.
            If result.Contains("error") Then
                Prp_LastError = "Failed to life time login!" & vbNewLine & result
                Debug.Print(Prp_LastError)
                Exit Function
            End If

            Dim JsonData As JObject = JObject.Parse(result)

            UserName = JsonData.SelectToken("UserDetails[0].UserName")
            If UserName = "" Then
                Prp_LastError = "Failed to login life time. UserName not found!"
                Debug.Print(Prp_LastError)
                Exit Function
            End If

            UserName = JsonData.SelectToken("UserDetails[0].UserName")
            Balance = Val(JsonData.SelectToken("UserDetails[0].Balance"))
            Timestamp = JsonData.SelectToken("UserDetails[0].timestamp")
            RetailerName = JsonData.SelectToken("UserDetails[0].retailerName")
            DeviceID = JsonData.SelectToken("UserDetails[0].deviceID")

            success = True

        Catch ex As Exception
            success = False
            Prp_LastError = "Failed to send login life time request! " & ex.Message
            Debug.Print(Prp_LastError)
        End Try

        Return success

    End Function

    ''' <summary>
    ''' Posts the session ID and stores result.latesttimeslot in NextDrawTimeStamp after the reply
    ''' passes validation and both fields are non-empty. Success is set before the zero check, so a
    ''' slot of 0 returns True but leaves a message in Prp_LastError.
    ''' </summary>
    Public Function NextDrawTime_OBSL() As Boolean
        Dim success As Boolean = False
        Dim TerminalId As String = "YOUR_TERMINAL_ID"
        Dim AppId As String = "YOUR_APP_ID"
        Dim endpoint As String = "https://api-portal.example/api/getcurrentslot.php"

        Dim parameters As String = "appid=" & AppId & "&token=" & TerminalId & "&terminalsessid=" & TerminalSessID

        Try

            'api called
            Dim API_Response As String = CallAPI(endpoint, HTTP_Methods.POST_Method, parameters)

            'parse api response as json
            Dim JSON As JObject = JObject.Parse(API_Response)

            API_Reponse_Valid = Validate_API_Response(API_Response, JSON)


            If API_Reponse_Valid = True Then

                If JSON.SelectToken("status") = "" Then
                    Prp_LastError = "System Error, Error Code CANDT:00000100"
                    Return False
                End If

                If JSON.SelectToken("result.latesttimeslot") = "" Then
                    Prp_LastError = "System Error, Error Code CANDT:00000200"
                    Return False
                End If

                success = True

                NextDrawTimeStamp = JSON.SelectToken("result.latesttimeslot")

                If NextDrawTimeStamp = 0 Then
                    Prp_LastError = "Failed to next draw time. NextDrawTimeStamp not found!"
                    Return success
                End If
            Else
                ' Replaces any message from Validate_API_Response with this code, so the server's
                ' own text is not kept on this path.
                Prp_LastError = "System Error, CANDT:00000300"
            End If
        Catch ex As JsonReaderException
            Prp_LastError = "System Error, Error Code CANDT:80000400"
        Catch ex As Exception
            Prp_LastError = "NextDrawTime failed due to error!"
        End Try

        Return success
    End Function

    ''' <summary>
    ''' Fetches today's results, moves the server's next draw time forward past the current time,
    ''' and stores both that time and the result count in shared variables. It then fills the
    ''' caller's array with one row per result entry. It returns True only if at least one row was
    ''' built. A failed validation or an exception returns the default False.
    ''' </summary>
    Public Function ResultList(ByRef ResultLists() As StructResultList) As Boolean

        Dim success As Boolean = False

        Dim TerminalId As String = "YOUR_TERMINAL_ID"
        Dim AppId As String = "YOUR_APP_ID"
        Dim GetResultListEndPoint As String
        Dim parameters As String
        Try


            GetResultListEndPoint = "getResultbydate"

            ' Format with Now gives the local date as a four-digit year, month and day joined by
            ' dashes, so the day is the client's day, not necessarily the server's.
            parameters = "todatee=" & Format(Now, "yyyy-MM-dd")


            Dim API_Response As String = CallAPI(API_DOMAIN & GetResultListEndPoint, HTTP_Methods.GET_Method, parameters)

            Dim JSON As JObject = JObject.Parse(API_Response)
            API_Reponse_Valid = Validate_API_Response(API_Response, JSON)
            If API_Reponse_Valid = False Then
                If Prp_LastError = "" Then
                    Prp_LastError = "Getting results failed, Error Code CARL:00000100"
                End If
                Exit Function
            End If

            ' DateTime.UtcNow minus the epoch gives seconds since the epoch. Subtraction ignores
            ' Kind, so the Unspecified epoch value works here. The Double is rounded into ULong.
            Dim CurrentTimeStamp As ULong = (DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0)).TotalSeconds

            'NextDrawTime 
            NextDrawTime = JSON.SelectToken("next_draw_ut")

            ' The comparison keeps the ULong subtraction from going negative. Draw times step in
            ' 360-second units. For example, with NextDrawTime 1000 and current time 1500, the
            ' difference is 500; 500 / 360 is about 1.39, which rounds up to 2, so 720 is added
            ' and the result is 1720. An exact multiple, such as a difference of 720, lands
            ' exactly on the current time.
            If CurrentTimeStamp > NextDrawTime Then
                NextDrawTime = NextDrawTime + (Math.Ceiling((CurrentTimeStamp - NextDrawTime) / 360) * 360)
            End If

            OldNextDrawTime = NextDrawTime

            'Results Count
            ResultsCount = JSON.SelectToken("result_count")


            'results
            Dim data As JArray = JArray.Parse(JSON.SelectToken("data").ToString)
            If data.Count > 0 Then

                Dim i As Integer = 0
                ' The array is rebuilt to exactly one slot per data entry, and i indexes the
                ' matching slot. Any rows from an earlier call are discarded.
                ResultLists = Nothing
                ReDim ResultLists(data.Count - 1)
                For Each items As JToken In data
                    ' Even positions get "blue" and odd positions get "red", so positions 0, 1 and
                    ' 2 are blue, red and blue.
                    Dim RowNumber As Integer = i Mod 2

                    If RowNumber = 0 Then
                        ResultLists(i).color = "blue"
                    Else
                        ResultLists(i).color = "red"
                    End If

                    If items.SelectToken("gamesession") IsNot Nothing Then
                        ResultLists(i).timeslot = items.SelectToken("gamesession")
                    End If

                    ' Only entries with status "1" and message "success" get datax and datanumber.
                    ' Other entries still take a slot and keep their color and timeslot.
                    If items.SelectToken("status").ToString = "1" And items.SelectToken("message").ToString = "success" Then
                        ' A multiplier of "1" leaves datax empty, so only multipliers other than 1
                        ' show up.
                        If items.SelectToken("data")(0).SelectToken("multiple") <> "1" Then
                            ResultLists(i).datax = items.SelectToken("data")(0).SelectToken("multiple")
                        End If
                        If items.SelectToken("data")(0).SelectToken("1") <> "" Then
                            ResultLists(i).datanumber = items.SelectToken("data")(0).SelectToken("1")

                        End If
                    End If
                    i += 1
                Next

                ' An empty data array skips the block, and the function returns False without
                ' setting any message.
                If Not ResultLists Is Nothing Then
                    If ResultLists.Length > 0 Then
                        success = True
                    End If

                End If

            End If
            Return success
        Catch ex As Exception
            success = False
            Prp_LastError = "Failed to send result list request! " & ex.Message
            Debug.Print(Prp_LastError)
        End Try
    End Function

    ''' <summary>
    ''' Posts the bet data and time slot IDs with the session ID. These values are concatenated
    ''' unescaped, so callers must pass them already encoded. On success it updates Balance, returns
    ''' the wallet and order ID, and returns the ticket barcodes and draw slots as comma-separated
    ''' lists.
    ''' </summary>
    Public Function Sale(ByVal inputfieldsdata As String, ByVal timeslot_ids As String, Optional ByRef Barcode As String = Nothing, Optional ByRef DrawTimeSlot As String = Nothing, Optional ByRef Wallet As String = Nothing, Optional ByRef OrderID As String = Nothing) As Boolean

        Dim TerminalId As String = "YOUR_TERMINAL_ID"
        Dim AppId As String = "YOUR_APP_ID"

        Dim Endpoint As String
        Dim parameters As String
        Dim API_Response As String
        Dim JSON As JObject
        Try

            Endpoint = "buyBets"

            parameters = "data=" & inputfieldsdata & "&timeslot_ids=" & timeslot_ids & "&useridddss=" & TerminalSessID & "&desktop=2&dbg=1"

            API_Response = CallAPI(API_DOMAIN & Endpoint, HTTP_Methods.POST_Method, parameters)

            JSON = JObject.Parse(API_Response)

            If JSON.SelectToken("status") Is Nothing Then
                Prp_LastError = "System Error, Error Code CAS:0000100"
                Return False
            End If
            ' Status "0" returns the server's message, except that "Insufficient Balance." is
            ' turned into the shorter "No Balance".
            If JSON.SelectToken("status") = "0" Then
                If JSON.SelectToken("message") IsNot Nothing Then
                    If JSON.SelectToken("message") = "Insufficient Balance." Then
                        Prp_LastError = "No Balance"
                        Return False
                    End If
                    Prp_LastError = JSON.SelectToken("message")
                    Return False
                End If
                Prp_LastError = "Sale Failed, System Error, Error Code CAS:0000200"
                Return False
            ElseIf JSON.SelectToken("status") = "1" Then
                If JSON.SelectToken("message") Is Nothing Then
                    Prp_LastError = "System Error, Error Code CAS:0000300"
                    Return False
                End If
                If JSON.SelectToken("message") <> "Successful." Then
                    Prp_LastError = "System Error, Error Code CAS:0000400"
                    Return False
                End If
            End If

            If JSON.SelectToken("wallet") Is Nothing Then
                Prp_LastError = "System Error, Error Code CAS:0000500"
                Return False
            End If
            ' Balance is updated before ordid and bar are checked, so a later failure still leaves
            ' the new wallet value in place.
            Balance = JSON.SelectToken("wallet")
            Wallet = Balance
            If JSON.SelectToken("ordid") Is Nothing Then
                Prp_LastError = "System Error, Error Code CAS:0000600"
                Return False
            End If
            OrderID = JSON.SelectToken("ordid")


            If JSON.SelectToken("bar") Is Nothing Then
                Prp_LastError = "System Error, Error Code CAS:0000700"
                Return False
            End If

            ' Each element of bar is keyed by its 1-based position. Element 1 holds keys "1" and
            ' "gst_1", element 2 holds "2" and "gst_2", and so on.
            Dim i As Integer = 1
            Dim Bars As Newtonsoft.Json.Linq.JArray = JSON.SelectToken("bar")


            If Bars.Count > 0 Then
                For Each items As JToken In Bars
                    ' Barcodes are appended to whatever the caller passed in, so pass Nothing or
                    ' an empty string. For example, two elements with barcodes A and B give "A,B"
                    ' after the trailing comma is removed. A missing numeric key throws and
                    ' reaches the general Catch.
                    Barcode = Barcode & items.SelectToken(i.ToString).ToString & ","

                    If items.SelectToken("gst_" & i.ToString) Is Nothing Then
                        Prp_LastError = "System Error, Error Code CAS:0000800"
                        Return False
                    End If

                    DrawTimeSlot = DrawTimeSlot & items.SelectToken("gst_" & i.ToString).ToString & ","

                    i += 1
                Next
                ' Removes the single trailing comma added by the loop. This is only reached when
                ' bar has at least one element.
                Barcode = Barcode.Remove(Barcode.Length - 1, 1)
                DrawTimeSlot = DrawTimeSlot.Remove(DrawTimeSlot.Length - 1, 1)

                Return True

            End If

            ' An empty bar array reaches this point and counts as a failure even though the sale
            ' status was successful.
            Prp_LastError = "System Error, Error Code CAS:0000900"
            Return False

        Catch ex As JsonReaderException
            Prp_LastError = "System Error, Error Code CAS:80000100"
            Return False
        Catch ex As Exception
            Prp_LastError = "Failed to send sale request! " & ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds the caller's array from the transaction rows. For the Cancel type it keeps only
    ''' rows whose result_status is "2"; for every other type it keeps all other rows. The array
    ''' grows one slot per kept row, and j always points one past the last filled slot. If no row
    ''' matches, the array stays Nothing and the function still returns True.
    ''' </summary>
    Private Function FillStructBarcodeFromApiResponse(ByVal JSON As Object, ByRef BarcodeApiResponse() As StructBarcode, ByVal Start As Integer, ByVal TypeOfBet As String) As Boolean

        Dim j As Integer = 1
        BarcodeApiResponse = Nothing
        Try
            For Each items As Object In JSON
                ' JSON is typed as Object, so SelectToken is resolved at run time. A row missing
                ' is_win or is_claimed throws, and the Catch turns that into False.
                If TypeOfBet <> "Cancel" And
                    items.SelectToken("result_status") <> "2" Then


                    If BarcodeApiResponse Is Nothing Then
                        ReDim BarcodeApiResponse(0)
                    Else
                        ReDim Preserve BarcodeApiResponse(UBound(BarcodeApiResponse) + 1)
                    End If
                    BarcodeApiResponse(j - 1).Barcode = items.SelectToken("transaction_no")
                    BarcodeApiResponse(j - 1).Time = items.SelectToken("timeslot")
                    BarcodeApiResponse(j - 1).Point = items.SelectToken("price")
                    BarcodeApiResponse(j - 1).IsClaimed = "No"
                    BarcodeApiResponse(j - 1).Status = "N"

                    If items.SelectToken("is_win").ToString = "1" Then
                        BarcodeApiResponse(j - 1).Status = "Y"
                    End If
                    ' Only "1" marks the ticket as claimed; any other value leaves the default
                    ' "No".
                    If items.SelectToken("is_claimed").ToString = "1" Then
                        BarcodeApiResponse(j - 1).IsClaimed = "Y"
                    End If
                    j += 1
                ElseIf TypeOfBet = "Cancel" And
                    items.SelectToken("result_status") = "2" Then
                    If BarcodeApiResponse Is Nothing Then
                        ReDim BarcodeApiResponse(0)
                    Else
                        ReDim Preserve BarcodeApiResponse(UBound(BarcodeApiResponse) + 1)
                    End If
                    BarcodeApiResponse(j - 1).Barcode = items.SelectToken("transaction_no")
                    BarcodeApiResponse(j - 1).Time = items.SelectToken("timeslot")
                    BarcodeApiResponse(j - 1).Point = items.SelectToken("price")
                    BarcodeApiResponse(j - 1).IsClaimed = "No"
                    BarcodeApiResponse(j - 1).Status = "N"

                    If items.SelectToken("is_win").ToString = "1" Then
                        BarcodeApiResponse(j - 1).Status = "Y"
                    End If
                    If items.SelectToken("is_claimed").ToString = "1" Then
                        BarcodeApiResponse(j - 1).IsClaimed = "Y"
                    End If
                    j += 1
                End If
            Next
            Return True
        Catch ex As Exception
            Prp_LastError = "FillBarcodeApiResponse failed " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Requests today's transactions for the session, filtered by the bet type's member name, and
    ''' passes the rows to FillStructBarcodeFromApiResponse. The reply is a JSON array whose first
    ''' element carries status, message and data. The JsonReaderException path reaches End Function
    ''' and returns the default False.
    ''' </summary>
    Public Function Barcode(ByVal TypeOfBet As TypeOfBets, ByRef BarcodeApiResponse() As StructBarcode) As Boolean

        Dim success As Boolean = False
        Dim TerminalId As String = "YOUR_TERMINAL_ID"
        Dim AppId As String = "YOUR_APP_ID"

        Dim Endpoint As String
        Dim parameters As String
        Dim JsonArray As JArray
        Dim JSON As JObject

        Try

            Endpoint = "get_today_transaction"
            parameters = "todatee=" & Format(Now, "yyyy-MM-dd") & "&usersss=" & TerminalSessID & "&type=" & TypeOfBet.ToString.Replace("_", " ")

            Dim API_Response As String = CallAPI(API_DOMAIN & Endpoint, HTTP_Methods.GET_Method, parameters)

            JsonArray = JArray.Parse(API_Response)

            ' Only the first array element is validated and read; any further elements are
            ' ignored.
            JSON = JObject.Parse(JsonArray(0).ToString)

            API_Reponse_Valid = Validate_API_Response(API_Response, JSON)

            If API_Reponse_Valid = False Then
                If Prp_LastError = "" Then
                    Prp_LastError = "Getting results failed, Error Code CAB:00000100"
                End If
                Return False
            End If

            Dim data As JArray = JArray.Parse(JSON.SelectToken("data").ToString)

            ' An empty data array is reported as "No data found" instead of returning an empty
            ' result.
            If data.Count > 0 Then
                Return FillStructBarcodeFromApiResponse(data, BarcodeApiResponse, 1, TypeOfBet.ToString)
            Else
                Prp_LastError = "No data found"
                Return False
            End If

        Catch ex As JsonReaderException
            Prp_LastError = "System Error, Error Code CAB:80000100"
        Catch ex As Exception
            Prp_LastError = "Failed to send sale request! " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fetches totals for the date range and writes them into element 0 of the caller's array. That
    ''' array must already have at least one element, because nothing here allocates it. Each
    ''' required field is checked in order, and values stored before a missing field stay in place.
    ''' Exceptions reach End Function and return False.
    ''' </summary>
    Public Function Report(ByVal StartDate As String, ByVal EndDate As String, ByRef ReportApiResponse() As StructReport) As Boolean

        Dim success As Boolean = False
        Dim TerminalId As String = "YOUR_TERMINAL_ID"
        Dim AppId As String = "YOUR_APP_ID"
        Dim Endpoint As String = "reports"

        ' The dates are sent exactly as the caller passes them, without escaping or reformatting.
        Dim parameters As String = "start_date=" & StartDate & "&end_date=" & EndDate & "&retid=" & TerminalSessID
        Try

            Dim API_Response As String = CallAPI(API_DOMAIN & Endpoint, HTTP_Methods.GET_Method, parameters)

            Dim JsonArray As JArray = JArray.Parse(API_Response)

            Dim JSON As JObject = JObject.Parse(JsonArray(0).ToString)

            'Validate API Response Is Valid

            If JSON.SelectToken("message") Is Nothing Then
                Prp_LastError = "System Error, Error Code CAR:00000100"
                Return False
            End If
            ' Instead of the usual status check, the first array element must carry the exact
            ' message "success".
            If JSON.SelectToken("message") <> "success" Then
                Prp_LastError = "System Error, Error Code CAR:00000200"
                Return False
            End If

            If JSON.SelectToken("grosssale") Is Nothing Then
                Prp_LastError = "System Error, Error Code CAR:00000300"
                Return False
            End If
            ReportApiResponse(0).playpoints = JSON.SelectToken("grosssale")

            If JSON.SelectToken("cancelledsale") Is Nothing Then
                Prp_LastError = "System Error, Error Code CAR:00000400"
                Return False
            End If

            ReportApiResponse(0).cancelpoints = JSON.SelectToken("cancelledsale")

            If JSON.SelectToken("netsale") Is Nothing Then
                Prp_LastError = "System Error, Error Code CAR:00000500"
                Return False
            End If

            ReportApiResponse(0).netplaypoints = JSON.SelectToken("netsale")

            If JSON.SelectToken("payout") Is Nothing Then
                Prp_LastError = "System Error, Error Code CAR:00000600"
                Return False
            End If
            ReportApiResponse(0).claimpoints = JSON.SelectToken("payout")

            ' Computed as soon as payout is known, so it is set even if retailer_discount is
            ' missing and the function then returns False.
            ReportApiResponse(0).OperatorBalance = CDbl(ReportApiResponse(0).netplaypoints) - CDbl(ReportApiResponse(0).claimpoints)

            If JSON.SelectToken("retailer_discount") Is Nothing Then
                Prp_LastError = "System Error, Error Code CAR:00000700"
                Return False
            End If
            ReportApiResponse(0).Commission = JSON.SelectToken("retailer_discount")

            Return True

        Catch ex As JsonReaderException
            Prp_LastError = "System Error, Error Code CAC:80000100"
        Catch ex As Exception
            Prp_LastError = "Report failed due to error! " & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Fetches results for the given date and fills the caller's array, skipping entries whose
    ''' status is "0" unless their message is "success". It returns True only if at least one entry
    ''' was kept, and any exception returns False with the message printed in debug output.
    ''' </summary>
    Public Function Result(ByVal strdate As String, ByRef ResultApiResponse() As StructResult) As Boolean

        Dim success As Boolean = False
        Dim GetResultListEndPoint As String

        Dim TerminalId As String = "YOUR_TERMINAL_ID"
        Dim AppId As String = "YOUR_APP_ID"


        Try

            GetResultListEndPoint = "getResultbydate"

            Dim parameters As String = "todatee=" & strdate

            Dim API_Response As String = CallAPI(API_DOMAIN & GetResultListEndPoint, HTTP_Methods.GET_Method, parameters)


            Dim JSON As JObject = JObject.Parse(API_Response)
            API_Reponse_Valid = Validate_API_Response(API_Response, JSON)
            If API_Reponse_Valid = False Then
                If Prp_LastError = "" Then
                    Prp_LastError = "Getting results failed, Error Code CARL:00000100"
                End If
                Return False
            End If

            'results
            Dim jsonresult As JArray = JArray.Parse(JSON.SelectToken("data").ToString)

            If jsonresult.Count > 0 Then
                Dim i As Integer = 0
                ' The array starts empty for every call, so results from a previous date are not
                ' kept.
                ResultApiResponse = Nothing
                For Each items As JToken In jsonresult
                    If items.SelectToken("status").ToString = "0" And items.SelectToken("message").ToString <> "success" Then

                        Continue For
                    End If

                    ' The first kept row allocates one slot. Each later kept row adds one slot and
                    ' points i at it. For example, after the first row i is 1; the second row
                    ' grows the array from length 1 to 2, and i becomes 1 again, the new last
                    ' index.
                    If i = 0 Then
                        ReDim ResultApiResponse(0)
                    ElseIf i <> 0 Then
                        ReDim Preserve ResultApiResponse(ResultApiResponse.Length)
                        i = ResultApiResponse.Length - 1
                    End If
                    ResultApiResponse(i).TimeStamp = items.SelectToken("gamesession")

                    ' A multiplier of "1" is stored as Bonus "0"; any other value is copied as it
                    ' is.
                    If items.SelectToken("data")(0).SelectToken("multiple") <> "1" Then
                        ResultApiResponse(i).Bonus = items.SelectToken("data")(0).SelectToken("multiple")
                    Else
                        ResultApiResponse(i).Bonus = "0"
                    End If

                    If items.SelectToken("data")(0).SelectToken("1") <> "" Then
                        ResultApiResponse(i).ResultVal = items.SelectToken("data")(0).SelectToken("1")
                    End If
                    i += 1
                Next

                If Not ResultApiResponse Is Nothing Then
                    If ResultApiResponse.Length > 0 Then
                        success = True

                    End If
                End If

            End If

        Catch ex As Exception
            success = False
            Prp_LastError = "Failed to send result list request! " & ex.Message
            Debug.Print(Prp_LastError)
        End Try

        Return success

    End Function

    ''' <summary>
    ''' Posts the game token and copies each GameList entry into the caller's array until an entry
    ''' without a GameId is found. Element 0 is written before any resize, so the caller must pass
    ''' an array with at least one element. With three games, the array ends with three elements.
    ''' </summary>
    Public Function GameList(ByRef GameListApiResponse() As StructGameList) As Boolean

        Dim success As Boolean = False
        Dim userAgent As String = "JackPot/1.0"
        Dim contentType As String = "application/x-www-form-urlencoded"
        Dim GameToken As String = "YOUR_GAME_TOKEN"
        Dim endpoint As String = "https://www.games-hub.example/api/GameListAPI.php"
        Dim parameters As String

        parameters = "GameToken=" & GameToken

        Try
            Dim request As HttpWebRequest = CType(WebRequest.Create(endpoint), HttpWebRequest)

            request.Method = "POST"
            request.ContentType = contentType
            request.UserAgent = userAgent
            request.Headers.Add("GameToken", GameToken)

            Dim encoding As New UTF8Encoding()
            Dim byteData As Byte() = encoding.GetBytes(parameters)

            request.ContentLength = byteData.Length

            Dim newStream As Stream = request.GetRequestStream()
            newStream.Write(byteData, 0, byteData.Length)
            newStream.Close()

            Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)

            Dim sr As StreamReader = New StreamReader(response.GetResponseStream)

            Dim result As String = sr.ReadToEnd
            response.Close()

            If result.Contains("error") Then
                Prp_LastError = "Failed to Game List API!" & vbNewLine & result
                Exit Function
            End If

            Dim JsonData As JObject = JObject.Parse(result)

            Dim i As Integer = 0
            Dim FieldName As String = JsonData.SelectToken("GameList[" & i.ToString & "].GameId")

            ' A reply with no first GameId returns False with the message "No report available!".
            If FieldName = "" Then
                Prp_LastError = "No report available!"
                Exit Function
            End If

            Do While True

                GameListApiResponse(i).GameId = JsonData.SelectToken("GameList[" & i.ToString & "].GameId")
                GameListApiResponse(i).GameName = JsonData.SelectToken("GameList[" & i.ToString & "].GameName")

                i += 1

                FieldName = JsonData.SelectToken("GameList[" & i.ToString & "].GameId")
                ' The array grows only when the next entry exists, so its final upper bound equals
                ' the index of the last game.
                If FieldName <> "" Then
                    ReDim Preserve GameListApiResponse(i)
                Else
                    Exit Do
                End If
            Loop

            success = True

        Catch ex As Exception
            success = False
            Prp_LastError = "Failed to send game list request! " & ex.Message
        End Try

        Return success

    End Function

    ''' <summary>
    ''' Looks up a ticket by barcode and returns the server's data field through Values. On a
    ''' rejected reply, the server's message replaces whatever Validate_API_Response stored. The
    ''' Catch paths return the default False.
    ''' </summary>
    Public Function PrintTicket(ByVal Barcode As String, Optional ByRef Values As String = Nothing) As Boolean

        Dim success As Boolean = False
        Dim TerminalId As String = "YOUR_TERMINAL_ID"
        Dim AppId As String = "YOUR_APP_ID"
        Dim Endpoint As String
        Dim parameters As String
        Dim API_Response As String
        Dim JSON As JObject

        Try

            Endpoint = "get_bet_details"
            parameters = "barcode=" & Barcode

            API_Response = CallAPI(API_DOMAIN & Endpoint, HTTP_Methods.GET_Method, parameters)

            JSON = JObject.Parse(API_Response)

            API_Reponse_Valid = Validate_API_Response(API_Response, JSON)

            If API_Reponse_Valid = False Then
                If JSON.SelectToken("message") Is Nothing Then
                    Prp_LastError = "System Error, Error Code CAPT:00000100"
                    Return False
                End If
                Prp_LastError = JSON.SelectToken("message")
                Return False
            Else
                If JSON.SelectToken("data") Is Nothing Then
                    Prp_LastError = "System Error, Error Code CAPT:00000200"
                    Return False
                End If
                Values = JSON.SelectToken("data")
                Return True
            End If

        Catch ex As JsonReaderException
            Prp_LastError = "System Error, Error Code CAC:80000100"
        Catch ex As Exception
            Prp_LastError = "PrintTicket failed due to error! " & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Requests cancellation by sending the given barcode as ord_id. The reply is a JSON array; its
    ''' first element must carry both status and message.
    ''' </summary>
    Public Function Cancel(ByVal Barcode As String, ByVal TypeOfBets As TypeOfBets, ByRef BarcodeApiResponse() As StructBarcode) As Boolean

        Dim success As Boolean = False
        Dim TerminalId As String = "YOUR_TERMINAL_ID"
        Dim AppId As String = "YOUR_APP_ID"

        Dim CancelBarcodeEndPoint As String = "cancle_ticket"
        Dim parameters As String = "ord_id=" & Barcode


        Try

            Dim API_Response As String = CallAPI(API_DOMAIN & CancelBarcodeEndPoint, HTTP_Methods.GET_Method, parameters)

            Dim jsonArray As JArray = JArray.Parse(API_Response)

            Dim JSON As JObject = JObject.Parse(jsonArray(0).ToString)

            If JSON.SelectToken("status") Is Nothing Then
                Prp_LastError = "System Error, Error Code CACN:0000100"
                Return False
            End If

            If JSON.SelectToken("message") Is Nothing Then
                Prp_LastError = "System Error, Error Code CACN:0000200"
                Return False
            Else
                ' The server's message is stored even when the cancel succeeds, so callers can
                ' show the server's wording either way.
                Prp_LastError = JSON.SelectToken("message")
                If JSON.SelectToken("status").ToString = "0" Then
                    Return False
                ElseIf JSON.SelectToken("status").ToString = "1" Then
                    Return True
                Else
                    Prp_LastError = "System Error, Error Code CACN:0000300"
                    Return False
                End If
            End If

        Catch ex As JsonReaderException
            Prp_LastError = "System Error, Error Code CAC:80000100"
        Catch ex As Exception
            Prp_LastError = "Cancel failed due to error! " & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Claims a ticket for the session. On status "1" it requires points, returns them through
    ''' WonPoints and adds them to Balance locally, so a Balance of 100 and points of "50" give 150.
    ''' The server's message stays in Prp_LastError on success as well.
    ''' </summary>
    Public Function Claim(ByVal Barcode As String, Optional ByRef WonPoints As String = Nothing) As Boolean

        Dim success As Boolean = False
        Dim TerminalId As String = "YOUR_TERMINAL_ID"
        Dim AppId As String = "YOUR_APP_ID"

        Dim ClaimTicket As String = "claim_ticket"
        Dim parameters As String = "id=" & Barcode & "&usersss=" & TerminalSessID


        Try

            Dim API_Response As String = CallAPI(API_DOMAIN & ClaimTicket, HTTP_Methods.GET_Method, parameters)

            Dim JSON As JObject = JObject.Parse(API_Response)

            If JSON.SelectToken("status") Is Nothing Then
                Prp_LastError = "System Error, Error Code CAC:0000100"
                Return False
            End If

            If JSON.SelectToken("message") Is Nothing Then
                Prp_LastError = "System Error, Error Code CAC:0000200"
                Return False
            Else
                Prp_LastError = JSON.SelectToken("message")
                If JSON.SelectToken("status").ToString = "0" Then
                    Return False
                ElseIf JSON.SelectToken("status").ToString = "1" Then
                    If JSON.SelectToken("points") Is Nothing Then
                        Prp_LastError = "System Error, Error Code CAC:0000300"
                        Return False
                    Else
                        WonPoints = JSON.SelectToken("points")
                        Balance = Balance + CDbl(JSON.SelectToken("points"))
                    End If
                    Return True
                Else
                    Prp_LastError = "System Error, Error Code CAC:0000400"
                    Return False
                End If
            End If

        Catch ex As JsonReaderException
            Prp_LastError = "System Error, Error Code CAC:80000100"
        Catch ex As Exception
            Prp_LastError = "Cancel failed due to error! " & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Looks up a ticket by its TSN and returns its state through RetMsg and PrizeClaim. A reply of
    ''' "Not Found" still counts as a successful lookup. Exceptions return the default False.
    ''' </summary>
    Public Function TSNSearch(ByVal tsninp As String, ByRef RetMsg As String, ByRef PrizeClaim As String) As Boolean

        Dim success As Boolean = False
        Dim TerminalId As String = "YOUR_TERMINAL_ID"
        Dim AppId As String = "YOUR_APP_ID"

        Dim tsnsearch_endpoint As String = "https://api-portal.example/api/tsnsearch.php"
        Dim parameters As String = "appid=" & AppId & "&token=" & TerminalId & "&terminalsessid=" & TerminalSessID & "&tsninp=" & tsninp


        Try

            Dim API_Response As String = CallAPI(tsnsearch_endpoint, HTTP_Methods.POST_Method, parameters)

            Dim JSON As JObject = JObject.Parse(API_Response)

            ' A status of "error" passes the server's message straight to the caller.
            If JSON.SelectToken("status") = "error" Then
                Prp_LastError = JSON.SelectToken("message")
                Return False
            End If

            ' Fails only when both bcode and stat are empty or missing; one of them being present
            ' is enough to continue.
            If JSON.SelectToken("bcode") = "" And JSON.SelectToken("stat") = "" Then
                Prp_LastError = "System Error, Error Code CATS:00000100"
                Return False
            End If

            ' This is checked before prizeclaim, so a not-found reply needs no prizeclaim field.
            ' PrizeClaim is left unchanged in that case.
            If JSON.SelectToken("bcode") = "Not Found" Then
                RetMsg = "Barcode Not Found"
                Return True
            End If

            If JSON.SelectToken("prizeclaim") = "" Then
                Prp_LastError = "System Error, Error Code CATS:00000200"
                Return False
            End If

            If JSON.SelectToken("bcode") <> "Not Found" Then
                RetMsg = JSON.SelectToken("stat")
                PrizeClaim = JSON.SelectToken("prizeclaim")
                Return True
            Else
                Prp_LastError = "System Error, Error Code CAC:0000200"
                Return False
            End If

        Catch ex As JsonReaderException
            Prp_LastError = "System Error, Error Code CAC:80000100"
        Catch ex As Exception
            Prp_LastError = "Cancel failed due to error! " & ex.Message
        End Try
    End Function

End Class
End Namespace
