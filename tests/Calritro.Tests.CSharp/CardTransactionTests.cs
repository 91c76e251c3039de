/*
 * Drives cCardPayment's Payment and Refund against a one-shot TCP listener on the loopback
 * address, which plays the card terminal service. Serve opens the listener on a port the system
 * picks and hands that port back through out. On a background task it accepts one connection,
 * captures the request line, writes a scripted answer and closes. Each test then compares the
 * captured line, the array split from the reply and, for good replies, the last line of the day's
 * log file. The tests cover the amount's decimal point under another culture, refunds, failure
 * replies and a refused connection.
 */
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading.Tasks;
using calritro.cardtransaction;
using Xunit;

namespace Calritro.Tests
{
    /// <summary>
    /// cCardPayment for vendor 1 against a terminal service played by a listener on 127.0.0.1.
    /// </summary>
    public class CardTransactionTests
    {
        /// <summary>
        /// An 18-field comma-separated reply. Index 0 holds "0", 5 the masked card number, 15
        /// "AUTH01" and 17 "Approved"; these are the slots the assertions read back from the
        /// returned array.
        /// </summary>
        private static readonly string Reply = "0,,12.50,,,************1234,1227,1,0124,20261214103000,,,VISA,,,AUTH01,,Approved";

        /// <summary>
        /// Accepts one connection, records the line it gets, answers with the given bytes and closes.
        /// </summary>
        private static Task<string> Serve( string answer, out int port )
        {
            // Port 0 lets the system choose a free port. Start runs here rather than in the task,
            // so the listener is already accepting when Serve returns, and Payment's connect is
            // queued even if AcceptTcpClient has not been reached yet.
            TcpListener listener = new TcpListener( IPAddress.Loopback, 0 );
            listener.Start();
            port = ( (IPEndPoint)listener.LocalEndpoint ).Port;
            return Task.Run( () =>
            {
                using ( TcpClient client = listener.AcceptTcpClient() )
                {
                    NetworkStream stream = client.GetStream();
                    // ReadLine stops at the first line break and drops it, so the captured request
                    // compares without a terminator.
                    string line = new StreamReader( stream ).ReadLine();
                    byte[] bytes = System.Text.Encoding.ASCII.GetBytes( answer );
                    // The answer is written raw, so the scripted bytes decide whether Payment sees
                    // a full reply, a bare leading byte or a reply it refuses. Disposing the
                    // client then closes the connection.
                    stream.Write( bytes, 0, bytes.Length );
                    listener.Stop();
                    return line;
                }
            } );
        }

        private static string LastLogLine()
        {
            // The log is looked up by today's date under LogFiles beside the test binaries. Taking
            // the last of its lines gives the entry this call added, provided nothing logged after
            // it.
            string path = AppDomain.CurrentDomain.BaseDirectory + "LogFiles" + "\\" + "Log_" + DateTime.Now.ToString( "yyyyMMdd" ) + ".csv";
            return File.ReadAllLines( path ).Last();
        }

        [Fact]
        public void PaymentSendsTheTransactionLineAndSplitsTheReply()
        {
            int port;
            Task<string> sent = Serve( "\x06" + Reply + "\r\n", out port );

            // Arguments: vendor 1, amount 12.5, 1234567 and "REF1", then host and port as strings.
            // The expected request line puts 01, the amount, REF1 and 1234567 into fixed
            // comma-separated slots.
            string[] result = new cCardPayment().Payment( 1, 12.5, 1234567, "REF1", "127.0.0.1", port.ToString() );

            // Result blocks until the server task has returned the line it captured.
            Assert.Equal( "T,,01,0000,,,,,,,12.5,,,,,,,,,,,,REF1,1234567,,,0", sent.Result );
            Assert.Equal( 18, result.Length );
            Assert.Equal( "0", result[0] );
            Assert.Equal( "************1234", result[5] );
            Assert.Equal( "AUTH01", result[15] );
            Assert.Equal( "Approved", result[17] );
            Assert.Equal( Reply, LastLogLine() );
        }

        [Fact]
        public void AmountIsSentWithAPointUnderACommaDecimalCulture()
        {
            int port;
            Task<string> sent = Serve( "\x06" + Reply + "\r\n", out port );
            System.Globalization.CultureInfo culture = System.Threading.Thread.CurrentThread.CurrentCulture;
            // Under de-DE the decimal separator is a comma. Culture-sensitive formatting would
            // send "12,5", which would also add a field to the comma-separated line; the assertion
            // expects "12.5".
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo( "de-DE" );
            try
            {
                new cCardPayment().Payment( 1, 12.5, 1234567, "REF1", "127.0.0.1", port.ToString() );
            }
            finally
            {
                // Restored in finally so a failing call does not leave the German culture on the
                // thread for later tests.
                System.Threading.Thread.CurrentThread.CurrentCulture = culture;
            }

            Assert.Equal( "T,,01,0000,,,,,,,12.5,,,,,,,,,,,,REF1,1234567,,,0", sent.Result );
        }

        [Fact]
        public void RefundSendsTransactionType02AndLogsItAsRefund()
        {
            int port;
            Task<string> sent = Serve( "\x06" + Reply + "\r\n", out port );

            // A refund of 3 with 42 and "R9". The request differs from a payment in the 02 slot,
            // and the whole-number amount goes out as "3" with no decimals.
            string[] result = new cCardPayment().Refund( 1, 3, 42, "R9", "127.0.0.1", port.ToString() );

            Assert.Equal( "T,,02,0000,,,,,,,3,,,,,,,,,,,,R9,42,,,0", sent.Result );
            Assert.Equal( "Approved", result[17] );
            // The refund's log entry is the reply with ",REFUND" appended.
            Assert.Equal( Reply + ",REFUND", LastLogLine() );
        }

        /// <summary>
        /// No acknowledgement, or an acknowledgement and then a closed connection, give the
        /// 18-slot failure reply the payment form reads code and message from.
        /// </summary>
        [Theory]
        [InlineData( "\x15" + "0,,1\r\n", "Unable to connect to Ocius Sentinal" )]
        [InlineData( "\x06", "Unable to connect to Ocius Sentinal since it has been shut down. Please restart Ocius Sentinal" )]
        public void UnacknowledgedOrClosedServiceGivesFailureReply( string answer, string message )
        {
            int port;
            Task<string> sent = Serve( answer, out port );

            string[] result = new cCardPayment().Payment( 1, 1, 1, "X", "127.0.0.1", port.ToString() );
            // Waiting makes sure the server task has read the request and answered before the
            // result is checked, and rethrows anything that failed inside it.
            sent.Wait();

            Assert.Equal( 18, result.Length );
            // Both failures give "-1" in slot 0 and the message in slot 17, the same 18-slot shape
            // as a good reply.
            Assert.Equal( "-1", result[0] );
            Assert.Equal( message, result[17] );
        }

        /// <summary>
        /// The payment form logs the terminal in again when the connection is refused, so the
        /// socket error must reach it as it was.
        /// </summary>
        [Fact]
        public void RefusedConnectionReachesTheCallerAsSocketError()
        {
            // Starting and then stopping a listener yields a local port with nothing listening on
            // it, so the connect there is refused.
            TcpListener listener = new TcpListener( IPAddress.Loopback, 0 );
            listener.Start();
            int port = ( (IPEndPoint)listener.LocalEndpoint ).Port;
            listener.Stop();

            // No failure reply is built here; the SocketException comes out of Payment with
            // ConnectionRefused as its code.
            SocketException ex = Assert.Throws<SocketException>( () => new cCardPayment().Payment( 1, 1, 1, "X", "127.0.0.1", port.ToString() ) );
            Assert.Equal( SocketError.ConnectionRefused, ex.SocketErrorCode );
        }
    }
}
