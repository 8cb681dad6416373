Option Strict Off
Option Explicit On 
Imports QuartzTypeLib
Partial Public Class Demo
	Inherits System.Windows.Forms.Form
#Region " windows form designer generated code "
#End Region

End Class
