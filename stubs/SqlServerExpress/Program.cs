// Stand-in for the local SQL Server Express (not part of the product): a TDS listener on 127.0.0.1
// that SqlClient reaches as the named instance ".\SQLEXPRESS", found through the SQL Server
// Browser's answer on UDP 1434. Each database is a SQLite file in the data folder, made on first
// use (from the template of that name beside the program, where there is one: Screens.db,
// UserScreenFields.db, also for the names with "_Express"). Arguments: TCP port (1433), data folder ("data" beside the program),
// instance name (SQLEXPRESS).
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace SqlServerExpress
{
    public static class Program
    {
        public static void Main(string[] args)
        {
            int lintPort = args.Length > 0 ? int.Parse(args[0]) : 1433;
            string lstrData = args.Length > 1 ? args[1] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data");
            string lstrInstance = args.Length > 2 ? args[2] : "SQLEXPRESS";
            Directory.CreateDirectory(lstrData);
            Databases lobjDatabases = new Databases(lstrData, AppDomain.CurrentDomain.BaseDirectory);
            TcpListener lobjListener = new TcpListener(IPAddress.Loopback, lintPort);
            lobjListener.Start();
            new Thread(() => Browse(lstrInstance, lintPort)) { IsBackground = true }.Start();
            Console.WriteLine("SQL Server Express stand-in: instance " + lstrInstance + " on 127.0.0.1:" + lintPort + ", data in " + Path.GetFullPath(lstrData));
            while (true)
            {
                TcpClient lobjClient = lobjListener.AcceptTcpClient();
                lobjClient.NoDelay = true;
                new Thread(() => new TdsSession(lobjClient, lobjDatabases).Run()) { IsBackground = true }.Start();
            }
        }

        /// <summary>
        /// The SQL Server Browser: a request for an instance (3, or 4 with its name) or for all (2)
        /// is answered with the instance's TCP port.
        /// </summary>
        static void Browse(string pstrInstance, int pintPort)
        {
            try
            {
                UdpClient lobjUdp = new UdpClient(new IPEndPoint(IPAddress.Loopback, 1434));
                string lstrAnswer = "ServerName;" + Environment.MachineName + ";InstanceName;" + pstrInstance + ";IsClustered;No;Version;11.0.2100.60;tcp;" + pintPort + ";;";
                byte[] lbytAnswer = Encoding.ASCII.GetBytes(lstrAnswer);
                while (true)
                {
                    IPEndPoint lobjFrom = new IPEndPoint(IPAddress.Any, 0);
                    byte[] lbytRequest = lobjUdp.Receive(ref lobjFrom);
                    if (lbytRequest.Length == 0 || lbytRequest[0] < 2 || lbytRequest[0] > 4) continue;
                    if (lbytRequest[0] == 4 && !string.Equals(Encoding.ASCII.GetString(lbytRequest, 1, lbytRequest.Length - 1).TrimEnd('\0'), pstrInstance, StringComparison.OrdinalIgnoreCase)) continue;
                    byte[] lbytPacket = new byte[3 + lbytAnswer.Length];
                    lbytPacket[0] = 5;
                    lbytPacket[1] = (byte)lbytAnswer.Length;
                    lbytPacket[2] = (byte)(lbytAnswer.Length >> 8);
                    lbytAnswer.CopyTo(lbytPacket, 3);
                    lobjUdp.Send(lbytPacket, lbytPacket.Length, lobjFrom);
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine("Browser on UDP 1434 not started: " + ex.Message);
            }
        }
    }
}
