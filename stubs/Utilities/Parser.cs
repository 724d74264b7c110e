// Stand-in: a small replacement for the command-line parser the project was written against,
// holding only what CommandLineArguments uses. Written from its callers.
using System;
using System.Collections;
using System.IO;
using System.Reflection;

namespace Utilities
{
	/// <summary>
	/// Fills the [CommandLineArgument] fields of an object from an argument array.
	/// Switches start with '-' or '/': a bool switch is "-b" (or "-b+", "-b-"), any other takes
	/// "-name:value" or "-name value". A string[] field collects every value given and is an empty
	/// array when the switch is absent.
	/// </summary>
	public sealed class Parser
	{
		private Parser()
		{
		}

		/// <summary>
		/// Returns false, after writing each problem to errors, when an argument is unknown,
		/// repeated against its type, lacks a value, or a Required switch is missing.
		/// </summary>
		public static bool ParseArguments(string[] args, object destination, TextWriter errors)
		{
			Hashtable switches = new Hashtable();
			Hashtable seen = new Hashtable();
			Hashtable lists = new Hashtable();
			FieldInfo[] fields = destination.GetType().GetFields(BindingFlags.Public | BindingFlags.Instance);
			foreach (FieldInfo field in fields)
			{
				CommandLineArgumentAttribute a = (CommandLineArgumentAttribute)Attribute.GetCustomAttribute(field, typeof(CommandLineArgumentAttribute));
				if (a == null)
					continue;
				switches[(a.LongName != null ? a.LongName : field.Name).ToLower()] = field;
				if (a.ShortName != null)
					switches[a.ShortName.ToLower()] = field;
				if (field.FieldType.IsArray)
					lists[field] = new ArrayList();
			}

			bool ok = true;
			for (int i = 0; i < args.Length; i++)
			{
				string arg = args[i];
				if (arg.Length < 2 || (arg[0] != '-' && arg[0] != '/'))
				{
					errors.WriteLine("Unrecognized argument '{0}'.", arg);
					ok = false;
					continue;
				}
				string name = arg.Substring(1);
				string value = null;
				int colon = name.IndexOf(':');
				if (colon >= 0)
				{
					value = name.Substring(colon + 1);
					name = name.Substring(0, colon);
				}
				else if (name.EndsWith("+") || name.EndsWith("-"))
				{
					value = name.EndsWith("+") ? "true" : "false";
					name = name.Substring(0, name.Length - 1);
				}

				FieldInfo field = (FieldInfo)switches[name.ToLower()];
				if (field == null)
				{
					errors.WriteLine("Unknown switch '{0}'.", arg);
					ok = false;
					continue;
				}
				if (value == null)
				{
					if (field.FieldType == typeof(bool))
						value = "true";
					else if (i + 1 < args.Length)
						value = args[++i];
					else
					{
						errors.WriteLine("Switch '{0}' needs a value.", arg);
						ok = false;
						continue;
					}
				}

				CommandLineArgumentType type = GetAttribute(field).Type;
				if (field.FieldType.IsArray)
				{
					ArrayList list = (ArrayList)lists[field];
					if ((type & CommandLineArgumentType.Unique) != 0 && list.Contains(value))
					{
						errors.WriteLine("Duplicate value '{0}' for switch '{1}'.", value, name);
						ok = false;
						continue;
					}
					list.Add(value);
				}
				else
				{
					if (seen.ContainsKey(field) && (type & CommandLineArgumentType.Multiple) == 0)
					{
						errors.WriteLine("Switch '{0}' may be given only once.", name);
						ok = false;
						continue;
					}
					try
					{
						field.SetValue(destination, field.FieldType == typeof(bool) ? (object)bool.Parse(value) : value);
					}
					catch (FormatException)
					{
						errors.WriteLine("'{0}' is not a valid value for switch '{1}'.", value, name);
						ok = false;
						continue;
					}
				}
				seen[field] = true;
			}

			foreach (FieldInfo field in fields)
			{
				CommandLineArgumentAttribute a = GetAttribute(field);
				if (a == null)
					continue;
				if (field.FieldType.IsArray)
				{
					ArrayList list = (ArrayList)lists[field];
					field.SetValue(destination, list.ToArray(field.FieldType.GetElementType()));
				}
				if ((a.Type & CommandLineArgumentType.Required) != 0 && !seen.ContainsKey(field))
				{
					errors.WriteLine("Missing required switch '-{0}'.", a.LongName != null ? a.LongName : field.Name);
					ok = false;
				}
			}
			return ok;
		}

		private static CommandLineArgumentAttribute GetAttribute(FieldInfo field)
		{
			return (CommandLineArgumentAttribute)Attribute.GetCustomAttribute(field, typeof(CommandLineArgumentAttribute));
		}
	}
}
