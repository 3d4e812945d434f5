Imports System.ComponentModel
Imports System.Data.SqlTypes
Imports System.Net.Mail
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Xml.Serialization
Imports GarteFen.Extensions

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class Options2Dlg : Inherits HForm
#Region "Winform Designer"
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This is a ToolStripDropDownButton, so it does not implement IButtonControl and has no
    ''' DialogResult property. It cannot be set as the form's AcceptButton, and clicking it does not
    ''' close a modal dialog unless code does so.
    ''' </summary>
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    ''' <summary>
    ''' For the same reason as BtnSave, this cannot be the form's CancelButton, and clicking it sets
    ''' no DialogResult by itself.
    ''' </summary>
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TxtHostFilter As GarteFen.Extensions.InputBox
    Friend WithEvents TblExpress As HTMLTable
    Friend WithEvents TblDomains As HTMLList
    Friend WithEvents BtnExCredentials As System.Windows.Forms.Button
#End Region
    
#Region "Locals"

    ''' <summary>
    ''' Which Settings page in LoadSubscription?
    ''' </summary>
    Friend GroupName As String

    ''' <summary>
    ''' Which settings Tab in LoadSubscription?
    ''' </summary>
    Friend TabName As String

    ''' <summary>
    ''' Must return by setting NotifyChange by user action ONLY
    ''' </summary>
    Friend Change As NotifyChangeEnum

    ''' <summary>
    ''' Record of loaded options values
    ''' </summary>
    Private LoadedValues As String

#End Region

End Class
