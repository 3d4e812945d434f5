Imports System.Windows.Forms
Imports System.Windows.Forms.Design

''' <summary>
''' Lets the ToolStrip designer offer this item in its item list.
''' </summary>
<ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.ToolStrip)>
Public Class TSIconTextBox
    Inherits ToolStripControlHost

    ' Events
    Public Event TypingStopped()
    Public Event ButtonClick(sender As Button, e As EventArgs)

    ' Properties
    Public Property AutoCompleteCustomSource As AutoCompleteStringCollection
    Public Property Bt1 As Button
    Public Property Bt2 As Button
    Public Property Bt3 As Button
    Public Property Icon As Label
    Public Property Text As String
        Get
            Return IconBox.Text
        End Get
        Set(value As String)
            IconBox.Text = value
        End Set
    End Property
    Public Property ToolTipText As String

    ' IconBox
    Private WithEvents IconBox As IconTextBox

    ' Methods
    Public Sub New()
        MyBase.New(New IconTextBox)
        IconBox = Control
        ' Button, label and collection properties refer to the inner box's own objects and Text
        ' passes through to the inner box, but ToolTipText is a string copied here, so setting it
        ' later does not reach the inner box.
        AutoCompleteCustomSource = IconBox.AutoCompleteCustomSource
        Bt1 = IconBox.bt1
        Bt2 = IconBox.bt2
        Bt3 = IconBox.bt3
        Icon = IconBox.Icon
        Text = IconBox.Text
        ToolTipText = IconBox.ToolTipText
    End Sub
    ''' <summary>
    ''' Re-raise the inner box's events so handlers can attach to the toolbar item.
    ''' </summary>
    Private Sub IconBox_TypingStopped() Handles IconBox.TypingStopped
        RaiseEvent TypingStopped()
    End Sub
    Private Sub IconBox_ButtonClick(sender As Button, e As EventArgs) Handles IconBox.ButtonClick
        RaiseEvent ButtonClick(sender, e)
    End Sub
End Class
