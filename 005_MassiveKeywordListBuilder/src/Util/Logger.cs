/*
 * Appends log entries to a file named by filename after the path that GetApplicationPath returns,
 * each entry an XML-like item holding a timestamp and a CDATA message, passed through doEncode
 * first. The three Log overloads only build the message text, prefixed with "IDEN:" and the
 * identifier, and all of them route into LogToFile.
 */
using System;
using System.IO;
using System.Windows.Forms;

namespace MassiveKeywordListBuilder.Util
{
	/// <summary>
	/// Summary description for Logger.
	/// </summary>
	public class Logger
	{
		private static bool do_encode=true;
		private static string filename="mkl.dat";
		public Logger()
		{
		}
		public static void Log(System.Exception ex, string identif)
		{
			LogToFile("IDEN:"+identif+"\r\n"+ex.Message+ "\r\n\r\n"+ ex.StackTrace);
		}
		public static void Log(System.Exception ex, string param, string identif)
		{
			LogToFile("IDEN:"+identif+"\r\n"+ex.Message+ "\r\n" + param+ "\r\n\r\n"+ ex.StackTrace);
		}
		public static void Log(string str, string identif)
		{
			LogToFile("IDEN:"+identif+"\r\n" + str);
		}
		public static void LogToFile(string str )
		{
			// Any failure in opening, writing or encoding is caught and dropped, so logging never
			// throws to the caller.
			try 
			{
				StreamWriter sr;

				KNSerializator kns=new KNSerializator();
				string mypath=kns.GetApplicationPath()+filename;

				// create an appending file output stream
				if(File.Exists(mypath))
				{
					FileInfo fi=new FileInfo(mypath);
					// reset file if it's bigger than 250 k
					if(fi.Length>256000)
					{
						sr=new StreamWriter(File.Create(mypath));
					}
					else
					{
						sr = File.AppendText(mypath);
					}
				}
				else
				{
					sr=new StreamWriter(File.Create(mypath));
				}

				StringWriter strWriter=new System.IO.StringWriter();

				strWriter.WriteLine("<item>");
				strWriter.Write("<time>");
				strWriter.Write(DateTime.Now.ToString());
				strWriter.WriteLine("</time>");
				strWriter.WriteLine("<msg><![CDATA[");
				strWriter.WriteLine(str);
				strWriter.WriteLine("]]></msg>");
				strWriter.WriteLine("</item>");
    
				// With do_encode set, the whole entry becomes one Base64 line, so its markup is
				// not readable in the file.
				sr.WriteLine(doEncode(strWriter.ToString()));
    
				sr.Close();
			}
			catch {}
		}

		private static string doEncode(string text)
		{
			if(do_encode)
			{
				// Letters are rotated first, then the text is turned into bytes with the system's
				// default code page and Base64-encoded.
				return Convert.ToBase64String(System.Text.Encoding.Default.GetBytes(my_Encode(text)));
			}
			else
				return text;
		}
		private static string my_Encode(string InputText)
		{
			
			int i;
			char c;
			int tempval;
			string TranslatedParameter="";
        
			for (i=0;i<InputText.Length;i++)
			{
				c = Convert.ToChar(InputText.Substring(i,1));
				tempval=System.Convert.ToInt32(c);
				// ASCII letters shift 13 places within their case, e.g. 'a' (97) becomes 'n' (110)
				// and 'N' (78) becomes 'A' (65); any other character passes unchanged.
				if (tempval >= 97 && tempval <= 109)
				{tempval+=13;}
				else if (tempval >= 110 && tempval <= 122)
				{tempval-=13;}
				else if (tempval >= 65 && tempval <= 77)
				{tempval+=13;}
				else if (tempval >= 78 && tempval <= 90)
				{tempval-=13;}
				TranslatedParameter += (char)tempval;
			}

			return TranslatedParameter;
		}

	}
}
