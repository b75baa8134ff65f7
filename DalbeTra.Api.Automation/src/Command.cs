/*
 * Describes one command: its short and long names, category, help text, value rule, accepted named
 * arguments and the action to run against a controller. Validate checks a ParsedCommand against
 * this description: first the name, then the command value, then each supported argument, then any
 * unlisted arguments. Execute calls Validate in throwing mode before invoking the action, so the
 * action only sees commands that passed every check. Describe and ToString turn the description
 * into help and summary text, and GetTemplate builds a blank ParsedCommand from it.
 */
using DalbeTra.Api.Gui;

using System;
using System.Linq;
using System.Text;

namespace DalbeTra.Api.Automation
{
    public struct Command
    {
        public Command(string name, Action<ParsedCommand, DalbeTraController> action, string longName = null, string category = "Other",
            string description = null, string valueName = "Value", string valueInfo = null,
            CommandValueValidation valueValidation = CommandValueValidation.NotSupported,
            CommandSwitch[] supportedArgs = null, bool allowDynamicArgs = false)
        {
            // Construction fails only when both names are null or empty, so either Name or
            // LongName may still be null afterwards.
            if (String.IsNullOrEmpty(name) && String.IsNullOrEmpty(longName))
                throw new CommandException("Commands must have at least one Name.");
            Name = name;
            LongName = longName;
            Category = category;
            Description = description;
            ValueName = valueName;
            ValueInfo = valueInfo;
            ValueValidation = valueValidation;
            SupportedArgs = supportedArgs;
            AllowDynamicArgs = allowDynamicArgs;
            Action = action;
        }

        public string Name { get; }
        public string LongName { get; }
        public string Category { get; }

        public bool HasName(string name)
        {
            // String.Equals compares ordinally and case-sensitively, so "Help" does not match a
            // command named "help".
            return String.Equals(Name, name) || String.Equals(LongName, name);
        }

        public string Names
        {
            get
            {
                // Returns whichever name is set, or both as "LongName|Name"; for example, long
                // "help" and short "h" give "help|h".
                if (String.IsNullOrEmpty(Name)) return LongName;
                if (String.IsNullOrEmpty(LongName)) return Name;
                return LongName + "|" + Name;
            }
        }

        /// <summary>
        /// String concatenation treats null as empty, so this is true only when the name, long name
        /// and description are all null or empty.
        /// </summary>
        public bool IsEmpty { get { return String.IsNullOrEmpty(Name + LongName + Description); } }

        public string Description { get; }
        public string ValueName { get; }
        public string ValueInfo { get; }
        public CommandValueValidation ValueValidation { get; }
        public CommandSwitch[] SupportedArgs { get; }
        public bool AllowDynamicArgs { get; }
        public Action<ParsedCommand, DalbeTraController> Action { get; }

        /// <summary>
        /// This is default(Command): every property is null or false, so IsEmpty is true for it.
        /// </summary>
        public static Command Empty;

        /// <summary>
        /// With throwEx false, every exception raised inside the try block becomes a false result,
        /// including ones that do not come from validation.
        /// </summary>
        public bool Validate(ParsedCommand cmd, bool throwEx)
        {
            try
            {
                if (!HasName(cmd.Name))
                    throw new CommandValidationException("Invalid command name '" + cmd.Name + "', must be '" + LongName + "' or '" + Name + "'.");

                // NotSupported rejects a supplied value, Required rejects a missing one, and
                // Supported accepts either.
                if (cmd.HasValue)
                {
                    if (ValueValidation == CommandValueValidation.NotSupported)
                        throw new CommandValidationException("Command '" + cmd.Name +
                            "' does not support value ('" + cmd.Value + "' passed in).");
                }
                else
                {
                    if (ValueValidation == CommandValueValidation.Required)
                        throw new CommandValidationException("Command '" + cmd.Name + "' expects a value (" + cmd.Name + " \"value\")'.");
                }

                if (SupportedArgs != null)
                {
                    foreach (var arg in SupportedArgs)
                    {
                        // When cmd.Args is null the lookup yields null, so every non-optional
                        // supported argument is reported as missing.
                        var cmdArg = cmd.Args?.FirstOrDefault(x => arg.Name == x.Name);
                        if (cmdArg == null)
                        {
                            if (!arg.Optional) throw new CommandValidationException("Command '" + cmd.Name + "' requires argument '" + arg.Name + "'");
                        }
                        else
                        {
                            if (cmdArg.HasValue)
                            {
                                if (arg.ValueValidation == CommandValueValidation.NotSupported)
                                    throw new CommandValidationException("Argument '" + cmdArg.Name + "' of command '" + cmd.Name +
                                        "' does not support value ('" + cmd.Value + "' passed in).");
                            }
                            else
                            {
                                if (arg.ValueValidation == CommandValueValidation.Required)
                                    throw new CommandValidationException("Argument '" + cmdArg.Name + "' of command '" + cmd.Name + "' expects a value (i.e.: " + cmdArg.Name + "=\"value\")");
                            }
                        }
                    }
                }

                // With AllowDynamicArgs, arguments that are not listed are accepted without
                // checks. Otherwise each passed argument must appear in SupportedArgs, and if
                // there are no SupportedArgs, any argument fails.
                if (cmd.Args != null && !AllowDynamicArgs)
                {
                    foreach (var arg in cmd.Args)
                    {
                        if (SupportedArgs.IsNullOrEmpty() || !SupportedArgs.Any(x => x.Name == arg.Name))
                        {
                            throw new CommandValidationException("Command '" + cmd.Name + "' does not support argument '" + arg.Name + "'.");
                        }
                    }
                }


                return true;
            }
            catch
            {
                // A bare throw rethrows the original exception with its stack trace intact.
                if (throwEx) throw;
                return false;
            }
        }

        public void Execute(ParsedCommand cmd, DalbeTraController context)
        {
            // Validation throws on failure, so Action is never reached for an invalid command.
            Validate(cmd, true);
            Action(cmd, context);
        }

        public override string ToString()
        {
            // Example: names "help|h", value rule Required and two supported args produce "help|h,
            // Value Required args[2]".
            return String.Format("{0}, Value {1}{2}", Names, ValueValidation, 
                SupportedArgs.IsNullOrEmpty() ? "" : String.Format(" args[{0}]", SupportedArgs?.Count()));
        }

        public string Describe()
        {
            // Builds a header line with the name, the long name in parentheses, the value rule and
            // the description. It then adds the value info, one indented line per argument and a
            // dynamic-argument note, each only when present.
            StringBuilder sb = new StringBuilder();

            sb.Append(Name);
            if (!String.IsNullOrEmpty(LongName)) sb.Append(" (" + LongName + ")");
            if (ValueValidation == CommandValueValidation.Required) sb.Append(", Requires a value");
            else if (ValueValidation == CommandValueValidation.Supported) sb.Append(", Supports optional value");
            sb.AppendLine(": " + Description);

            if (!String.IsNullOrEmpty(ValueInfo)) sb.AppendLine("Value: " + ValueInfo);

            if (!SupportedArgs.IsNullOrEmpty())
            {
                sb.AppendLine("Args:");
                foreach (var a in SupportedArgs)
                {
                    sb.AppendLine("  " + a.Describe());
                }
            }

            if (AllowDynamicArgs) sb.AppendLine("Allow dynamic args");

            return sb.ToString();
        }

        public ParsedCommand GetTemplate()
        {
            // LongName is preferred, and Name is used only when LongName is null; an empty
            // LongName is still chosen.
            var cmd = new ParsedCommand(LongName ?? Name);
            // Adds one value-less argument per supported argument, in declared order.
            if (!SupportedArgs.IsNullOrEmpty()) SupportedArgs.ToList().ForEach(a => cmd.Args.Add(new ParsedCommandArg(a.Name)));
            return cmd;
        }
    }
}
