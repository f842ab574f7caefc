using System;
using System.Collections;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace MassiveKeywordListBuilder.Tests {
	/// <summary>
	/// A plain HTTP proxy on 127.0.0.1 for the tests: it answers with what the handler returns for
	/// the absolute URL.
	/// </summary>
	public class LocalProxy : IDisposable {
		public int Port;
		private TcpListener listener;
		private ArrayList clients = ArrayList.Synchronized(new ArrayList());
		private Func<string, string> handler;

		public LocalProxy(Func<string, string> handler) {
			this.handler = handler;
			listener = new TcpListener(IPAddress.Loopback, 0);
			listener.Start();
			Port = ((IPEndPoint)listener.LocalEndpoint).Port;
			Thread t = new Thread(Serve);
			t.IsBackground = true;
			t.Start();
		}

		private void Serve() {
			try {
				while(true) {
					TcpClient client = listener.AcceptTcpClient();
					clients.Add(client);
					Thread t = new Thread(delegate() { Answer(client); });
					t.IsBackground = true;
					t.Start();
				}
			} catch(Exception) {
			}
		}

		// Answers each request of a connection until the client closes it (HttpWebRequest may send the next
		// request on the same connection).
		private void Answer(TcpClient client) {
			try {
				NetworkStream ns = client.GetStream();
				while(true) {
					StringBuilder head = new StringBuilder();
					while(!head.ToString().EndsWith("\r\n\r\n")) {
						int b = ns.ReadByte();
						if(b < 0) { return; }
						head.Append((char)b);
					}
					string url = head.ToString().Split(' ')[1];
					byte[] body = Encoding.UTF8.GetBytes(handler(url));
					byte[] resp = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK\r\nContent-Type: text/html; charset=utf-8\r\n" +
						"Content-Length: " + body.Length + "\r\n\r\n");
					ns.Write(resp, 0, resp.Length);
					ns.Write(body, 0, body.Length);
				}
			} catch(Exception) {
			} finally {
				client.Close();
			}
		}

		public void Dispose() {
			listener.Stop();
			foreach(TcpClient client in clients.ToArray()) { client.Close(); }
		}
	}
}
