// Stands in for the Windows shell's shell-link contract (IShellLinkA + IPersistFile) that ShortcutFile (001)
// drives through COM: the interfaces and the types of their arguments, with the members ShortcutFile calls.
// No shell-link object stands behind them: ShortcutFile makes one from a class id that is hidden in the code
// (blank), and there is no COM here to look a class id up.
using System.Text;

/// <summary>The shell-link contract that ShortcutFile uses (the members it calls).</summary>
public static class ShellInterop
{
	public interface IShellLinkA
	{
		void GetArguments(StringBuilder pszArgs, int cchMaxPath);
		void SetArguments(string pszArgs);
		void GetDescription(StringBuilder pszName, int cchMaxName);
		void SetDescription(string pszName);
		void GetIconLocation(StringBuilder pszIconPath, int cchIconPath, ref int piIcon);
		void SetIconLocation(string pszIconPath, int iIcon);
		void GetPath(StringBuilder pszFile, int cchMaxPath, out FindData pfd, PathFlags fFlags);
		void SetPath(string pszFile);
		void GetShowCmd(ref int piShowCmd);
		void SetShowCmd(int iShowCmd);
		void GetWorkingDirectory(StringBuilder pszDir, int cchMaxPath);
		void SetWorkingDirectory(string pszDir);
	}

	public interface IPersistFile
	{
		void Load(string pszFileName, int dwMode);
		void Save(string pszFileName, bool fRemember);
	}

	/// <summary>What GetPath tells of the target besides its path (ShortcutFile reads none of it).</summary>
	public struct FindData
	{
	}

	public enum PathFlags
	{
		Default = 0
	}
}
