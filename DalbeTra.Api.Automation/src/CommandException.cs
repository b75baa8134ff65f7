/*
 * Internal base exception for command errors, created with or without a message.
 */
using System;

namespace DalbeTra.Api.Automation
{
    class CommandException : Exception
    {
        public CommandException()
        {

        }

        public CommandException(string message) : base(message)
        {

        }
    }
}
