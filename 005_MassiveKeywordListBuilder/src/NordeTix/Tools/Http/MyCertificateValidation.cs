namespace NordeTix.Tools.Http
{
	using System.Net;
	using System.Security.Cryptography.X509Certificates;

	/// <summary>
	/// Helpers for defining a certificate validation policy for the ClientWebRequest.
	/// </summary>
	public class MyCertificateValidation : ICertificatePolicy
	{
		/// <summary>
		/// The default policy accepts a certificate only when no problem code is reported.
		/// </summary>
		public static bool DefaultValidate = true;

		public MyCertificateValidation()
		{
		}

		/// <summary>
		/// Default certificate validation callback
		/// </summary>
		/// <returns><c>true</c> if certificate is valid, <c>false</c> otherwise</returns>
		public bool CheckValidationResult(ServicePoint sp, X509Certificate cert, WebRequest request, int problem)
		{
			return problem == 0;
		}
	}
}
