// Stand-in for the licence server, which cannot be had here. It listens on localhost and refuses
// the calls the program makes: Activate and Deactivate of the activation service
// (http://service.example/) and Validate of the validation service (https://validation.example/);
// any other gets a fault. It never accepts a code and holds no key. Start it with
// `mono stubs/LicenseServer/bin/Debug/LicenseServer.exe [port]` (default port 8731, the one the
// App.config files use).
using System;
using System.Collections.Generic;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml;

namespace LicenseServer
{
	/// <summary>
	/// Answers SOAP 1.1 requests on http://localhost:port/ (any path) until disposed.
	/// </summary>
	public class Server : IDisposable
	{
		public const int DefaultPort = 8731;

		private const string SoapNamespace = "http://schemas.xmlsoap.org/soap/envelope/";

		/// <summary>The refusal of each operation, by namespace and name of the request's body element.</summary>
		private static readonly Dictionary<string, string> Refusals = new Dictionary<string, string>
		{
			{ "http://service.example/Activate", "INVALID_ACTIVATION" },
			{ "http://service.example/Deactivate", "false" },
			{ "https://validation.example/Validate", "INVALID" },
		};

		private readonly HttpListener listener = new HttpListener();

		public Server(int port)
		{
			listener.Prefixes.Add("http://localhost:" + port + "/");
			listener.Start();
			new Thread(Listen) { IsBackground = true }.Start();
		}

		public void Dispose()
		{
			listener.Close();
		}

		private void Listen()
		{
			while (true)
			{
				HttpListenerContext context;
				try
				{
					context = listener.GetContext();
				}
				catch (Exception)
				{
					return;
				}
				try
				{
					Answer(context);
				}
				catch (Exception ex)
				{
					Console.Error.WriteLine(ex.Message);
					context.Response.Abort();
				}
			}
		}

		private static void Answer(HttpListenerContext context)
		{
			XmlDocument request = new XmlDocument { XmlResolver = null };
			request.Load(context.Request.InputStream);
			XmlNamespaceManager names = new XmlNamespaceManager(request.NameTable);
			names.AddNamespace("s", SoapNamespace);
			XmlElement operation = request.SelectSingleNode("/s:Envelope/s:Body/*", names) as XmlElement;
			string result = null;
			string body;
			if (operation != null && Refusals.TryGetValue(operation.NamespaceURI + operation.LocalName, out result))
			{
				string name = operation.LocalName;
				string message = name == "Validate" ? "<validationMessage>Refused by the licence-server stand-in.</validationMessage>" : "";
				body = string.Format("<{0}Response xmlns=\"{1}\"><{0}Result>{2}</{0}Result>{3}</{0}Response>", name, operation.NamespaceURI, result, message);
				context.Response.StatusCode = 200;
			}
			else
			{
				body = "<s:Fault><faultcode>s:Client</faultcode><faultstring>Unknown operation.</faultstring></s:Fault>";
				context.Response.StatusCode = 500;
			}
			Console.WriteLine("{0} -> {1}", operation == null ? "?" : operation.LocalName, result ?? "fault");
			byte[] reply = Encoding.UTF8.GetBytes("<s:Envelope xmlns:s=\"" + SoapNamespace + "\"><s:Body>" + body + "</s:Body></s:Envelope>");
			context.Response.ContentType = "text/xml; charset=utf-8";
			context.Response.ContentLength64 = reply.Length;
			context.Response.OutputStream.Write(reply, 0, reply.Length);
			context.Response.Close();
		}
	}

	internal static class Program
	{
		private static void Main(string[] args)
		{
			int port = args.Length > 0 ? int.Parse(args[0]) : Server.DefaultPort;
			using (new Server(port))
			{
				Console.WriteLine("Licence-server stand-in: refusing every call on http://localhost:{0}/", port);
				Thread.Sleep(Timeout.Infinite);
			}
		}
	}
}
