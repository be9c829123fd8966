' Adds validation and Info-based write, delete and read-back operations to the
' ReconhecimentoControleFinanceiro entity. Insert and Alter validate an Info and pass it to the
' base class. AddNew validates it and copies it into a row of the loaded recordset, reusing the
' row its key lookup lands on when there is one. Delete removes the record by its five key columns
' through the base class, then removes the matching loaded row between calls that save and restore
' the recordset position. GetInfoData works the other way, copying the current row out into a new
' Info.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports UAUADODB
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ReconhecimentoControleFinanceiro
	Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Single validation entry point for AddNew, Insert and Alter. It forwards to
    ''' ValidaDadosNotNull, and the bare Throw in its handler passes any exception up unchanged,
    ''' with its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objReconhecimentoControleFinanceiroInfo As ReconhecimentoControleFinanceiroInfo)
        Try
            ValidaDadosNotNull(objReconhecimentoControleFinanceiroInfo)
        Catch ex As Exception

            Throw

        End Try
    End Sub
	Private Sub ValidaDELETE(ByVal BancoEs_rcf As Int16, ByVal ContaEs_rcf As String, ByVal EmpresaEs_rcf As Int16, ByVal EntSaiEs_rcf As Byte, ByVal NumEs_rcf As Int32)
		
	End Sub

	''' <summary>
	''' Collects the names of every required column missing on the Info and raises one
	''' ExceptionValoresInvalidos listing all of them, instead of stopping at the first. Only
	''' ContaEs_rcf, UsrCad_rcf and DataCad_rcf are checked. The numeric key columns are value types
	''' and cannot be Nothing, and the optional columns are not looked at here.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objReconhecimentoControleFinanceiroInfo As ReconhecimentoControleFinanceiroInfo)
		' Each failing check appends the column name plus a comma, so a non-empty list always ends
		' with a trailing comma.
		Dim CamposInvalidos As String = ""
		Try
			If objReconhecimentoControleFinanceiroInfo.ContaEs_rcf Is Nothing Then
				CamposInvalidos &= "ContaEs_rcf,"
			End If

			If objReconhecimentoControleFinanceiroInfo.UsrCad_rcf Is Nothing Then
				CamposInvalidos &= "UsrCad_rcf,"
			End If

			If objReconhecimentoControleFinanceiroInfo.DataCad_rcf = "#12:00:00 AM#" Then
				CamposInvalidos &= "DataCad_rcf,"
			End If


           
			' Example: an Info with ContaEs_rcf and UsrCad_rcf both Nothing, and a DataCad_rcf
			' that passes its check, arrives here with "ContaEs_rcf,UsrCad_rcf,", and the
			' exception carries that text. When nothing is missing the string stays empty and no
			' exception is raised.
			If CamposInvalidos <> "" Then Throw New ExceptionValoresInvalidos("", CamposInvalidos)
		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Stages the Info's values in a row of the loaded recordset. Validation runs before any row is
	''' added or changed, so an Info that fails validation leaves the recordset as it was. When rows
	''' are loaded, FindByPrimaryKey is tried first, so that a key already present is written over
	''' rather than added a second time. A new row is appended only when the lookup leaves
	''' DefaultView at EOF.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objReconhecimentoControleFinanceiroInfo As ReconhecimentoControleFinanceiroInfo)
		Try
			ValidaDados(objReconhecimentoControleFinanceiroInfo)
			If Not MyBase.RowCount = 0 Then
				Me.FindByPrimaryKey(objReconhecimentoControleFinanceiroInfo)
				If MyBase.DefaultView.EOF Then MyBase.AddNew()
			Else
				' With no rows loaded there is nothing to search, so a new row is added straight
				' away.
				MyBase.AddNew()
			End If

			' The five key columns and ControleFinanceiroReconhecido_rcf are copied as they are,
			' with no null check.
			Me.EmpresaEs_rcf = objReconhecimentoControleFinanceiroInfo.EmpresaEs_rcf
			Me.BancoEs_rcf = objReconhecimentoControleFinanceiroInfo.BancoEs_rcf
			Me.ContaEs_rcf = objReconhecimentoControleFinanceiroInfo.ContaEs_rcf
			Me.NumEs_rcf = objReconhecimentoControleFinanceiroInfo.NumEs_rcf
			Me.EntSaiEs_rcf = objReconhecimentoControleFinanceiroInfo.EntSaiEs_rcf
			Me.ControleFinanceiroReconhecido_rcf = objReconhecimentoControleFinanceiroInfo.ControleFinanceiroReconhecido_rcf
			' Every optional column below follows this pattern. If the Info marks the column null,
			' the row's column is set null instead of receiving the Info's default value. A row
			' reused from the lookup above therefore loses its old value there too.
			If objReconhecimentoControleFinanceiroInfo.IsColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().NumRJO_rcf) Then
				MyBase.SetColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().NumRJO_rcf)
			Else
				Me.NumRJO_rcf = objReconhecimentoControleFinanceiroInfo.NumRJO_rcf
			End If

			If objReconhecimentoControleFinanceiroInfo.IsColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().VendaParcelaGerada_rcf) Then
				MyBase.SetColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().VendaParcelaGerada_rcf)
			Else
				Me.VendaParcelaGerada_rcf = objReconhecimentoControleFinanceiroInfo.VendaParcelaGerada_rcf
			End If

			If objReconhecimentoControleFinanceiroInfo.IsColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().EmpVendaOrigem_rcf) Then
				MyBase.SetColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().EmpVendaOrigem_rcf)
			Else
				Me.EmpVendaOrigem_rcf = objReconhecimentoControleFinanceiroInfo.EmpVendaOrigem_rcf
			End If

			If objReconhecimentoControleFinanceiroInfo.IsColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().ObraVendaOrigem_rcf) Then
				MyBase.SetColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().ObraVendaOrigem_rcf)
			Else
				Me.ObraVendaOrigem_rcf = objReconhecimentoControleFinanceiroInfo.ObraVendaOrigem_rcf
			End If

			If objReconhecimentoControleFinanceiroInfo.IsColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().NumVendaOrigem_rcf) Then
				MyBase.SetColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().NumVendaOrigem_rcf)
			Else
				Me.NumVendaOrigem_rcf = objReconhecimentoControleFinanceiroInfo.NumVendaOrigem_rcf
			End If

			If objReconhecimentoControleFinanceiroInfo.IsColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().EmpVendaGerada_rcf) Then
				MyBase.SetColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().EmpVendaGerada_rcf)
			Else
				Me.EmpVendaGerada_rcf = objReconhecimentoControleFinanceiroInfo.EmpVendaGerada_rcf
			End If

			If objReconhecimentoControleFinanceiroInfo.IsColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().ObraVendaGerada_rcf) Then
				MyBase.SetColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().ObraVendaGerada_rcf)
			Else
				Me.ObraVendaGerada_rcf = objReconhecimentoControleFinanceiroInfo.ObraVendaGerada_rcf
			End If

			If objReconhecimentoControleFinanceiroInfo.IsColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().NumVendaGerada_rcf) Then
				MyBase.SetColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().NumVendaGerada_rcf)
			Else
				Me.NumVendaGerada_rcf = objReconhecimentoControleFinanceiroInfo.NumVendaGerada_rcf
			End If

			If objReconhecimentoControleFinanceiroInfo.IsColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().TipoParcVendaGerada_rcf) Then
				MyBase.SetColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().TipoParcVendaGerada_rcf)
			Else
				Me.TipoParcVendaGerada_rcf = objReconhecimentoControleFinanceiroInfo.TipoParcVendaGerada_rcf
			End If

			If objReconhecimentoControleFinanceiroInfo.IsColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().NumParcVendaGerada_rcf) Then
				MyBase.SetColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().NumParcVendaGerada_rcf)
			Else
				Me.NumParcVendaGerada_rcf = objReconhecimentoControleFinanceiroInfo.NumParcVendaGerada_rcf
			End If

			If objReconhecimentoControleFinanceiroInfo.IsColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().NumParcGerVendaGerada) Then
				MyBase.SetColumnNull(objReconhecimentoControleFinanceiroInfo.ColumnNames().NumParcGerVendaGerada)
			Else
				Me.NumParcGerVendaGerada = objReconhecimentoControleFinanceiroInfo.NumParcGerVendaGerada
			End If

			' UsrCad_rcf and DataCad_rcf, both required by ValidaDadosNotNull, are copied last
			' with no null check.
			Me.UsrCad_rcf = objReconhecimentoControleFinanceiroInfo.UsrCad_rcf
			Me.DataCad_rcf = objReconhecimentoControleFinanceiroInfo.DataCad_rcf

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Validates first and only then calls the base class Insert with the same Info, so an invalid
	''' Info throws before the base class sees it.
	''' </summary>
	Public Sub Insert(ByVal objReconhecimentoControleFinanceiroInfo As ReconhecimentoControleFinanceiroInfo)
		Try
			Me.ValidaDados(objReconhecimentoControleFinanceiroInfo)
			MyBase.Insert(objReconhecimentoControleFinanceiroInfo)
		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Same order as Insert: ValidaDados, then the base class Alter with the same Info. An invalid
	''' Info never reaches Alter.
	''' </summary>
	Public Sub Alter(ByVal objReconhecimentoControleFinanceiroInfo As ReconhecimentoControleFinanceiroInfo)
		Try
			Me.ValidaDados(objReconhecimentoControleFinanceiroInfo)
			MyBase.Alter(objReconhecimentoControleFinanceiroInfo)
		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Key-based overload. It packs the five key values into a fresh Info and defers to
	''' Delete(Info), so both overloads share one path. Only the key properties of that Info are
	''' set, and the rest keep whatever a new Info starts with.
	''' </summary>
	Public Sub Delete(ByVal BancoEs_rcf As Int16, ByVal ContaEs_rcf As String, ByVal EmpresaEs_rcf As Int16, ByVal EntSaiEs_rcf As Byte, ByVal NumEs_rcf As Int32)
        
		Try
			Me.ValidaDELETE(BancoEs_rcf, ContaEs_rcf, EmpresaEs_rcf, EntSaiEs_rcf, NumEs_rcf)
			Dim objReconhecimentoControleFinanceiroInfo As New ReconhecimentoControleFinanceiroInfo()
			objReconhecimentoControleFinanceiroInfo.EmpresaEs_rcf = EmpresaEs_rcf
			objReconhecimentoControleFinanceiroInfo.BancoEs_rcf = BancoEs_rcf
			objReconhecimentoControleFinanceiroInfo.ContaEs_rcf = ContaEs_rcf
			objReconhecimentoControleFinanceiroInfo.NumEs_rcf = NumEs_rcf
			objReconhecimentoControleFinanceiroInfo.EntSaiEs_rcf = EntSaiEs_rcf
			Me.Delete(objReconhecimentoControleFinanceiroInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Removes the record in two places: first through the base class Delete, then from the rows
	''' already loaded in this object when there are any.
	''' </summary>
	Public Sub Delete(ByVal objReconhecimentoControleFinanceiroInfo As ReconhecimentoControleFinanceiroInfo)
		Dim objReconhecimentoControleFinanceiro As New ReconhecimentoControleFinanceiro()

		Try
			Me.ValidaDELETE(objReconhecimentoControleFinanceiroInfo.BancoEs_rcf, objReconhecimentoControleFinanceiroInfo.ContaEs_rcf, objReconhecimentoControleFinanceiroInfo.EmpresaEs_rcf, objReconhecimentoControleFinanceiroInfo.EntSaiEs_rcf, objReconhecimentoControleFinanceiroInfo.NumEs_rcf)
			' The base class delete runs before the local step, so if it throws, the loaded
			' recordset is left untouched.
			MyBase.Delete(objReconhecimentoControleFinanceiroInfo)

			' With no rows loaded there is no local copy to remove, and the position save and
			' restore is skipped as well.
			If Not MyBase.RowCount = 0 Then

			' Grava a posição do recordset, antes de apagar
			Me.ArmazenarPosicaoEFiltro()

			' The lookup uses a separate Info that carries only the five key columns, so
			' FindByPrimaryKey sees none of the caller's other values.
			Dim objProcurarReconhecimentoControleFinanceiroInfo As New ReconhecimentoControleFinanceiroInfo()
			objProcurarReconhecimentoControleFinanceiroInfo.EmpresaEs_rcf = objReconhecimentoControleFinanceiroInfo.EmpresaEs_rcf
			objProcurarReconhecimentoControleFinanceiroInfo.BancoEs_rcf = objReconhecimentoControleFinanceiroInfo.BancoEs_rcf
			objProcurarReconhecimentoControleFinanceiroInfo.ContaEs_rcf = objReconhecimentoControleFinanceiroInfo.ContaEs_rcf
			objProcurarReconhecimentoControleFinanceiroInfo.NumEs_rcf = objReconhecimentoControleFinanceiroInfo.NumEs_rcf
			objProcurarReconhecimentoControleFinanceiroInfo.EntSaiEs_rcf = objReconhecimentoControleFinanceiroInfo.EntSaiEs_rcf

			Me.FindByPrimaryKey(objProcurarReconhecimentoControleFinanceiroInfo)

			' EOF after the lookup means the record is not among the loaded rows. Nothing local is
			' removed, but the saved position is still restored below.
			If Me.DefaultView.EOF Then
			Else
				' Apaga o registro que está no filtro
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			
			End If

			' Restaura a posição do recordset, antes de apagar
			Me.RestaurarPosicaoFiltro()

		Else
    	End If

		Catch ex As Exception

			Throw

		End Try

	End Sub
	''' <summary>
	''' Copies the current row into a new Info. When the recordset is at BOF or EOF, so that there
	''' is no current row, the Info comes back with its defaults.
	''' </summary>
	Public Function GetInfoData() As ReconhecimentoControleFinanceiroInfo
		
		Dim objReconhecimentoControleFinanceiroInfo As New ReconhecimentoControleFinanceiroInfo()

		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
			objReconhecimentoControleFinanceiroInfo.EmpresaEs_rcf = Me.EmpresaEs_rcf
			objReconhecimentoControleFinanceiroInfo.BancoEs_rcf = Me.BancoEs_rcf
			objReconhecimentoControleFinanceiroInfo.ContaEs_rcf = Me.ContaEs_rcf
			objReconhecimentoControleFinanceiroInfo.NumEs_rcf = Me.NumEs_rcf
			objReconhecimentoControleFinanceiroInfo.EntSaiEs_rcf = Me.EntSaiEs_rcf
			objReconhecimentoControleFinanceiroInfo.ControleFinanceiroReconhecido_rcf = Me.ControleFinanceiroReconhecido_rcf
			' Each optional column is read only when the row holds a value. A null column is
			' skipped and leaves that Info property untouched.
			If Not Me.IsColumnNull("NumRJO_rcf") Then
				objReconhecimentoControleFinanceiroInfo.NumRJO_rcf = Me.NumRJO_rcf
			End If

			If Not Me.IsColumnNull("VendaParcelaGerada_rcf") Then
				objReconhecimentoControleFinanceiroInfo.VendaParcelaGerada_rcf = Me.VendaParcelaGerada_rcf
			End If

			If Not Me.IsColumnNull("EmpVendaOrigem_rcf") Then
				objReconhecimentoControleFinanceiroInfo.EmpVendaOrigem_rcf = Me.EmpVendaOrigem_rcf
			End If

			If Not Me.IsColumnNull("ObraVendaOrigem_rcf") Then
				objReconhecimentoControleFinanceiroInfo.ObraVendaOrigem_rcf = Me.ObraVendaOrigem_rcf
			End If

			If Not Me.IsColumnNull("NumVendaOrigem_rcf") Then
				objReconhecimentoControleFinanceiroInfo.NumVendaOrigem_rcf = Me.NumVendaOrigem_rcf
			End If

			If Not Me.IsColumnNull("EmpVendaGerada_rcf") Then
				objReconhecimentoControleFinanceiroInfo.EmpVendaGerada_rcf = Me.EmpVendaGerada_rcf
			End If

			If Not Me.IsColumnNull("ObraVendaGerada_rcf") Then
				objReconhecimentoControleFinanceiroInfo.ObraVendaGerada_rcf = Me.ObraVendaGerada_rcf
			End If

			If Not Me.IsColumnNull("NumVendaGerada_rcf") Then
				objReconhecimentoControleFinanceiroInfo.NumVendaGerada_rcf = Me.NumVendaGerada_rcf
			End If

			If Not Me.IsColumnNull("TipoParcVendaGerada_rcf") Then
				objReconhecimentoControleFinanceiroInfo.TipoParcVendaGerada_rcf = Me.TipoParcVendaGerada_rcf
			End If

			If Not Me.IsColumnNull("NumParcVendaGerada_rcf") Then
				objReconhecimentoControleFinanceiroInfo.NumParcVendaGerada_rcf = Me.NumParcVendaGerada_rcf
			End If

			If Not Me.IsColumnNull("NumParcGerVendaGerada") Then
				objReconhecimentoControleFinanceiroInfo.NumParcGerVendaGerada = Me.NumParcGerVendaGerada
			End If

			objReconhecimentoControleFinanceiroInfo.UsrCad_rcf = Me.UsrCad_rcf
			objReconhecimentoControleFinanceiroInfo.DataCad_rcf = Me.DataCad_rcf
		End If

		Return objReconhecimentoControleFinanceiroInfo

	End Function


End Class
