/*
 * Command exception thrown by Validate when a parsed command breaks its command's rules.
 */
namespace DalbeTra.Api.Automation
{
    class CommandValidationException : CommandException
    {
        public CommandValidationException()
        {

        }

        public CommandValidationException(string message) : base(message)
        {

        }
    }
}
