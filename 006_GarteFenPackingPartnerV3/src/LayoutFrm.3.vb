Partial Public Class LayoutFrm
    Inherits TabForm

End Class
