' Provides write-side validation, record insert, update and delete, and the copy from the current
' row into a ContratoSocialSocioHistoricoInfo, all working through the base class's cursor
' (DefaultView) and its commands. AddNew copies an Info into either the row that already has its
' key or a new row. Insert and Alter validate and then pass the Info to the base class. Delete
' removes the database row by the three-part key CodPes_cssh, Empresa_cssh and NumHist_cssh, then
' removes the matching loaded row while keeping the caller's cursor position and filter.
' GetInfoData works in the other direction and builds a fresh Info from the current row.
#If Not SCRIPTS Then
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


Partial Public Class _ContratoSocialSocioHistorico

	
#Region "Validação de Dados"
	
	''' <summary>
	''' Single validation entry point for AddNew, Insert and Alter. The bare Throw in the handler
	''' rethrows the original exception with its stack, so callers see the error exactly as
	''' ValidaDadosNotNull raised it.
	''' </summary>
	Private Sub ValidaDados( ByVal objContratoSocialSocioHistoricoInfo As ContratoSocialSocioHistoricoInfo )
		Try

			Me.ValidaDadosNotNull(objContratoSocialSocioHistoricoInfo )
			
		Catch ex AS Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Both Delete overloads call this with the key parts before anything is removed. Any exception
	''' raised here propagates and stops the delete before the database is touched.
	''' </summary>
	Private Sub ValidaDELETE( ByVal CodPes_cssh As Integer, ByVal Empresa_cssh As Short, ByVal NumHist_cssh As Integer )
		Try

		Catch ex AS Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validar valores NOT NULL da tabela CONTRATOSOCIALSOCIOHISTORICO
	''' </summary>
	''' <param name="objContratoSocialSocioHistoricoInfo"></param>
	''' <remarks></remarks>
	Private Sub ValidaDadosNotNull( ByVal objContratoSocialSocioHistoricoInfo As ContratoSocialSocioHistoricoInfo)
	
		' Messages accumulate in this string. A non-empty message is raised as
		' ExceptionValoresInvalidos with an empty first argument. An empty message lets the write
		' go ahead.
		Dim _ErrorMessage As String
		_ErrorMessage = ""

		Try
			If _ErrorMessage <> "" Then
			  Throw New ExceptionValoresInvalidos("",_ErrorMessage)
			End If
		Catch ex AS Exception
			Throw
		End Try

	End Sub
#End Region
	
#Region "Métodos Incluir"
	''' <summary>
	''' Adiciona um registro Novo (utiliza o parametro objContratoSocialSocioHistoricoInfo)
	''' </summary>
	''' <param name="objContratoSocialSocioHistoricoInfo"></param>
	''' <remarks></remarks>
	Public Overloads Sub AddNew( ByVal objContratoSocialSocioHistoricoInfo AS ContratoSocialSocioHistoricoInfo  )
	
		' Validation runs before the cursor is moved or a row is added, so a validation failure
		' leaves the loaded rows untouched.
		Try	

			ValidaDados(objContratoSocialSocioHistoricoInfo)
			' When rows are loaded, the key is searched first so that an Info whose key is already
			' present overwrites that row instead of adding a duplicate. When no rows are loaded
			' there is nothing to find, and a new row is always added.
			If (MyBase.RowCount <> 0) Then
			 	'Verifica PK para garantir inclusão
			 	MyBase.FindByPrimaryKey(objContratoSocialSocioHistoricoInfo)
			 	' If the key is found, the cursor stays on that row and every assignment below
			 	' updates it in place. EOF means the search ran past the end without a match.
			 	If Me.DefaultView.EOF Then                                       
					'Quando o registro não é encontrado
			 		MyBase.AddNew()   
			 	End If
			Else
			    MyBase.AddNew()
			End If

'NumHist_cssh
			Me.NumHist_cssh = objContratoSocialSocioHistoricoInfo.NumHist_cssh

'CodPes_cssh
			Me.CodPes_cssh = objContratoSocialSocioHistoricoInfo.CodPes_cssh

'PorcCota_cssh
			Me.PorcCota_cssh = objContratoSocialSocioHistoricoInfo.PorcCota_cssh

'ValCota_cssh
			Me.ValCota_cssh = objContratoSocialSocioHistoricoInfo.ValCota_cssh

'Empresa_cssh
			Me.Empresa_cssh = objContratoSocialSocioHistoricoInfo.Empresa_cssh

'PorcCotaVotante_cssh
	  	 	If objContratoSocialSocioHistoricoInfo.IsColumnNull( objContratoSocialSocioHistoricoInfo.ColumnNames().PorcCotaVotante_cssh ) Then
				' The first five columns are copied without a null check. From here on, each
				' optional column is tested on the Info: a null there becomes a NULL column on the
				' row, not the property's default value, so a blank Info field never overwrites
				' the row with 0 or an empty string.
				MyBase.SetColumnNull(objContratoSocialSocioHistoricoInfo.ColumnNames().PorcCotaVotante_cssh)
			Else
			  Me.PorcCotaVotante_cssh = objContratoSocialSocioHistoricoInfo.PorcCotaVotante_cssh
			End If

'CodPesRepLegal_cssh
	  	 	If objContratoSocialSocioHistoricoInfo.IsColumnNull( objContratoSocialSocioHistoricoInfo.ColumnNames().CodPesRepLegal_cssh ) Then
				MyBase.SetColumnNull(objContratoSocialSocioHistoricoInfo.ColumnNames().CodPesRepLegal_cssh)
			Else
			  Me.CodPesRepLegal_cssh = objContratoSocialSocioHistoricoInfo.CodPesRepLegal_cssh
			End If

'QualificacaoPesSped_cssh
	  	 	If objContratoSocialSocioHistoricoInfo.IsColumnNull( objContratoSocialSocioHistoricoInfo.ColumnNames().QualificacaoPesSped_cssh ) Then
				MyBase.SetColumnNull(objContratoSocialSocioHistoricoInfo.ColumnNames().QualificacaoPesSped_cssh)
			Else
			  Me.QualificacaoPesSped_cssh = objContratoSocialSocioHistoricoInfo.QualificacaoPesSped_cssh
			End If

'ObraInsumo_cssh
	  	 	If objContratoSocialSocioHistoricoInfo.IsColumnNull( objContratoSocialSocioHistoricoInfo.ColumnNames().ObraInsumo_cssh ) Then
				MyBase.SetColumnNull(objContratoSocialSocioHistoricoInfo.ColumnNames().ObraInsumo_cssh)
			Else
			  Me.ObraInsumo_cssh = objContratoSocialSocioHistoricoInfo.ObraInsumo_cssh
			End If

'ItemProcesso_cssh
	  	 	If objContratoSocialSocioHistoricoInfo.IsColumnNull( objContratoSocialSocioHistoricoInfo.ColumnNames().ItemProcesso_cssh ) Then
				MyBase.SetColumnNull(objContratoSocialSocioHistoricoInfo.ColumnNames().ItemProcesso_cssh)
			Else
			  Me.ItemProcesso_cssh = objContratoSocialSocioHistoricoInfo.ItemProcesso_cssh
			End If

'InsumoPlanejado_cssh
	  	 	If objContratoSocialSocioHistoricoInfo.IsColumnNull( objContratoSocialSocioHistoricoInfo.ColumnNames().InsumoPlanejado_cssh ) Then
				MyBase.SetColumnNull(objContratoSocialSocioHistoricoInfo.ColumnNames().InsumoPlanejado_cssh)
			Else
			  Me.InsumoPlanejado_cssh = objContratoSocialSocioHistoricoInfo.InsumoPlanejado_cssh
			End If

'Produto_cssh
	  	 	If objContratoSocialSocioHistoricoInfo.IsColumnNull( objContratoSocialSocioHistoricoInfo.ColumnNames().Produto_cssh ) Then
				MyBase.SetColumnNull(objContratoSocialSocioHistoricoInfo.ColumnNames().Produto_cssh)
			Else
			  Me.Produto_cssh = objContratoSocialSocioHistoricoInfo.Produto_cssh
			End If

'Contrato_cssh
	  	 	If objContratoSocialSocioHistoricoInfo.IsColumnNull( objContratoSocialSocioHistoricoInfo.ColumnNames().Contrato_cssh ) Then
				MyBase.SetColumnNull(objContratoSocialSocioHistoricoInfo.ColumnNames().Contrato_cssh)
			Else
			  Me.Contrato_cssh = objContratoSocialSocioHistoricoInfo.Contrato_cssh
			End If

'Item_cssh
	  	 	If objContratoSocialSocioHistoricoInfo.IsColumnNull( objContratoSocialSocioHistoricoInfo.ColumnNames().Item_cssh ) Then
				MyBase.SetColumnNull(objContratoSocialSocioHistoricoInfo.ColumnNames().Item_cssh)
			Else
			  Me.Item_cssh = objContratoSocialSocioHistoricoInfo.Item_cssh
			End If

'Comp_cssh
	  	 	If objContratoSocialSocioHistoricoInfo.IsColumnNull( objContratoSocialSocioHistoricoInfo.ColumnNames().Comp_cssh ) Then
				MyBase.SetColumnNull(objContratoSocialSocioHistoricoInfo.ColumnNames().Comp_cssh)
			Else
			  Me.Comp_cssh = objContratoSocialSocioHistoricoInfo.Comp_cssh
			End If

		Catch ex AS Exception
			Throw
		End Try
 
	End Sub
	
	''' <summary>
	''' Insert um registro Novo 
	''' </summary>
	''' <param name="objContratoSocialSocioHistoricoInfo"></param>
	''' <remarks></remarks>
	Public Sub Insert( ByVal objContratoSocialSocioHistoricoInfo AS ContratoSocialSocioHistoricoInfo )
		Try

			' The base Insert receives the whole Info only after validation, so invalid data never
			' reaches it.
			ValidaDados(objContratoSocialSocioHistoricoInfo)
	
			MyBase.Insert(objContratoSocialSocioHistoricoInfo)
			
		Catch ex AS Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Atualizar um registro Existente 
	''' </summary>
	''' <param name="objContratoSocialSocioHistoricoInfo"></param>
	''' <remarks></remarks>
	Public Sub Alter( ByVal objContratoSocialSocioHistoricoInfo As ContratoSocialSocioHistoricoInfo )
		Try
	
			' Same order as Insert: validate first, then let the base class update the record
			' described by the Info.
			ValidaDados(objContratoSocialSocioHistoricoInfo)

			MyBase.Alter(objContratoSocialSocioHistoricoInfo)
					
		Catch ex AS Exception
			Throw
		End Try

	End Sub
#End Region
	
#Region "Métodos Excluir"
	''' <summary>
	''' Apaga um registro Existente 
	''' </summary>
	''' <param name="CodPes_cssh"></param>
	''' <param name="Empresa_cssh"></param>
	''' <param name="NumHist_cssh"></param>
	''' <remarks></remarks>
	Public Sub Delete( ByVal CodPes_cssh As Integer, ByVal Empresa_cssh As Short, ByVal NumHist_cssh As Integer )
		Try

			' The key overload builds an Info that carries only the three key fields and reuses
			' the Info overload. As a result ValidaDELETE runs twice for this path, once here and
			' once inside the other Delete.
			ValidaDELETE( CodPes_cssh, Empresa_cssh, NumHist_cssh )
			Dim entity As New ContratoSocialSocioHistoricoInfo

				entity.CodPes_cssh = CodPes_cssh
				entity.Empresa_cssh = Empresa_cssh
				entity.NumHist_cssh = NumHist_cssh
			Delete(entity)				
			
		Catch ex AS Exception
			Throw
		End Try
	End Sub	
	
	Public Sub Delete( ByVal objContratoSocialSocioHistoricoInfo As ContratoSocialSocioHistoricoInfo )
		
		Dim rep AS New ContratoSocialSocioHistorico
		
		Try
		
			ValidaDELETE(objContratoSocialSocioHistoricoInfo.CodPes_cssh, objContratoSocialSocioHistoricoInfo.Empresa_cssh, objContratoSocialSocioHistoricoInfo.NumHist_cssh)

			' The database delete comes first. The loaded copy is removed only after it, so a
			' failure here leaves the in-memory rows as they were.
			MyBase.Delete(objContratoSocialSocioHistoricoInfo)

			If MyBase.RowCount <> 0 Then
				' FindByPrimaryKey below moves the cursor and may change the view's filter.
				' Storing position and filter first lets RestaurarPosicaoFiltro put the caller
				' back where it was after the search.
				MyBase.ArmazenarPosicaoEFiltro()
					
			
				' A fresh Info with only the key fields set keeps the search limited to the key,
				' whatever else the caller's Info contained.
				Dim entity AS new ContratoSocialSocioHistoricoInfo
				entity.CodPes_cssh = objContratoSocialSocioHistoricoInfo.CodPes_cssh
				entity.Empresa_cssh = objContratoSocialSocioHistoricoInfo.Empresa_cssh
				entity.NumHist_cssh = objContratoSocialSocioHistoricoInfo.NumHist_cssh
				MyBase.FindByPrimaryKey(entity)
				 
				' Not EOF means the deleted key was among the loaded rows. Only that loaded copy
				' is removed and its change accepted, since the database row is already gone.
				If Me.DefaultView.EOF = False   Then
		 			Me.DefaultView.Delete()
					Me.AcceptChanges()
				End If
		  
				MyBase.RestaurarPosicaoFiltro()
			End If
				
		Catch ex AS Exception
			Throw
		End Try
			
	End Sub
#End Region
	
#Region "Get extras"
	''' <summary>
	''' Obtem informações dos campos da tabela baseado na posição atual do cursor.
	''' </summary>
	''' <returns>objetos do tipo ContratoSocialSocioHistoricoInfo</returns>
	''' <remarks></remarks>
	Public Function GetInfoData() As ContratoSocialSocioHistoricoInfo

		' A new Info is built on every call, so editing the returned object does not change the
		' row until it is passed back to AddNew or Alter.
		Dim objContratoSocialSocioHistoricoInfo As ContratoSocialSocioHistoricoInfo = New ContratoSocialSocioHistoricoInfo()

		' True unless EOF or BOF is set. When either is set there is no current row, and
		' the Info comes back with its defaults.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.Bof Then
'NumHist_cssh
			objContratoSocialSocioHistoricoInfo.NumHist_cssh=Me.NumHist_cssh
'CodPes_cssh
			objContratoSocialSocioHistoricoInfo.CodPes_cssh=Me.CodPes_cssh
'PorcCota_cssh
			objContratoSocialSocioHistoricoInfo.PorcCota_cssh=Me.PorcCota_cssh
'ValCota_cssh
			objContratoSocialSocioHistoricoInfo.ValCota_cssh=Me.ValCota_cssh
'Empresa_cssh
			objContratoSocialSocioHistoricoInfo.Empresa_cssh=Me.Empresa_cssh
'PorcCotaVotante_cssh
			' For a NULL column the Info field is not assigned and keeps its default.
			If Not MyBase.IsColumnNull( "PorcCotaVotante_cssh" ) Then
				objContratoSocialSocioHistoricoInfo.PorcCotaVotante_cssh=Me.PorcCotaVotante_cssh
			End If
'CodPesRepLegal_cssh
			If Not MyBase.IsColumnNull( "CodPesRepLegal_cssh" ) Then
				objContratoSocialSocioHistoricoInfo.CodPesRepLegal_cssh=Me.CodPesRepLegal_cssh
			End If
'QualificacaoPesSped_cssh
			If Not MyBase.IsColumnNull( "QualificacaoPesSped_cssh" ) Then
				objContratoSocialSocioHistoricoInfo.QualificacaoPesSped_cssh=Me.QualificacaoPesSped_cssh
			End If
'ObraInsumo_cssh
			If Not MyBase.IsColumnNull( "ObraInsumo_cssh" ) Then
				objContratoSocialSocioHistoricoInfo.ObraInsumo_cssh=Me.ObraInsumo_cssh
			End If
'ItemProcesso_cssh
			If Not MyBase.IsColumnNull( "ItemProcesso_cssh" ) Then
				objContratoSocialSocioHistoricoInfo.ItemProcesso_cssh=Me.ItemProcesso_cssh
			End If
'InsumoPlanejado_cssh
			If Not MyBase.IsColumnNull( "InsumoPlanejado_cssh" ) Then
				objContratoSocialSocioHistoricoInfo.InsumoPlanejado_cssh=Me.InsumoPlanejado_cssh
			End If
'Produto_cssh
			If Not MyBase.IsColumnNull( "Produto_cssh" ) Then
				objContratoSocialSocioHistoricoInfo.Produto_cssh=Me.Produto_cssh
			End If
'Contrato_cssh
			If Not MyBase.IsColumnNull( "Contrato_cssh" ) Then
				objContratoSocialSocioHistoricoInfo.Contrato_cssh=Me.Contrato_cssh
			End If
'Item_cssh
			If Not MyBase.IsColumnNull( "Item_cssh" ) Then
				objContratoSocialSocioHistoricoInfo.Item_cssh=Me.Item_cssh
			End If
'Comp_cssh
			If Not MyBase.IsColumnNull( "Comp_cssh" ) Then
				objContratoSocialSocioHistoricoInfo.Comp_cssh=Me.Comp_cssh
			End If
			
		End If

		Return objContratoSocialSocioHistoricoInfo

	End Function
#End Region
	
End Class

#End If
