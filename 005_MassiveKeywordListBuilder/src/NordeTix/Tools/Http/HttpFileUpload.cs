namespace NordeTix.Tools.Http
{
	using System;
	using System.IO;
	using System.Text;
	using System.Net;

	/// <summary>
	/// A class the simplifies uploading files to a HTTP server
	/// </summary>
	public class HttpFileUpload
	{
		/// <summary>
		/// A struct for storing uploadable information. You may upload from a file or
		/// have already read the contents to a byte stream.
		/// </summary>
		public struct UploadSpec
		{
			/// <summary>
			/// The contents of the data.
			/// </summary>
			public byte[] Contents;
			/// <summary>
			/// The name of the file to use for uploading
			/// </summary>
			public string FileName;
			/// <summary>
			/// Postdata key to use for identifying this bit of content
			/// </summary>
			public string FieldName;

			/// <summary>
			/// Initializes an UploadSpec object
			/// </summary>
			public UploadSpec(byte[] contents, string fileName, string fieldName)
			{
				this.Contents = contents;
				this.FileName = fileName;
				this.FieldName = fieldName;
			}

			/// <summary>
			/// Initializes an UploadSpec from the contents of a file
			/// </summary>
			public UploadSpec(string pathname, string fieldName)
			{
				// f.Read may return fewer bytes than asked, and the rest of the array then stays
				// zero.
				using (FileStream f = new FileStream(pathname, FileMode.Open))
				{
					byte[] data = new byte[f.Length];
					f.Read(data, 0, data.Length);
					this.Contents = data;
				}

				FileName = Path.GetFileName(pathname);
				FieldName = fieldName;
			}
		}

		public HttpFileUpload() {}

		/// <summary>
		/// Uploads a single file from the specified path
		/// </summary>
		/// <param name="pathname">Path to the file to upload</param>
		/// <param name="url">URL of the target (cgi or other serverside application)</param>
		/// <param name="fieldName">HTML field name that should be used</param>
		/// <param name="cookies">A cookiecontainer to use with the upload (may be null)</param>
		/// <param name="credentials">Authentication credentials to use with the upload (may be null)</param>
		/// <returns>The response of the server</returns>
		public string UploadFile(string pathname, string url, string fieldName, CookieContainer cookies, CredentialCache credentials)
		{
			return Upload(url, cookies, credentials, new UploadSpec(pathname, fieldName));
		}

		/// <summary>
		/// Uploads a single file from an array of bytes
		/// </summary>
		/// <param name="url">URL of the target (cgi or other serverside application)</param>
		/// <param name="fieldName">HTML field name that should be used</param>
		/// <param name="cookies">A cookiecontainer to use with the upload (may be null)</param>
		/// <param name="credentials">Authentication credentials to use with the upload (may be null)</param>
		/// <returns>The response of the server</returns>
		public string UploadByteArray(byte[] data, string fileName, string url, string fieldName, CookieContainer cookies, CredentialCache credentials)
		{
			return Upload(url, cookies, credentials, new UploadSpec(data, fileName, fieldName));
		}

		/// <summary>
		/// Uploads one or more objects to an URL
		/// </summary>
		/// <param name="url">The URL the objects should be uploaded to</param>
		/// <param name="cookies">Cookies to use with the request</param>
		/// <param name="credentials">Credentials to use with the request</param>
		/// <param name="objects">One or more UploadSpec structures defining resources to upload</param>
		/// <returns>The response of the server</returns>
		public string Upload(string url, CookieContainer cookies, CredentialCache credentials, params UploadSpec[] objects)
		{
			HttpWebRequest req = WebRequest.Create(url) as HttpWebRequest;

			if (cookies != null)
				req.CookieContainer = cookies;

			if (credentials != null)
				req.Credentials = credentials;

			// A GUID without dashes serves as the boundary, so the chance of it appearing inside
			// the uploaded data is negligible.
			string boundary      = Guid.NewGuid().ToString().Replace("-", "");
			req.ContentType = "multipart/form-data; boundary=" + boundary;
			req.Method      = "POST";

			MemoryStream pDataStream = new MemoryStream();
			string lineSeparator = "\r\n";
			StreamWriter wr = new StreamWriter(pDataStream);

			foreach (UploadSpec o in objects)
			{
				// Parts with a null FieldName are skipped entirely.
				if (o.FieldName != null)
				{
					wr.Write("--" + boundary + lineSeparator);

					// An empty FileName sends a plain form field; a null one is not equal to ""
					// and still gets a filename attribute.
					if (o.FileName != "")
					{
						wr.Write("Content-Disposition: form-data; name=\"{0}\"; filename=\"{1}\"{2}",
							o.FieldName, o.FileName, lineSeparator);
					}
					else
					{
						wr.Write("Content-Disposition: form-data; name=\"{0}\"{1}", o.FieldName, lineSeparator);
					}

					wr.Write("Content-Type: application/octet-stream" + lineSeparator + lineSeparator);
					// The writer must be flushed before the raw bytes go into the same
					// MemoryStream, or the headers would land after the content.
					wr.Flush();
					pDataStream.Write(o.Contents, 0, o.Contents.Length);
					wr.Write(lineSeparator);
				}
			}

			wr.Write("--{0}--{1}", boundary, lineSeparator);
			wr.Flush();

			// The whole body is built in memory first so that ContentLength is known before the
			// request stream is opened.
			req.ContentLength = pDataStream.Length;

			using (Stream stream = req.GetRequestStream())
			{
				pDataStream.WriteTo(stream);
			}

			pDataStream.Close();

			HttpWebResponse rep = req.GetResponse() as HttpWebResponse;
			// The response charset wins; otherwise the Content-Type header is checked, and the
			// default system encoding is kept if the name is unknown.
			Encoding enc = Encoding.Default;
			if (rep.CharacterSet != "") {
				enc = Encoding.GetEncoding(rep.CharacterSet);
			}else{
				string contenttype = rep.GetResponseHeader("Content-Type");

				try{
					if (contenttype != null && contenttype.IndexOf("charset=") >= 0) {
						enc = Encoding.GetEncoding(contenttype.Substring(contenttype.IndexOf("charset=") + "charset=".Length));
					}
				} catch {}
			}

			StreamReader sr = new StreamReader(rep.GetResponseStream(), enc);
			string data = sr.ReadToEnd();
			sr.Close();
			rep.Close();
			return data;
		}
	}
}
