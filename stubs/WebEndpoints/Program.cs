// Stand-in for the maker's web endpoints that 011_FrameAnalysis calls (update check, start-up
// messages, usage report, global licences): a small HTTP server on this machine. It serves the
// files of its folder to GET requests (Downloads/version.txt, Downloads/popups.dat ...), appends
// each usage report to usage.log there, answers it and a licence clean-up with an empty body, and
// always refuses a global licence. The program finds it through its
// WebBaseAddress setting. Start: mono WebEndpoints.exe [base address] [folder]
// (defaults http://127.0.0.1:8642/ and the folder "www" beside the exe).
using System;
using System.IO;
using System.Net;
using System.Text;

static class WebEndpoints
{
    static void Main(string[] args)
    {
        string prefix = args.Length > 0 ? args[0] : "http://127.0.0.1:8642/";
        string folder = Path.GetFullPath(args.Length > 1 ? args[1] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "www"));
        Directory.CreateDirectory(folder);
        var listener = new HttpListener();
        listener.Prefixes.Add(prefix);
        listener.Start();
        Console.WriteLine("Web endpoints stand-in on " + prefix + ", files from " + folder);
        while (true)
        {
            // A client that goes away before its answer is written costs only its own request.
            try
            {
                var context = listener.GetContext();
                string path = context.Request.Url.AbsolutePath.TrimStart('/');
                string body = new StreamReader(context.Request.InputStream).ReadToEnd();
                Console.WriteLine(context.Request.HttpMethod + " /" + path + " " + body);
                byte[] reply;
                if (path == "global_licenses/check")
                    reply = Encoding.UTF8.GetBytes("refused");
                else if (path == "global_licenses/clean_unused_global_licenses.php")
                    reply = new byte[0];
                else if (path == "usage/report")
                {
                    File.AppendAllText(Path.Combine(folder, "usage.log"), DateTime.Now.ToString("s") + " " + body + Environment.NewLine);
                    reply = new byte[0];
                }
                else
                {
                    string file = Path.GetFullPath(Path.Combine(folder, path));
                    if (context.Request.HttpMethod == "GET" && file.StartsWith(folder) && File.Exists(file))
                        reply = File.ReadAllBytes(file);
                    else
                    {
                        context.Response.StatusCode = 404;
                        reply = new byte[0];
                    }
                }
                context.Response.OutputStream.Write(reply, 0, reply.Length);
                context.Response.Close();
            }
            catch (Exception e) when (e is IOException || e is HttpListenerException)
            {
                Console.WriteLine("Request not answered: " + e.Message);
            }
        }
    }
}
