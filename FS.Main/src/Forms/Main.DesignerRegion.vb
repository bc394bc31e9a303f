Namespace Forms

	Partial Public Class Main
		Inherits System.Windows.Forms.Form

#Region " Windows Form Designer Generated Code "

#End Region

	End Class

End Namespace
