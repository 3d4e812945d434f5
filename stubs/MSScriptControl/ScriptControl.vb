' Stand-in for MSScriptControl.ScriptControl, the COM script host that 006's FieldsMod.vb uses to
' work out the {Ev(...)} and {If(...)} fields of its templates. There is no COM here, so this
' evaluates VBScript expressions itself (see Evaluator.vb): literals, operators, built-in
' functions and the functions AddCode defines. Language and UseSafeSubset are kept as set.

Public Class ScriptControl
    Private ReadOnly Engine As New Evaluator

    Public Property Language As String = ""
    Public Property UseSafeSubset As Boolean

    ''' <summary> The last error; Number is 0 when the last call succeeded. </summary>
    Public ReadOnly Property [Error] As New [Error]

    ''' <summary> Adds the functions of a piece of script for later calls. </summary>
    Public Sub AddCode(Code As String)
        Run(Sub() Engine.AddCode(Code))
    End Sub

    ''' <summary> Works out an expression and returns its value. </summary>
    Public Function Eval(Expression As String) As Object
        Dim Result As Object = Nothing
        Run(Sub() Result = Engine.Eval(Expression))
        Return Result
    End Function

    Private Sub Run(Action As Action)
        [Error].Clear()
        Try
            Action()
        Catch ex As ScriptException
            [Error].Number = ex.Number
            [Error].Description = ex.Message
            [Error].Column = ex.Column
            [Error].Text = ex.Source
            Throw
        End Try
    End Sub
End Class

''' <summary> Where and why the last script call failed. </summary>
Public Class [Error]
    Public Property Number As Integer
    Public Property Description As String = ""
    Public Property Column As Integer
    Public Property Line As Integer
    Public Property Text As String = ""

    Public Sub Clear()
        Number = 0
        Description = ""
        Column = 0
        Line = 0
        Text = ""
    End Sub
End Class
