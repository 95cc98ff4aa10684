// Stand-in for the network licence server that 008's SocketClient asks for a seat: a small TCP
// server on this machine that reads each request ("<tag>-oldPort: N<theend>") and always refuses
// it, so a network licence never passes. Start: mono LicenseServer.exe [port] (default 11000).
using System;
using System.Net;
using System.Net.Sockets;
using System.Text;

static class LicenseServer
{
    static void Main(string[] args)
    {
        int port = args.Length > 0 ? int.Parse(args[0]) : 11000;
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Console.WriteLine("Licence server stand-in on 127.0.0.1:" + port + ", refusing every request.");
        while (true)
        {
            // A client that goes away before its answer is sent costs only its own request.
            try
            {
                using (var socket = listener.AcceptSocket())
                {
                    var request = new StringBuilder();
                    var buffer = new byte[1024];
                    int n;
                    while (!request.ToString().EndsWith("<theend>") && (n = socket.Receive(buffer)) > 0)
                        request.Append(Encoding.ASCII.GetString(buffer, 0, n));
                    Console.WriteLine("Refused: " + request.ToString().Replace("<theend>", ""));
                    socket.Send(Encoding.ASCII.GetBytes("refused"));
                }
            }
            catch (SocketException e)
            {
                Console.WriteLine("Request not answered: " + e.Message);
            }
        }
    }
}
