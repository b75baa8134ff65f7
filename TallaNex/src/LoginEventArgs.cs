/*
 * Event arguments carrying a login name and password as settable strings, both null until
 * assigned.
 */
using System;

namespace TallaNex
{
	public class LoginEventArgs : EventArgs
	{
		public string Login { get; set; }
		public string Password { get; set; }
		public LoginEventArgs() : base() { }
	}

}
