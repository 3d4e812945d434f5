using System;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Threading.Tasks;

using Xunit;

namespace GarteFenBackup.Tests;

// The backup program on a data folder of its own: ApplicationData is XDG_CONFIG_HOME under Mono,
// and the backup folder is set in settings.ini's [Backup] Folder, as 006's SetBackupFolder sets it.
public class BackupTests
{
	static readonly string Day = DateTime.Today.ToString("ddd");

	// Makes the data folder with settings.ini naming the backup folder; returns the config root.
	static string MakeData(out string Data, out string Backup)
	{
		string Root = Path.Combine(Path.GetTempPath(), "backup-" + Guid.NewGuid().ToString("N"));
		Data = Path.Combine(Root, "config", "GarteFen Software", "Packing Partner");
		Backup = Path.Combine(Root, "backup") + Path.DirectorySeparatorChar;
		Directory.CreateDirectory(Data);
		File.WriteAllText(Path.Combine(Data, "settings.ini"), $"[Backup]\r\nFolder={Backup}\r\n");
		return Root;
	}

	static void Write(string FilePath, string Text, DateTime Time)
	{
		Directory.CreateDirectory(Path.GetDirectoryName(FilePath)!);
		File.WriteAllText(FilePath, Text);
		File.SetLastWriteTime(FilePath, Time);
	}

	// Started as 006's Backup.vb starts it, it copies the newer files, sub-folders too, into
	// <backup folder>/<weekday>/, skips archive.records and leaves unchanged copies alone.
	[Fact]
	public void CopiesNewerFilesIntoWeekdayFolder()
	{
		string Root = MakeData(out string Data, out string Backup);
		string Copy = Path.Combine(Backup, Day);
		DateTime Now = DateTime.Now.AddMinutes(-1);
		Write(Path.Combine(Data, "current.records"), "new", Now);
		Write(Path.Combine(Copy, "current.records"), "old", Now.AddDays(-1));
		Write(Path.Combine(Data, "stored.records"), "changed", Now);
		Write(Path.Combine(Copy, "stored.records"), "unchanged", Now);
		Write(Path.Combine(Data, "archive.records"), "archive", Now);
		Write(Path.Combine(Data, "Layouts", "invoice.layout"), "layout", Now);

		string Exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "packing partner backup.exe");
		ProcessStartInfo Start = new("mono", $"\"{Exe}\" \"{Copy}\"") { UseShellExecute = false };
		Start.EnvironmentVariables["XDG_CONFIG_HOME"] = Path.Combine(Root, "config");
		Start.EnvironmentVariables["MONO_IOMAP"] = "all";
		using (Process P = Process.Start(Start)!)
		{
			P.WaitForExit();
			Assert.Equal(0, P.ExitCode);
		}

		Assert.Equal("new", File.ReadAllText(Path.Combine(Copy, "current.records")));
		Assert.Equal("unchanged", File.ReadAllText(Path.Combine(Copy, "stored.records")));
		Assert.Equal("layout", File.ReadAllText(Path.Combine(Copy, "Layouts", "invoice.layout")));
		Assert.True(File.Exists(Path.Combine(Copy, "settings.ini")));
		Assert.False(File.Exists(Path.Combine(Copy, "archive.records")));
		Directory.Delete(Root, true);
	}

	// A file still open for writing is waited for: copied once released within the limit, left
	// out when still locked after Wait.TimeOut (5) seconds. Mono keeps file locks within a process,
	// so the program runs here, in the test's process (WaitingCls's timer needs a display).
	[Fact]
	public void WaitsForLockedFilesUpToTheLimit()
	{
		string Root = MakeData(out string Data, out string Backup);
		Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Root, "config"));
		Write(Path.Combine(Data, "current.records"), "locked", DateTime.Now);
		Write(Path.Combine(Data, "stored.records"), "released", DateTime.Now);
		MethodInfo Main = Type.GetType("GarteFen.Backup.BackupMod, packing partner backup", true)!
			.GetMethod("Main", BindingFlags.Static | BindingFlags.NonPublic)!;

		Stopwatch Watch = Stopwatch.StartNew();
		using (File.Open(Path.Combine(Data, "current.records"), FileMode.Open, FileAccess.ReadWrite, FileShare.None))
		{
			FileStream Released = File.Open(Path.Combine(Data, "stored.records"), FileMode.Open, FileAccess.ReadWrite, FileShare.None);
			Task.Delay(1500).ContinueWith(t => Released.Dispose());
			Main.Invoke(null, null);
		}

		Assert.True(Watch.Elapsed.TotalSeconds >= 5);
		Assert.Equal("released", File.ReadAllText(Path.Combine(Backup, Day, "stored.records")));
		Assert.False(File.Exists(Path.Combine(Backup, Day, "current.records")));
		Directory.Delete(Root, true);
	}
}
