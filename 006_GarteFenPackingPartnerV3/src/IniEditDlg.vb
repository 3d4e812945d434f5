''' <summary>
''' Edits one name and value of the settings file's ScriptAssets section (AssetEditDlg.EditIni).
''' </summary>
Friend Class IniEditDlg

End Class
