/*
 * Event payload that holds one parsed command, set once at construction.
 */
namespace DalbeTra.Api.Automation
{
    public class AddCommantEventArgs
    {
        public AddCommantEventArgs(ParsedCommand c)
        {
            Command = c;
        }

        public ParsedCommand Command { get; }
    }
}
