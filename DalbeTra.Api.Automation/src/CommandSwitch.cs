namespace DalbeTra.Api.Automation
{
	using System;
	using System.Text;

	/// <summary>
	/// Structure used to describe a command switch. Immutable.
	/// </summary>
	public struct CommandSwitch
	{
		/// <summary>
		/// Creates a command switch description.
		/// </summary>
		/// <param name="name">String representing this switch.</param>
		/// <param name="description">Description of switch.</param>
		/// <param name="valueValidation">Validation of value</param>
		/// <param name="optional">True if switch is optional, false if required.</param>
		public CommandSwitch(string name, string description = null, CommandValueValidation valueValidation = CommandValueValidation.NotSupported, bool optional = true)
		{
			// A struct's parameterless default never runs this check, so only a default instance
			// can have a null Name; that is the one case where Empty can be true.
			if (string.IsNullOrEmpty(name))
				throw new CommandException("Command switch must have a Name.");

			Name = name;
			Description = description;
			ValueValidation = valueValidation;
			Optional = optional;
		}

		/// <summary>
		/// Name of switch (used internally)
		/// </summary>
		public string Name { get; }

		/// <summary>
		/// True if switch has neither a name nor a description
		/// </summary>
		public bool Empty => string.IsNullOrEmpty(Name + Description);

		/// <summary>
		/// Description of switch.
		/// </summary>
		public string Description { get; }

		/// <summary>
		/// Validation of value associated with the switch.
		/// </summary>
		public CommandValueValidation ValueValidation { get; }

		/// <summary>
		/// True if switch is optional, false if required.
		/// </summary>
		public bool Optional { get; }

		/// <summary>
		/// Provides a description of this switch.
		/// </summary>
		/// <returns>String describing this switch.</returns>
		public override string ToString()
		{
			// ValueValidation is printed by its enum member name, e.g. "x, optional=True, Value
			// Required".
			return $"{Name}, optional={Optional}, Value {ValueValidation}";
		}

		/// <summary>
		/// Generates a full description of this switch.
		/// </summary>
		/// <returns>String describing this switch and its purpose.</returns>
		public string Describe()
		{
			StringBuilder sb = new StringBuilder();
			sb.Append(Name);
			if (!Optional)
				sb.Append(", Mandatory");
			else
				sb.Append(", Optional");
			// NotSupported appends nothing, so a switch that takes no value shows only its name
			// and whether it is optional.
			if (ValueValidation == CommandValueValidation.Required)
				sb.Append(", Requires a value");
			else if (ValueValidation == CommandValueValidation.Supported)
				sb.Append(", Supports optional value");

			// A null Description concatenates as an empty string, so a mandatory switch "x" with
			// no description reads "x, Mandatory: ".
			sb.Append(": " + Description);
			return sb.ToString();
		}
	}
}
