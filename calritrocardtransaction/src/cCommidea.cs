/*
 * Sends payment, refund, login and logout requests to a locally running card-payment service as
 * single comma-separated text lines over TCP, and returns the reply split on commas. Every public
 * method opens its own connection, writes one line, expects a first reply character with code 6
 * and then reads one reply line. If that exchange fails, the method returns an 18-slot array with
 * "-1" in slot 0 and a message in slot 17. Each reply that does arrive is appended to a daily CSV
 * log by LogPayment. Login can start the service process first, and LogOut can stop it, depending
 * on the reply.
 */
using System;
using System.IO;
using System.Net.Sockets;
using System.Diagnostics;
using System.Threading;


namespace calritro.cardtransaction
{
    /// <summary>
    /// Speaks the comma-separated text protocol of the locally running OciusSentinel service over
    /// TCP. Each call opens its own connection and closes it before returning.
    /// </summary>
    class cCommidea
    {



        /// <summary>
        /// Builds a 27-field request whose 11th field is the amount, 23rd the reference and 24th
        /// the account ID. For example, an amount of 12.5 is written as "12.5" in field 11.
        /// </summary>
        public string[] Payment(double dblAmount, Int64 intAccountID, string strReference, string strUrl, string strPort)
        {
            try
            {

                string strResponse, strSendString;
                int intRead;
                char[] chrComma = new char[] { ',' };
                // Only the error paths use this 18-slot array. A successful reply replaces it with
                // the split response, which has as many elements as the reply has fields and need
                // not be 18.
                string[] strReply = new string[18];
                using (TcpClient tcpSocket = new TcpClient())
                {
                // The port string must parse as an integer. Otherwise Convert throws before any
                // connection is made.
                tcpSocket.Connect(strUrl, Convert.ToInt32(strPort));

                NetworkStream stream = tcpSocket.GetStream();
                StreamWriter sr = new StreamWriter(stream);
                StreamReader st = new StreamReader(stream);

                    // The first four fields are fixed text, and the third field ("01") is the only
                    // one that differs from Refund's request.
                    strSendString = "T,";//1st parameter
                    strSendString = strSendString + ",";
                    strSendString = strSendString + "01,";
                    strSendString = strSendString + "0000,";
                    strSendString = strSendString + ",,,,,,";

                    // The double is turned into text with the invariant culture, so a culture that
                    // uses a comma as decimal separator cannot add an extra field.
                    strSendString = strSendString + dblAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) + ",";

                    strSendString = strSendString + ",,,,,,,,,,,";
                    // strReference is inserted as is, so a comma inside it would add a field and
                    // shift the account ID and everything after it.
                    strSendString = strSendString + strReference + ",";
                    strSendString = strSendString + intAccountID + ",";
                    strSendString = strSendString + ",,0";


                    // WriteLine ends the request with the writer's default line terminator, and
                    // Flush is needed because StreamWriter buffers until flushed.
                    sr.WriteLine(strSendString);
                    
                    sr.Flush();

                    // Read returns a single character code, or -1 when the service has closed the
                    // connection, so a closed connection also takes the error path below.
                    intRead = st.Read();

                if (intRead != 6)
                {
                    strReply[0] = "-1";
                    strReply[17] = "Unable to connect to Ocius Sentinal";
                    return strReply;
                }

                // Reads the rest of the reply line after that first character. Null means the
                // stream ended before any line arrived.
                strResponse = st.ReadLine();

                if (strResponse == null)
                {
                    strReply[0] = "-1";
                    strReply[17] = "Unable to connect to Ocius Sentinal since it has been shut down. Please restart Ocius Sentinal";
                    return strReply;

                }
                // Splitting does not trim fields, so empty fields between adjacent commas come
                // back as empty strings.
                strReply = strResponse.Split(chrComma);

                // The raw reply line is logged, not the split array. Because "PAYMENT" has no
                // branch in LogPayment, the line is written without a suffix.
                LogPayment(strResponse, "PAYMENT");
                return strReply;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }



        /// <summary>
        /// Same exchange as Payment, except that the third field is "02" and the log line gets a
        /// ",REFUND" suffix.
        /// </summary>
        public string[] Refund(double dblAmount, Int64 intAccountID, string strReference, string strUrl, string strPort)
        {
            try
            {

                string strResponse, strSendString;
                int intRead;
                char[] chrComma = new char[] { ',' };
                string[] strReply = new string[18];
                using (TcpClient tcpSocket = new TcpClient())
                {
                tcpSocket.Connect(strUrl, Convert.ToInt32(strPort));

                NetworkStream stream = tcpSocket.GetStream();
                StreamWriter sr = new StreamWriter(stream);
                StreamReader st = new StreamReader(stream);

                    strSendString = "T,";//1st parameter
                    strSendString = strSendString + ",";
                    strSendString = strSendString + "02,";
                    strSendString = strSendString + "0000,";
                    strSendString = strSendString + ",,,,,,";

                    strSendString = strSendString + dblAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) + ",";

                    strSendString = strSendString + ",,,,,,,,,,,";
                    strSendString = strSendString + strReference + ",";
                    strSendString = strSendString + intAccountID + ",";
                    strSendString = strSendString + ",,0";

                    sr.WriteLine(strSendString);
                    sr.Flush();

                    intRead = st.Read();
                if (intRead != 6)
                {
                    strReply[0] = "-1";
                    strReply[17] = "Unable to connect to Ocius Sentinal";
                    return strReply;
                }

                strResponse = st.ReadLine();

                if (strResponse == null)
                {
                    strReply[0] = "-1";
                    strReply[17] = "Unable to connect to Ocius Sentinal since it has been shut down. Please restart Ocius Sentinal";
                    return strReply;
                }
                strReply = strResponse.Split(chrComma);
                LogPayment(strResponse, "REFUND");

                return strReply;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Appends one line per call to a CSV file under a LogFiles folder in the application base
        /// directory, creating the folder on first use.
        /// </summary>
        private void LogPayment( string strLogInfo, string strTxnType)
        {
            try
            {
                string strFileName, strDirectory;
                string strFolderName = "LogFiles";
                strDirectory = System.AppDomain.CurrentDomain.BaseDirectory;
                // One file per local calendar day, named "Log_" plus four-digit year, two-digit
                // month and two-digit day, so calls on the same day share a file.
                strFileName = "Log_" + DateTime.Now.ToString("yyyyMMdd") + ".csv";
                StreamWriter sw;
                if (!Directory.Exists(strDirectory + strFolderName))
                {
                    Directory.CreateDirectory(strDirectory + strFolderName);

                }

                // The second argument opens the file for appending, so earlier lines of the day
                // are kept.
                sw = new StreamWriter(System.AppDomain.CurrentDomain.BaseDirectory + strFolderName + "\\" + strFileName, true);
                // Compares case-sensitively, and each type except the three listed is logged
                // without a suffix.
                if (strTxnType.Equals("REFUND"))
                {
                    sw.WriteLine(strLogInfo + ",REFUND");
                }
                else if (strTxnType.Equals("LOGIN"))
                {
                    sw.WriteLine(strLogInfo + ",LOGIN");
                }
                else if (strTxnType.Equals("LOGOFF"))
                {
                    sw.WriteLine(strLogInfo + ",LOGOFF");
                }
                else
                {
                    // Used for "PAYMENT" calls and any other type text.
                    sw.WriteLine(strLogInfo);
                }
                sw.Close();


            }

            catch (Exception ex)
            {
                throw ex;

            }
        }

        /// <summary>
        /// Starts the service when no process by its name exists, then sends a login line built
        /// from the user name and password.
        /// </summary>
        public string[] Login(string strPath, string strUrl, string strPort, string strUserName, string strPassword)
        {
            try
            {
                string strResponse, strSendString;
                int intRead;
                char[] chrComma = new char[] { ',' };
                string[] strReply = new string[18];
                Process[] ocius = Process.GetProcessesByName("OciusSentinel");
                if (ocius.Length < 1)
                {
                    // The executable is looked for directly inside strPath, with a backslash added
                    // between them.
                    Process.Start(strPath + "\\OciusSentinel.exe");
                    // Fixed 5.5-second wait so the newly started process can begin listening
                    // before the connect below.
                    Thread.Sleep(5500);
                    // Only when the process had to be started is strUrl replaced with localhost.
                    // Otherwise the caller's host is used.
                    strUrl = "localhost";
                }
                using (TcpClient tcpSocket = new TcpClient())
                {
                tcpSocket.Connect(strUrl, Convert.ToInt32(strPort));

                NetworkStream stream = tcpSocket.GetStream();
                StreamWriter sr = new StreamWriter(stream);
                StreamReader st = new StreamReader(stream);


                // The user name and password are joined unescaped, so a comma in either would
                // split into extra fields.
                strSendString = "L2," + strUserName + "," + strPassword + ",4";

                sr.WriteLine(strSendString);
                sr.Flush();

                intRead = st.Read();
                if (intRead != 6)
                {
                    strReply[0] = "-1";
                    strReply[17] = "Unable to connect to Ocius Sentinal";
                    return strReply;
                }

                strResponse = st.ReadLine();

                // As in Payment, a null reply means the service closed the connection.
                if (strResponse == null)
                {
                    strReply[0] = "-1";
                    strReply[17] = "Unable to connect to Ocius Sentinal since it has been shut down. Please restart Ocius Sentinal";
                    return strReply;
                }
                strReply = strResponse.Split(chrComma);

                LogPayment(strResponse, "LOGIN");

                return strReply;
                }
            }


            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Always connects to localhost, and does nothing if no process by the service's name is
        /// running. In that case the 18-slot array comes back with every slot null.
        /// </summary>
        public string[] LogOut(string strPort)
        {
            try
            {
                int intRead;
                string strReply;
                string strUrl = "localhost";
                char[] chrComma = new char[] { ',' };
                string[] strLogOutResponse = new string[18];

                Process[] ocius = Process.GetProcessesByName("OciusSentinel");

                if (ocius.Length > 0)
                {
                    using (TcpClient tcpSocket = new TcpClient())
                    {
                    tcpSocket.Connect(strUrl, Convert.ToInt32(strPort));

                    NetworkStream stream = tcpSocket.GetStream();
                    StreamWriter sr = new StreamWriter(stream);
                    StreamReader st = new StreamReader(stream);

                    
                    strReply = "O,2";

                    sr.WriteLine(strReply);
                    sr.Flush();

                    intRead = st.Read();
                    if (intRead != 6)
                    {
                        strLogOutResponse[0] = "-1";
                        strLogOutResponse[17] = "Unable to connect to Ocius Sentinal";
                        return strLogOutResponse;
                    }


                    strReply = st.ReadLine();

                    if (strReply == null)
                    {
                        strLogOutResponse[0] = "-1";
                        strLogOutResponse[17] = "Unable to connect to Ocius Sentinal since it has been shut down. Please restart Ocius Sentinal";
                        return strLogOutResponse;
                    }
                    strLogOutResponse = strReply.Split(chrComma);

                    LogPayment(strReply, "LOGOFF");
                    // Only a first reply field of "-85" leads to the service being shut down. Any
                    // other reply leaves it running.
                    if (strLogOutResponse[0].Equals("-85"))
                    {
                        ocius[0].CloseMainWindow();

                        // Close frees this Process object's resources but does not end the
                        // process. The kill below does that if CloseMainWindow has not.
                        ocius[0].Close();
                        // Waits two seconds so the process can exit after the close request before
                        // it is looked up again.
                        Thread.Sleep(2000);

                        // Looks the process up again by name and kills it only if it is still
                        // listed and running.
                        Process[] ociusLeft = Process.GetProcessesByName("OciusSentinel");
                        if (ociusLeft.Length > 0 && !ociusLeft[0].HasExited)
                        {
                            ociusLeft[0].Kill();
                        }
                    }
                    }
                }
                // Reached only when no process was running, or after a reply was read, split and
                // logged.
                return strLogOutResponse;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
