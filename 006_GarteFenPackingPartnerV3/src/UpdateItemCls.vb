''' <summary>
''' Wraps one DespatchMod.UpdateStruct value in a class instance as its only field.
''' </summary>
Public Class UpdateItemCls
    Public Update As DespatchMod.UpdateStruct
End Class
