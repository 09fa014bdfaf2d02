using System;

namespace TELROVIK
{
	/// <summary>
	/// Summary description for RegistrationException.
	/// </summary>
	public class RegistrationException:ApplicationException
	{
		public RegistrationException(string message):base(message)
		{
		}
	}
}
