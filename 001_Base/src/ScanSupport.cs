using System;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;

// What only 001 lacks, written from its callers.

/// <summary>A running scan worker, as it reports itself to WorkerRegistry.</summary>
public interface IScanWorker
{
}

/// <summary>ScanWorker reports itself when it starts (a) and when it ends (b); nothing asks which workers run, so none is kept.</summary>
public static class WorkerRegistry
{
	public static void a(IScanWorker worker)
	{
	}

	public static void b(IScanWorker worker)
	{
	}
}

/// <summary>A WMI property value as text (null stays null).</summary>
public static class PropertyReader
{
	public static string a(object value)
	{
		return value == null ? null : Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture);
	}
}

/// <summary>Turns a [Serializable] object into text and back (binary formatter, base64).</summary>
public static class Serializer
{
	public static object a(string text)
	{
		using (MemoryStream stream = new MemoryStream(Convert.FromBase64String(text)))
			return new BinaryFormatter().Deserialize(stream);
	}

	public static string a(object value)
	{
		using (MemoryStream stream = new MemoryStream())
		{
			new BinaryFormatter().Serialize(stream, value);
			return Convert.ToBase64String(stream.ToArray());
		}
	}
}

/// <summary>The program's resource texts: they are not in the repository, so each is empty.</summary>
public static class State
{
	public static class Strings
	{
		public static string GetString(string name)
		{
			return string.Empty;
		}
	}
}

/// <summary>The argument of ArgsHandler (a3.cs); nothing uses either.</summary>
public class a3
{
}

/// <summary>What QueuedEventRunner asks of its items.</summary>
public interface IQueuedItem
{
	bool Enabled { get; }
	void Scan();
}

// `using INT;` is the Interfaces namespace under its short name (002 imports it as INT = Interfaces);
// nothing of it is used by these files. `using Utils;` likewise names nothing used here.
namespace INT
{
}

namespace Utils
{
}
