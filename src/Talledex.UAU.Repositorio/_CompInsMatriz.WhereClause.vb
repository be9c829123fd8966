Partial Public MustInherit Class _CompInsMatriz
	
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause
        
	End Class
	
End Class
