// Stand-in for the broker's server (not part of the product): an HTTP server on 127.0.0.1 that
// answers the servlets the terminal posts to (form posts, UTF-8). The servlet is the last part of
// the path, so both Server ("127.0.0.1:8080") and the interactive server ("127.0.0.1:8080/stocks")
// reach it. Arguments: port (8080) and data folder ("data" beside the program); the seed is seed.json
// beside the program. A GET of Masters.zip answers the masters of the contracts (Masters.cs);
// "masters <file> [data folder]" only writes that zip to the file, for the FTP stand-in.
using System;
using System.Collections.Specialized;
using System.IO;
using System.Net;
using System.Text;
using System.Web;

namespace BrokerServer
{
    public static class Program
    {
        static readonly string MASTERS_SCHEMA = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Masters.sql");
        static Store mobjStore;

        public static void Main(string[] args)
        {
            bool lblnMasters = args.Length > 0 && args[0] == "masters";
            int lintPort = args.Length > 0 && !lblnMasters ? int.Parse(args[0]) : 8080;
            string lstrData = args.Length > (lblnMasters ? 2 : 1) ? args[lblnMasters ? 2 : 1] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data");
            mobjStore = new Store(lstrData, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.json"));
            if (lblnMasters)
            {
                File.WriteAllBytes(args[1], Masters.Zip(mobjStore, MASTERS_SCHEMA));
                return;
            }
            Servlets lobjServlets = new Servlets(mobjStore);
            lobjServlets.StartTradeFeed(lintPort + 1);
            HttpListener lobjListener = new HttpListener();
            lobjListener.Prefixes.Add("http://127.0.0.1:" + lintPort + "/");
            lobjListener.Start();
            Console.WriteLine("Broker server stand-in on http://127.0.0.1:" + lintPort + "/, data in " + Path.GetFullPath(lstrData));
            while (true)
            {
                HttpListenerContext lobjContext = lobjListener.GetContext();
                System.Threading.ThreadPool.QueueUserWorkItem(_ => Serve(lobjServlets, lobjContext));
            }
        }

        static void Serve(Servlets pobjServlets, HttpListenerContext pobjContext)
        {
            string lstrAnswer;
            string lstrServlet = pobjContext.Request.Url.AbsolutePath.TrimEnd('/');
            lstrServlet = lstrServlet.Substring(lstrServlet.LastIndexOf('/') + 1);
            if (pobjContext.Request.HttpMethod == "GET" && lstrServlet.Equals("Masters.zip", StringComparison.OrdinalIgnoreCase))
            {
                byte[] larrZip;
                lock (mobjStore) larrZip = Masters.Zip(mobjStore, MASTERS_SCHEMA);
                Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") + " GET " + lstrServlet + " -> " + larrZip.Length + " bytes");
                pobjContext.Response.ContentType = "application/zip";
                pobjContext.Response.ContentLength64 = larrZip.Length;
                pobjContext.Response.OutputStream.Write(larrZip, 0, larrZip.Length);
                pobjContext.Response.Close();
                return;
            }
            try
            {
                string lstrBody;
                using (StreamReader lobjReader = new StreamReader(pobjContext.Request.InputStream, Encoding.UTF8))
                    lstrBody = lobjReader.ReadToEnd();
                NameValueCollection lobjParameters = pobjContext.Request.ContentType != null && pobjContext.Request.ContentType.StartsWith("multipart/")
                    ? new NameValueCollection(StringComparer.OrdinalIgnoreCase)
                    : HttpUtility.ParseQueryString(lstrBody, Encoding.UTF8);
                lobjParameters.Add(HttpUtility.ParseQueryString(pobjContext.Request.Url.Query, Encoding.UTF8));
                lstrAnswer = pobjServlets.Answer(lstrServlet, lobjParameters);
            }
            catch (Exception ex)
            {
                lstrAnswer = BrokerServer.Answer.Failure(ex.Message);
            }
            Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") + " " + lstrServlet + " -> " + (lstrAnswer.Length > 100 ? lstrAnswer.Substring(0, 100) + "..." : lstrAnswer));
            byte[] larrBody = Encoding.UTF8.GetBytes(lstrAnswer);
            pobjContext.Response.ContentType = "text/plain; charset=utf-8";
            pobjContext.Response.ContentLength64 = larrBody.Length;
            pobjContext.Response.OutputStream.Write(larrBody, 0, larrBody.Length);
            pobjContext.Response.Close();
        }
    }
}
