' Declares a parameterless Sub delegate type, IFDatenVerarbeiten, nested in the partial form class
' Haupt.
Partial Public Class Haupt
    Inherits System.Windows.Forms.Form

    Delegate Sub IFDatenVerarbeiten()

End Class
