' Gives each Ctrlic instance its own ADO connection, which the constructor opens and then hands to
' the base as NotRecommendedConnection.
Imports Microsoft.VisualBasic
Imports System
Imports UAUADODB

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Ctrlic
	Inherits _Ctrlic
	
	Private ConexaoCtrLic As Connection
	
	Public Sub New()
		' The field is still Nothing on a new instance, so each construction creates a fresh
		' connection.
		If ConexaoCtrLic Is Nothing Then
			ConexaoCtrLic = New ConnectionClass
		End If
		
		If ConexaoCtrLic.State = ObjectStateEnum.adStateClosed Then
			Call DAL.UAUADODBUtil.OPENSqlConnection(ConexaoCtrLic, True, True)
		End If
		' ADO measures CommandTimeout in seconds, so commands here stop after 2 seconds.
		ConexaoCtrLic.CommandTimeout = 2
		Me.NotRecommendedConnection = ConexaoCtrLic
	End Sub
	
End Class
