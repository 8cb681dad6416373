Imports QuartzTypeLib

Partial Public Class Demo
    Inherits System.Windows.Forms.Form

#Region "Windows Designer Generated Code"

#End Region

End Class
