' Builds the ADO commands that delete and write rows of this entity. GetDeleteCommand binds only
' Num_ApPlan. CreateParameters fills the insert and update commands with all seven columns.
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Public Partial MustInherit Class _AprovacaoPlanejamento

	Inherits SqlClientEntity

	''' <summary>
	''' The DELETE text comes after the declarations that CriaDeclaracaoParametros builds from the
	''' one appended parameter. Its WHERE condition comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim updt_Command As UAUADODB.Command = New UAUADODB.Command()
		Dim columns As StringBuilder = New StringBuilder()

		updt_Command.CommandType = CommandTypeEnum.adCmdText

		updt_Command.Parameters.Append(Parameters.Num_ApPlan)
		updt_Command.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(updt_Command)
		updt_Command.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return updt_Command
	End Function

	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.NumSap_ApPlan)
		cmd.Parameters.Append(Parameters.UsrAprov_ApPlan)
		cmd.Parameters.Append(Parameters.DataAprov_ApPlan)
		cmd.Parameters.Append(Parameters.CodCargo_ApPlan)
		cmd.Parameters.Append(Parameters.CodDep_ApPlan)
		cmd.Parameters.Append(Parameters.NumJusAprov_ApPlan)
		' The key goes last. GetInsertCommand skips it by name and marks it as output.
		cmd.Parameters.Append(Parameters.Num_ApPlan)

	End Sub

End Class
