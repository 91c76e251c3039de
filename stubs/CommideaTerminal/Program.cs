// Stands in for the Commidea card terminal: the OciusSentinel service with its PIN pad, a device.
// A small TCP stand-in answering the comma-separated line protocol that
// 004 calritro.cardtransaction.cCommidea speaks: after each request line it sends ACK (char 6)
// and one reply line of 18 comma-separated fields.
//   T,,01,... payment / T,,02,... refund: field 10 is the amount, field 22 the reference, 23 the
//     account ID. A positive amount up to the card's limit is approved: 0,,amount,,,card number,
//     expiry MMYY,issue,start MMYY,yyyyMMddHHmmss,,,scheme,,,auth code,,"AUTHORISED". A payment
//     above the limit is declined (7 ... "DECLINED"), a zero or unreadable amount answers -40.
//     Refunds are not held to the limit.
//   L2,user,password,4 login and O,2 logout answer 0 ... "LOGGED ON" / "LOGGED OFF".
// The card presented is Visa 4929000000006 (shown masked), expiry 12/30; the limit is 1000.00
// unless given: CommideaTerminal.exe PORT [LIMIT]. Each request is logged on standard output.
using System;
using System.Globalization;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace CommideaTerminal
{
    public class Terminal : IDisposable
    {
        private readonly TcpListener listener;
        private readonly decimal limit;
        private int authSequence;

        public Terminal(int port, decimal limit)
        {
            this.limit = limit;
            listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Thread thread = new Thread(Listen) { IsBackground = true };
            thread.Start();
        }

        public int Port
        {
            get { return ((IPEndPoint)listener.LocalEndpoint).Port; }
        }

        /// <summary>The request lines received, oldest first.</summary>
        public System.Collections.Generic.List<string> Log { get; } = new System.Collections.Generic.List<string>();

        private void Listen()
        {
            while (true)
            {
                TcpClient client;
                try { client = listener.AcceptTcpClient(); }
                catch (Exception) { return; }
                ThreadPool.QueueUserWorkItem(_ => Serve(client));
            }
        }

        private void Serve(TcpClient client)
        {
            try
            {
                using (client)
                using (NetworkStream stream = client.GetStream())
                {
                    StreamReader reader = new StreamReader(stream);
                    StreamWriter writer = new StreamWriter(stream) { NewLine = "\r\n" };
                    string line = reader.ReadLine();
                    if (line == null) return;
                    lock (Log) Log.Add(line);
                    Console.WriteLine("terminal: " + line);
                    writer.Write((char)6);
                    writer.WriteLine(Answer(line));
                    writer.Flush();
                }
            }
            catch (IOException) { }
        }

        /// <summary>The reply line to one request line.</summary>
        public string Answer(string request)
        {
            string[] field = request.Split(',');
            string[] reply = new string[18];
            for (int i = 0; i < reply.Length; i++) reply[i] = "";
            if (field[0] == "L2") return Reply(reply, "0", "LOGGED ON");
            if (field[0] == "O") return Reply(reply, "0", "LOGGED OFF");
            if (field[0] != "T" || field.Length < 24) return Reply(reply, "-1", "INVALID REQUEST");
            decimal amount;
            if (!decimal.TryParse(field[10], NumberStyles.Number, CultureInfo.InvariantCulture, out amount) || amount <= 0)
                return Reply(reply, "-40", "INVALID AMOUNT");
            reply[2] = amount.ToString("0.00", CultureInfo.InvariantCulture);
            reply[5] = "************0006";
            reply[6] = "1230";
            reply[8] = "0120";
            reply[9] = DateTime.Now.ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture);
            reply[12] = "Visa";
            if (field[2] == "01" && amount > limit) return Reply(reply, "7", "DECLINED");
            reply[15] = (Interlocked.Increment(ref authSequence) + 100000).ToString(CultureInfo.InvariantCulture);
            return Reply(reply, "0", "AUTHORISED");
        }

        private static string Reply(string[] reply, string status, string message)
        {
            reply[0] = status;
            reply[17] = message;
            return string.Join(",", reply);
        }

        public void Dispose()
        {
            listener.Stop();
        }

        public static void Main(string[] args)
        {
            int port = args.Length > 0 ? int.Parse(args[0], CultureInfo.InvariantCulture) : 8732;
            decimal limit = args.Length > 1 ? decimal.Parse(args[1], CultureInfo.InvariantCulture) : 1000m;
            using (Terminal terminal = new Terminal(port, limit))
            {
                Console.WriteLine("Commidea terminal stand-in on 127.0.0.1:" + terminal.Port + ", limit " + limit.ToString(CultureInfo.InvariantCulture));
                Thread.Sleep(Timeout.Infinite);
            }
        }
    }
}
