// A stand-in for the outside SMTP server the program mails through, so a send can be tried here.
// Run: SmtpServer <port> <folder>. It listens on 127.0.0.1 at that port, takes each message a
// client sends and writes it as received (headers and body) to the folder as a .eml file.
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace SmtpServer
{
	static class Program
	{
		// Latin-1 maps each byte to one char and back, so the message is stored byte for byte.
		static readonly Encoding Latin1 = Encoding.GetEncoding(28591);
		static string strFolder;

		static int Main(string[] args)
		{
			if (args.Length < 2)
			{
				Console.Error.WriteLine("Usage: SmtpServer <port> <folder>");
				return 1;
			}
			strFolder = Path.GetFullPath(args[1]);
			Directory.CreateDirectory(strFolder);
			TcpListener objListener = new TcpListener(IPAddress.Loopback, int.Parse(args[0]));
			objListener.Start();
			Console.WriteLine("Listening on 127.0.0.1:" + ((IPEndPoint)objListener.LocalEndpoint).Port + ", writing to " + strFolder);
			while (true)
			{
				TcpClient objClient = objListener.AcceptTcpClient();
				new Thread(() => Serve(objClient)) { IsBackground = true }.Start();
			}
		}

		static void Serve(TcpClient objClient)
		{
			using (objClient)
			{
				NetworkStream objStream = objClient.GetStream();
				StreamReader objIn = new StreamReader(objStream, Latin1);
				StreamWriter objOut = new StreamWriter(objStream, Latin1) { NewLine = "\r\n", AutoFlush = true };
				objOut.WriteLine("220 localhost SMTP stand-in ready");
				string strLine;
				while ((strLine = objIn.ReadLine()) != null)
				{
					string strVerb = strLine.Length < 4 ? strLine : strLine.Substring(0, 4);
					switch (strVerb.ToUpperInvariant())
					{
						case "HELO":
						case "EHLO":
						case "MAIL":
						case "RCPT":
						case "RSET":
						case "NOOP":
							objOut.WriteLine("250 OK");
							break;
						case "DATA":
							objOut.WriteLine("354 End data with <CR><LF>.<CR><LF>");
							StringBuilder objMessage = new StringBuilder();
							// A line of one dot ends the data; a leading dot on any other line was doubled by the client.
							while ((strLine = objIn.ReadLine()) != null && strLine != ".")
							{
								objMessage.Append(strLine.StartsWith(".") ? strLine.Substring(1) : strLine).Append("\r\n");
							}
							string strFile = Path.Combine(strFolder, DateTime.Now.ToString("yyyyMMdd-HHmmss-") + Guid.NewGuid().ToString("N") + ".eml");
							File.WriteAllText(strFile, objMessage.ToString(), Latin1);
							Console.WriteLine("Wrote " + strFile);
							objOut.WriteLine("250 OK");
							break;
						case "QUIT":
							objOut.WriteLine("221 Bye");
							return;
						default:
							objOut.WriteLine("502 Command not implemented");
							break;
					}
				}
			}
		}
	}
}
