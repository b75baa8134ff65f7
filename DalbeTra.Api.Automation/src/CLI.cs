using DalbeTra.Api.Gui;
using System;
using System.Linq;
using System.Reflection;

namespace DalbeTra.Api.Automation
{
    /// <summary>
    /// The automation program: <c>DalbeTra.Api.Automation.exe "&lt;ViewerName [Feature] [Version]&gt;" &lt;commands…&gt;</c>.
    /// The viewer is found through the CommandViewers files (<see cref="ViewerInfo"/>), the commands are checked against
    /// the registry (with the viewer's own commands), then the viewer's entry point runs them, handing them back to
    /// <see cref="ExecuteCommands"/> with its controller. The viewer named "CLI" runs them here, on a <see cref="CLIViewer"/>.
    /// </summary>
    public static class CLI
    {
        [STAThread]
        public static int Main(string[] args)
        {
            try
            {
                if (args.Length == 0)
                    throw new AutomationException("The first argument must be the name of the viewer, e.g. \"DalbeTra\" -h. " +
                        "For reference, registered viewers are:\r\n  - " + string.Join("\r\n  - ", ViewerInfo.GetCommandViewers().Select(v => v.PrintName())));
                var commands = args.Skip(1).ToArray();

                var cliViewer = new CLIViewer();
                if (args[0] == cliViewer.Name)
                {
                    using (var controller = new DalbeTraController(cliViewer))
                        ExecuteCommands(commands, controller);
                    return 0;
                }

                var viewer = ViewerInfo.GetExecutionViewer(args[0]);
                if (viewer.ViewerCommands != null)
                    foreach (var cmd in viewer.ViewerCommands) SystemCommands.RegisterViewerCommand(cmd);
                // All commands are checked before the viewer starts, so a bad one runs none.
                foreach (var cmd in ParsedCommand.Parse(commands)) SystemCommands.GetCommand(cmd, true);

                Log($"Launching viewer '{viewer}'...", LogSeverity.Info);
                var entryPoint = Assembly.LoadFrom(viewer.CommandPath).GetType(viewer.ViewerTypeName).GetMethod(viewer.EntryPoint);
                entryPoint.Invoke(null, new object[] { viewer.CompleteName, commands });
                return 0;
            }
            catch (Exception ex)
            {
                Log((ex as TargetInvocationException)?.InnerException?.Message ?? ex.Message, LogSeverity.Error);
                return 1;
            }
        }

        /// <summary>
        /// Parses the commands, checks them all, then runs them in order on the context.
        /// </summary>
        public static void ExecuteCommands(string[] args, DalbeTraController context)
        {
            var parsed = ParsedCommand.Parse(args);
            var commands = parsed.Select(c => SystemCommands.GetCommand(c, true)).ToArray();
            for (int i = 0; i < parsed.Length; i++)
                commands[i].Execute(parsed[i], context);
        }

        /// <summary>
        /// Writes "time|Severity|message" on the console, the form a viewer's own process relays back
        /// (e.g. NavisworksCli.LogOutput).
        /// </summary>
        public static void Log(string message, LogSeverity severity)
        {
            switch (severity)
            {
                case LogSeverity.Critical:
                case LogSeverity.Error: Console.ForegroundColor = ConsoleColor.Red; break;
                case LogSeverity.Warning: Console.ForegroundColor = ConsoleColor.Yellow; break;
                case LogSeverity.Success: Console.ForegroundColor = ConsoleColor.Green; break;
                case LogSeverity.Verbose: Console.ForegroundColor = ConsoleColor.DarkGray; break;
            }
            Console.WriteLine($"{DateTime.Now:HH:mm:ss}|{severity}|{message}");
            Console.ResetColor();
        }
    }
}
