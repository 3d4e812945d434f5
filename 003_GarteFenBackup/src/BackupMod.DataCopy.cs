using System.IO;
using System.Linq;

namespace GarteFen.Backup;

static partial class BackupMod
{
	// Copies the data folder and its sub-folders into the weekday folder in the same layout, which
	// RecoverBackupDlg restores to the data folder.
	static void BackupData()
	{
		DirectoryInfo Data = new(GarteFen.PackingPartnerV3.FileMod.DataFolder);
		if (!Data.Exists)
			return;
		string Root = GarteFen.PackingPartnerV3.ExtensionMod.PathEnd(Data.FullName, "");
		foreach (DirectoryInfo Source in Data.GetDirectories("*", SearchOption.AllDirectories).Prepend(Data))
		{
			string Dest = Folder + GarteFen.PackingPartnerV3.ExtensionMod.PathEnd(Source.FullName, "").Substring(Root.Length);
			FileInfo[] Copies = Directory.CreateDirectory(Dest).GetFiles();
			foreach (FileInfo SrcFile in Source.GetFiles())
				if (!Excluded(SrcFile.Name))
					CopyBackup(SrcFile, FirstFile(Copies, SrcFile.Name), Dest);
		}
	}

	// True once the file can be opened for reading, trying once a second for up to Wait.TimeOut
	// seconds while the program is still writing it.
	static bool WaitLocked(FileInfo SrcFile)
	{
		for (int Second = 0; ; Second++)
		{
			try
			{
				using (SrcFile.Open(FileMode.Open, FileAccess.Read, FileShare.Read))
					return true;
			}
			catch (IOException) when (Second < Wait.TimeOut)
			{
				Wait.Pause(1);
			}
			catch (IOException)
			{
				return false;
			}
		}
	}
}
