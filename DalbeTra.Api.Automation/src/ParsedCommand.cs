using System;
using System.Collections.Generic;
using System.Linq;

namespace DalbeTra.Api.Automation
{
    /// <summary>
    /// One command of a command line: its name (--long-name or -c), its value and its switches (-switch[=value]).
    /// </summary>
    public class ParsedCommand
    {
        public ParsedCommand(string name, params ParsedCommandArg[] args)
        {
            Name = name;
            Args = args.ToList();
        }

        public string Name { get; }
        public string Value { get; set; }
        public bool HasValue => Value != null;
        public List<ParsedCommandArg> Args { get; }

        public bool HasArg(string name) => Args.Any(a => a.Name == name);

        public ParsedCommandArg GetArg(string name) => Args.FirstOrDefault(a => a.Name == name);

        /// <summary>
        /// The value of the switch, or defaultValue when the switch is missing or has no value.
        /// </summary>
        public string GetArgValue(string name, string defaultValue = null) => GetArg(name)?.Value ?? defaultValue;

        /// <summary>
        /// The switches the command does not declare, by member name: dashes are removed (-Member-Name => MemberName).
        /// </summary>
        public IDictionary<string, string> GetDynamicArgs()
        {
            var declared = SystemCommands.GetCommand(Name, false).SupportedArgs ?? new CommandSwitch[0];
            return Args.Where(a => !declared.Any(s => s.Name == a.Name)).ToDictionary(a => a.Name.Replace("-", ""), a => a.Value);
        }

        /// <summary>
        /// The command as it is typed, e.g. -P "C:\Projects" -name="My Project".
        /// </summary>
        public override string ToString() => Name + (HasValue ? " " + ParsedCommandArg.Quote(Value) : "") + string.Concat(Args.Select(a => " " + a));

        /// <summary>
        /// Splits the arguments of a command line into commands: "--name" and "-c" start a command, "-switch[=value]"
        /// (one dash, two characters or more) is a switch of the command before it, anything else is its value.
        /// </summary>
        public static ParsedCommand[] Parse(IEnumerable<string> args)
        {
            var commands = new List<ParsedCommand>();
            foreach (var arg in args)
            {
                var current = commands.LastOrDefault();
                if (arg.StartsWith("--") || (arg.StartsWith("-") && arg.Length == 2))
                    commands.Add(new ParsedCommand(arg));
                else if (current == null)
                    throw new AutomationException($"'{arg}' must follow a command, e.g. -p \"<project file path>\"; run -h for help.");
                else if (arg.StartsWith("-") && arg.Length > 2)
                {
                    var equal = arg.IndexOf('=');
                    current.Args.Add(equal < 0 ? new ParsedCommandArg(arg) : new ParsedCommandArg(arg.Substring(0, equal), arg.Substring(equal + 1)));
                }
                else if (current.HasValue)
                    throw new AutomationException($"Command '{current.Name}' has two values: '{current.Value}' and '{arg}'.");
                else
                    current.Value = arg;
            }
            return commands.ToArray();
        }
    }

    /// <summary>
    /// A switch of a command, with its optional value.
    /// </summary>
    public class ParsedCommandArg
    {
        public ParsedCommandArg(string name, string value = null)
        {
            Name = name;
            Value = value;
        }

        public string Name { get; }
        public string Value { get; set; }
        public bool HasValue => Value != null;

        public override string ToString() => HasValue ? Name + "=" + Quote(Value) : Name;

        internal static string Quote(string value) => value.Any(c => char.IsWhiteSpace(c) || c == '"') || value == "" ? "\"" + value.Replace("\"", "\\\"") + "\"" : value;
    }
}
