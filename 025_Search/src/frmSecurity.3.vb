Partial Public Class frmSecurity
	Inherits Global.GUI.cmpForm

End Class
