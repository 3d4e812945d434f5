using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GarteFen.Backup;

static partial class BackupMod
{
	static string? Folder;

	static GarteFen.PackingPartnerV3.WaitingCls Wait = new();

	// Backup the database: just copy files if they are newer that the current backup.
	[STAThread]
	static internal void Main()
	{
		// This process has its own settings, so it reads settings.ini for the backup folder.
		GarteFen.PackingPartnerV3.PublicMod.Ini.LoadSettings();
		Folder = GarteFen.PackingPartnerV3.ExtensionMod.PathEnd(GarteFen.PackingPartnerV3.ExportMod.UserFolder("Backup", "Packing Partner V3 Backup"), "");
		// Ordinal compare above zero means any non-empty folder; an empty result skips the whole
		// backup.
		if (string.Compare(Folder, "", StringComparison.Ordinal) > 0)
		{
			// The abbreviated weekday gives seven rotating folders, so each weekday's copy is
			// overwritten the next week.
			Folder += GarteFen.PackingPartnerV3.ExtensionMod.PathEnd(Strings.Format(DateAndTime.Today, "ddd"), "");
			BackupData();
		}
	}

	static void CopyBackup(FileInfo SrcFile, FileInfo? DesFile, string Dest)
	{
		// Check to see if the Destination file is older than the source, or doesn't exist
		if (DesFile == null || DateTime.Compare(SrcFile.LastWriteTime, DesFile.LastWriteTime) > 0)
			// Source file is not locked, and can be copied
			if (WaitLocked(SrcFile))
				SrcFile.CopyTo(Dest + SrcFile.Name, true);
	}

	// Exclude the archive file from the backup.
	static bool Excluded(string File)
	{
		// Exact, case-sensitive match on the bare file name, so a differently cased name is still
		// copied.
		return File.Equals("archive.records");
	}

	static FileInfo? FirstFile(FileInfo[] Files, string Name)
	{
		FileInfo? Result;
		// First throws when no file matches; that case yields null, which CopyBackup treats as a
		// missing backup copy.
		try
		{ Result = Files.First(f => string.Compare(f.Name, Name, StringComparison.Ordinal) == 0); }
		catch (Exception)
		{
			Result = null;
		}

		return Result;
	}

	static string Hour(DateTime fDate)
		=> Conversions.ToString(fDate.Day) + " " + Conversions.ToString(fDate.Hour);
}
