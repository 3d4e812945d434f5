' Declares the designer-managed half of a partial form class that extends HForm: the dialog's
' controls plus a few state fields. Declaring the controls WithEvents lets methods of the class
' handle their events through Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class OptionsDlg
    Inherits GarteFen.HelpViewer.HForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents BtnSigClear As Button
    Friend WithEvents BtnSigBrowse As Button
    Friend WithEvents pnImage As Panel
    Friend WithEvents Label91 As Label
    Friend WithEvents SenderBtn As ToolStripButton
    Friend WithEvents PanelEx4 As Extensions.PanelEx
    Friend WithEvents Shipping_Holidays As TextBox
    Friend WithEvents Label93 As Label
    Friend WithEvents Label92 As Label
    Friend WithEvents Label94 As Label
    Friend WithEvents TxtVATNo As TextBox
    Friend WithEvents LstVATNos As ListBox
    Friend WithEvents LnkVATNos As LinkLabel
    Friend WithEvents BtnViewTraffic As Button
    Friend WithEvents PackingList_CodeTable As CheckBox
    Friend WithEvents Options_SortArchive As CheckBox

    ''' <summary>
    ''' The $ type character makes GroupName and TabName String fields, and Friend access lets any
    ''' code in the same assembly read or set them.
    ''' </summary>
    Friend GroupName$
    Friend TabName$
    Friend Change As NotifyChangeEnum
    Private LoadedValues As String
End Class
