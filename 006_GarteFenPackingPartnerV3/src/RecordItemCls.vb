''' <summary>
''' Wraps one RecordMod.RecordStruct value in a class instance as its only field.
''' </summary>
Public Class RecordItemCls
    Public Record As RecordMod.RecordStruct
End Class
