/*
 * Accepts a server certificate only when the reported problem code is zero, and rejects it on any
 * other value.
 */
using System.Net;

namespace MassiveKeywordListBuilder.Util
{
	/// <summary>
	/// Summary description for MyCertificate.
	/// </summary>
	public class MyCertificateValidation : System.Net.ICertificatePolicy
	{
		public static bool DefaultValidate = true;
		public bool CheckValidationResult(ServicePoint sp,System.Security.Cryptography.X509Certificates.X509Certificate cert, WebRequest request, int problem)
		{
			return problem == 0;
		}
	}
}
