/*
 * Exception for automation failures, created with or without a message.
 */
using System;

namespace DalbeTra.Api.Automation
{
    public class AutomationException : Exception
    {
        public AutomationException() : base()
        {

        }

        public AutomationException(string message) : base(message)
        {

        }
    }
}
