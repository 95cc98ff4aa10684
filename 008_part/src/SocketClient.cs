using System;
using System.Net;
using System.Net.Sockets;
using System.Text;

public class SocketClient
{
	private int previousPort = -1;
	Socket sender;

	public string hostIPaddress = "192.168.0.1";
	public int port_to_use = 11000;
	IPHostEntry ipHost;

	// GetLicenseStatus : connect the the license server and wait for reaply.
	public int GetLicenseStatus(out String programMode)
	{
		programMode = "";

		// Data buffer for incoming data.
		byte[] bytes = new byte[1024];

		// Establish the remote endpoint for the socket.
		// This example uses port argument setable on the initial socket creation

		try
		{

			if (ipHost == null)
			{
				ipHost = System.Net.Dns.Resolve(this.hostIPaddress);
			}
			IPAddress ipAddr = ipHost.AddressList[0];
			IPEndPoint ipEndPoint = new IPEndPoint(ipAddr, this.port_to_use);

			// Create a TCP/IP  socket.
			sender = new Socket(AddressFamily.InterNetwork,
				SocketType.Stream, ProtocolType.Tcp);

			// Connect the socket to the remote endpoint. Catch any errors.

			sender.Connect(ipEndPoint);

			int oldPortNumber = ((IPEndPoint)(sender.LocalEndPoint)).Port;

			Console.WriteLine("Socket connected to {0}",
				sender.RemoteEndPoint.ToString());

			// Send the previous port to the license manager user ID
			String sendPreviousPortString = "2DFrame-oldPort: " + previousPort.ToString();
			byte[] msg = Encoding.ASCII.GetBytes(sendPreviousPortString + "<theend>");

			// Send the data through the socket.
			sender.Send(msg);

			// Receive the response from the license server.

			int bytesRec = sender.Receive(bytes);
			Console.WriteLine("The Server says : {0}",
				Encoding.ASCII.GetString(bytes, 0, bytesRec));

			// Verify that there is a valid licence.
			String messageRead = Encoding.ASCII.GetString(bytes, 0, bytesRec);

			// When finished store the port number of the connnection.
			previousPort = oldPortNumber;

			// Test for a valid return message including the program mode.
			if (messageRead.StartsWith("ok"))
			{
				programMode = messageRead.Remove(0, 2);
				return 1;
			}

			// Test for a refused invalid license.
			if (messageRead != "1")
			{
				// Release the socket.
				sender.Shutdown(SocketShutdown.Both);
				sender.Close();
				return 0;
			}
		}
		catch (Exception e)
		{
			Console.WriteLine("Exception: {0}", e.ToString());
			return -1;
		}
		return -1;
	}

	bool ConnectionIsOpen(Socket handler)
	{
		// Check the socket is still attached.
		try
		{
			// Send a negative message to the 2DFrame user
			String endSocketString = "1";
			byte[] msg = Encoding.ASCII.GetBytes(endSocketString);

			// Send the data through the socket.
			handler.Send(msg);
		}
		catch
		{
			return false;
		}
		return true;
	}
}
