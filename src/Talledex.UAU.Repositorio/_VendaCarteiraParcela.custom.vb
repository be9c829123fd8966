Option Strict On
Option Explicit On
Imports Talledex.UAU.DAL

Partial Public Class _VendaCarteiraParcela
	
End Class
