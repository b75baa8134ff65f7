namespace DalbeTra.Api.Automation
{
    public static class CommandExtensions
    {
        public static bool IsCommand(this string commandName, string targetCommand)
        {
            // Looks up commandName through SystemCommands, then reports whether that command also
            // answers to targetCommand under either of its names.
            return SystemCommands.GetCommand(commandName, false).HasName(targetCommand);
        }
    }
}
