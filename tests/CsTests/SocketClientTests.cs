/*
 * Tests a licence-status client against a one-shot loopback TCP server that accepts one
 * connection, records the first message it reads, sends a fixed reply and stops listening. The
 * tests check the exact message sent, that "okStandard" yields status 1 and mode "Standard", that
 * "refused" yields 0 with an empty mode, and that a port with no listener yields -1.
 */
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using Xunit;

public class SocketClientTests
{
    // A licence server on loopback that answers the client's message with the given reply.
    static (int port, Task<string> received) Serve(string reply)
    {
        // Port 0 lets the system choose a free port, read back from LocalEndpoint once started.
        var listener = new TcpListener(IPAddress.Loopback, 0);
        listener.Start();
        var received = Task.Run(() =>
        {
            using (var socket = listener.AcceptSocket())
            {
                var buffer = new byte[1024];
                // Only one Receive call is made, so the recorded text is whatever arrived in that
                // first read, at most 1024 bytes.
                var text = Encoding.ASCII.GetString(buffer, 0, socket.Receive(buffer));
                socket.Send(Encoding.ASCII.GetBytes(reply));
                listener.Stop();
                return text;
            }
        });
        return (((IPEndPoint)listener.LocalEndpoint).Port, received);
    }

    [Fact]
    public void GetLicenseStatus_ReadsTheServersAnswer()
    {
        var (port, received) = Serve("okStandard");
        var client = new SocketClient { hostIPaddress = "127.0.0.1", port_to_use = port };
        Assert.Equal(1, client.GetLicenseStatus(out var mode));
        Assert.Equal("Standard", mode);
        Assert.Equal("2DFrame-oldPort: -1<theend>", received.Result);

        (port, _) = Serve("refused");
        client.port_to_use = port;
        Assert.Equal(0, client.GetLicenseStatus(out mode));
        Assert.Equal("", mode);
    }

    [Fact]
    public void GetLicenseStatus_WithoutAServerFails()
    {
        var listener = new TcpListener(IPAddress.Loopback, 0);
        listener.Start();
        int port = ((IPEndPoint)listener.LocalEndpoint).Port;
        // Stopping the listener leaves a known port with nothing accepting connections.
        listener.Stop();
        var client = new SocketClient { hostIPaddress = "127.0.0.1", port_to_use = port };
        Assert.Equal(-1, client.GetLicenseStatus(out _));
    }
}
