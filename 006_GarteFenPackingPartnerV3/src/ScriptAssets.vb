Namespace Global.GarteFen.Shared

    ''' <summary>
    ''' The script's assets: images and texts saved with the script (ScriptMod.ReadScript sets them,
    ''' AssetEditDlg edits them) and the values of the settings file's ScriptAssets section. The
    ''' compiled script reads each one by its name (CompileCls.NamedAssets).
    ''' </summary>
    Public Class ScriptAssets
        Friend Shared AssetImages As Image()
        Friend Shared AssetTexts As GarteFen.PackingPartnerV3.ScriptMod.TextStruct()

        ''' <summary> The image whose Tag is Name, or Nothing. </summary>
        Public Shared Function GetImage(Name As String) As Image
            If AssetImages IsNot Nothing Then
                For Each Img As Image In AssetImages
                    If CStr(Img.Tag) = Name Then Return Img
                Next
            End If
            Return Nothing
        End Function

        ''' <summary> The text whose Tag is Name, or "". </summary>
        Public Shared Function GetText(Name As String) As String
            If AssetTexts IsNot Nothing Then
                For Each Txt As GarteFen.PackingPartnerV3.ScriptMod.TextStruct In AssetTexts
                    If Txt.Tag = Name Then Return Txt.Text
                Next
            End If
            Return ""
        End Function

        ''' <summary> The value of Name in the settings file's ScriptAssets section. </summary>
        Public Shared Function GetSetting(Name As String) As String
            Return GarteFen.PackingPartnerV3.PublicMod.Ini.Str("ScriptAssets", Name)
        End Function
    End Class

    ''' <summary>
    ''' Marks a member as offered to scripts or not.
    ''' </summary>
    <AttributeUsage(AttributeTargets.All)>
    Public Class ScriptAvailableAttribute
        Inherits Attribute

        Public ReadOnly Property Available As Boolean

        Public Sub New(Available As Boolean)
            Me.Available = Available
        End Sub
    End Class
End Namespace
