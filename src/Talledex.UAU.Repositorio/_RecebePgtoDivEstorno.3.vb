' Maps rows of the RecebePgtoDivEstorno table between a RecebePgtoDivEstornoInfo object and the
' current row of the recordset held by the SqlClientEntity base class, and sends inserts,
' alterations and deletions to that base class after validation. AddNew either reuses the row
' found by the ten key fields or appends a new one, and then copies every column into it.
' GetInfoData does the reverse copy from the current row. Deletion goes to the base Delete first
' and then removes the same key from the local view, saving and restoring position and filter
' around that search. Nested classes supply the column names as constants, typed ADO parameters,
' and a COM class that returns the same names through properties.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _RecebePgtoDivEstorno
		Inherits SqlClientEntity
	
		''' <summary>
		''' Adiciona uma nova chave no DataSet que representa esta tabela do banco de dados, populando com os dados vindo do parametro.
		''' </summary>
		Public Overloads Sub AddNew(ByVal objRecebePgtoDivEstornoInfo As RecebePgtoDivEstornoInfo)
		
			' ValidaDados runs before the view is searched or a row is added, so a rejected Info
			' object leaves the row set as it was. Every Catch in this file uses a bare Throw,
			' which rethrows the exception unchanged with its original stack trace.
			Try
				ValidaDados(objRecebePgtoDivEstornoInfo)

				' When the set already holds rows, a row with the same key is searched for first,
				' so repeated calls with one key overwrite that row instead of adding duplicates.
				' With zero rows the search is skipped.
				If (RowCount <> 0) Then
                    FindByPrimaryKey(objRecebePgtoDivEstornoInfo)
                    ' EOF after FindByPrimaryKey means no row matched the key, so a row is
                    ' appended. When a row matches, it stays current and the assignments below
                    ' overwrite it.
                    If (DefaultView.EOF = True) Then
                        AddNew()
                    End If
				Else
					' An empty set cannot hold a matching key, so a row is appended without
					' searching.
					AddNew()
				End If

				' All assignments below write into whichever row is current at this point, either
				' the matched row or the new one. For a matched row, the ten key fields are
				' written again with the values they already hold.
				Empresa_rpde = objRecebePgtoDivEstornoInfo.Empresa_rpde
				NumReceb_rpde = objRecebePgtoDivEstornoInfo.NumReceb_rpde
				TipoRpg_rpde = objRecebePgtoDivEstornoInfo.TipoRpg_rpde
				NumCont_rpde = objRecebePgtoDivEstornoInfo.NumCont_rpde
				NumParc_rpde = objRecebePgtoDivEstornoInfo.NumParc_rpde
				NumVend_rpde = objRecebePgtoDivEstornoInfo.NumVend_rpde
				Obra_rpde = objRecebePgtoDivEstornoInfo.Obra_rpde
				ParcType_rpde = objRecebePgtoDivEstornoInfo.ParcType_rpde
				Tipo_rpde = objRecebePgtoDivEstornoInfo.Tipo_rpde
				NumParcGer_rpde = objRecebePgtoDivEstornoInfo.NumParcGer_rpde
				Cap_rpde = objRecebePgtoDivEstornoInfo.Cap_rpde
				CapCorrecaoAtr_rpde = objRecebePgtoDivEstornoInfo.CapCorrecaoAtr_rpde
				CapJuros_rpde = objRecebePgtoDivEstornoInfo.CapJuros_rpde
				CapCorrecao_rpde = objRecebePgtoDivEstornoInfo.CapCorrecao_rpde
				CapMulta_rpde = objRecebePgtoDivEstornoInfo.CapMulta_rpde
				CapJurosAtr_rpde = objRecebePgtoDivEstornoInfo.CapJurosAtr_rpde
				CapAcrescimo_rpde = objRecebePgtoDivEstornoInfo.CapAcrescimo_rpde
				CapDesconto_rpde = objRecebePgtoDivEstornoInfo.CapDesconto_rpde
				CapDescontoAntec_rpde = objRecebePgtoDivEstornoInfo.CapDescontoAntec_rpde
				CapTaxaBol_rpde = objRecebePgtoDivEstornoInfo.CapTaxaBol_rpde
				CapDescontoCusta_rpde = objRecebePgtoDivEstornoInfo.CapDescontoCusta_rpde
				CapRepasse_rpde = objRecebePgtoDivEstornoInfo.CapRepasse_rpde
				' Exactly three columns are checked for null on the Info object: HistLancRec_rpde,
				' DataContabil_rpde and CapDescontoCondicional_rpde. For these, the row column is
				' marked null rather than given the Info value. Every other column is copied
				' without a check.
				If objRecebePgtoDivEstornoInfo.IsColumnNull(objRecebePgtoDivEstornoInfo.ColumnNames.HistLancRec_rpde) Then
					SetColumnNull(objRecebePgtoDivEstornoInfo.ColumnNames.HistLancRec_rpde)
				Else					
					HistLancRec_rpde = objRecebePgtoDivEstornoInfo.HistLancRec_rpde
				End If
				If objRecebePgtoDivEstornoInfo.IsColumnNull(objRecebePgtoDivEstornoInfo.ColumnNames.DataContabil_rpde) Then
					SetColumnNull(objRecebePgtoDivEstornoInfo.ColumnNames.DataContabil_rpde)
				Else					
					DataContabil_rpde = objRecebePgtoDivEstornoInfo.DataContabil_rpde
				End If
				' These five columns are copied as-is, like the amount columns above.
				DataVenci_rpde = objRecebePgtoDivEstornoInfo.DataVenci_rpde
				DataRec_rpde = objRecebePgtoDivEstornoInfo.DataRec_rpde
				TotParcGrupo_rpde = objRecebePgtoDivEstornoInfo.TotParcGrupo_rpde
				DataCad_rpde = objRecebePgtoDivEstornoInfo.DataCad_rpde
				UsrCad_rpde = objRecebePgtoDivEstornoInfo.UsrCad_rpde
				' Same null handling as HistLancRec_rpde. An Info object whose
				' CapDescontoCondicional_rpde is null produces a null column here.
				If objRecebePgtoDivEstornoInfo.IsColumnNull(objRecebePgtoDivEstornoInfo.ColumnNames.CapDescontoCondicional_rpde) Then
					SetColumnNull(objRecebePgtoDivEstornoInfo.ColumnNames.CapDescontoCondicional_rpde)
				Else					
					CapDescontoCondicional_rpde = objRecebePgtoDivEstornoInfo.CapDescontoCondicional_rpde
				End If

			Catch ex As System.Exception
				Throw
			End Try
			
		End Sub

     	''' <summary>
		''' Insere um novo registro na tabela RecebePgtoDivEstorno.
		''' </summary>
 		Public Overloads Sub Insert(ByVal objRecebePgtoDivEstornoInfo As RecebePgtoDivEstornoInfo)
			' Validates the Info object and passes it to the base Insert. This overload does not
			' touch the local row set itself.
			Try
				ValidaDados(objRecebePgtoDivEstornoInfo)

                MyBase.Insert(objRecebePgtoDivEstornoInfo)

			Catch e as system.exception
				Throw
			End Try
		End Sub

     	''' <summary>
		''' Altera determinado registro.
		''' </summary>
 		Public Overloads Sub Alter(ByVal objRecebePgtoDivEstornoInfo As RecebePgtoDivEstornoInfo)
			' Validates the Info object and passes it to the base Alter. As with Insert, no local
			' row is changed here.
			Try
				ValidaDados(objRecebePgtoDivEstornoInfo)
				
                MyBase.Alter(objRecebePgtoDivEstornoInfo)

			Catch e as System.Exception
				Throw
			End Try
		End Sub

     	''' <summary>
        ''' Apaga determinado registro.
		''' </summary>
 		Public Overloads Sub Delete(Empresa_rpde as System.Int16, NumCont_rpde as System.Int16, NumParcGer_rpde as System.Int32, NumParc_rpde as System.Int32, NumReceb_rpde as System.Int32, NumVend_rpde as System.Int32, Obra_rpde as System.String, ParcType_rpde as System.String, TipoRpg_rpde as System.String, Tipo_rpde as System.String)
			' The key-only overload validates the ten values, wraps them in an Info object and
			' delegates to the Info overload of Delete. That overload calls ValidaDELETE again
			' with the same values.
			Try
				ValidaDELETE(Empresa_rpde, NumCont_rpde, NumParcGer_rpde, NumParc_rpde, NumReceb_rpde, NumVend_rpde, Obra_rpde, ParcType_rpde, TipoRpg_rpde, Tipo_rpde)

				' Only the key fields are set. Every other field of this Info object keeps its
				' default value when it reaches the base Delete.
				Dim objRecebePgtoDivEstornoInfo As New RecebePgtoDivEstornoInfo
				
				objRecebePgtoDivEstornoInfo.Empresa_rpde = Empresa_rpde
				objRecebePgtoDivEstornoInfo.NumReceb_rpde = NumReceb_rpde
				objRecebePgtoDivEstornoInfo.TipoRpg_rpde = TipoRpg_rpde
				objRecebePgtoDivEstornoInfo.NumCont_rpde = NumCont_rpde
				objRecebePgtoDivEstornoInfo.NumParc_rpde = NumParc_rpde
				objRecebePgtoDivEstornoInfo.NumVend_rpde = NumVend_rpde
				objRecebePgtoDivEstornoInfo.Obra_rpde = Obra_rpde
				objRecebePgtoDivEstornoInfo.ParcType_rpde = ParcType_rpde
				objRecebePgtoDivEstornoInfo.Tipo_rpde = Tipo_rpde
				objRecebePgtoDivEstornoInfo.NumParcGer_rpde = NumParcGer_rpde
									
                Delete(objRecebePgtoDivEstornoInfo)

			Catch e as System.Exception
				Throw
			End Try
		End Sub

     	''' <summary>
		''' Apaga determinado registro.
		''' </summary>
 		Public Overloads Sub Delete(ByVal objRecebePgtoDivEstornoInfo As RecebePgtoDivEstornoInfo)
		
			Dim objRecebePgtoDivEstornoCAO As new RecebePgtoDivEstorno
						
			Try
				' Key validation happens before anything is deleted. A failure here throws before
				' the base Delete runs.
				ValidaDELETE(objRecebePgtoDivEstornoInfo.Empresa_rpde, objRecebePgtoDivEstornoInfo.NumCont_rpde, objRecebePgtoDivEstornoInfo.NumParcGer_rpde, objRecebePgtoDivEstornoInfo.NumParc_rpde, objRecebePgtoDivEstornoInfo.NumReceb_rpde, objRecebePgtoDivEstornoInfo.NumVend_rpde, objRecebePgtoDivEstornoInfo.Obra_rpde, objRecebePgtoDivEstornoInfo.ParcType_rpde, objRecebePgtoDivEstornoInfo.TipoRpg_rpde, objRecebePgtoDivEstornoInfo.Tipo_rpde)
				
                ' The base deletion runs first. The code below then removes the matching row from
                ' the local set, so the two stay in step.
                MyBase.Delete(objRecebePgtoDivEstornoInfo)

					' An empty local set is left alone. Otherwise position and filter are saved,
					' because FindByPrimaryKey repositions the view that callers may be using.
					If (RowCount <> 0) Then
						ArmazenarPosicaoEFiltro()
			
						' A separate Info object carrying only the ten key values is built for the
						' local search. The argument object is not reused for it.
						Dim RecebePgtoDivEstornoInfo1 As New RecebePgtoDivEstornoInfo
						
						RecebePgtoDivEstornoInfo1.Empresa_rpde = objRecebePgtoDivEstornoInfo.Empresa_rpde
						RecebePgtoDivEstornoInfo1.NumReceb_rpde = objRecebePgtoDivEstornoInfo.NumReceb_rpde
						RecebePgtoDivEstornoInfo1.TipoRpg_rpde = objRecebePgtoDivEstornoInfo.TipoRpg_rpde
						RecebePgtoDivEstornoInfo1.NumCont_rpde = objRecebePgtoDivEstornoInfo.NumCont_rpde
						RecebePgtoDivEstornoInfo1.NumParc_rpde = objRecebePgtoDivEstornoInfo.NumParc_rpde
						RecebePgtoDivEstornoInfo1.NumVend_rpde = objRecebePgtoDivEstornoInfo.NumVend_rpde
						RecebePgtoDivEstornoInfo1.Obra_rpde = objRecebePgtoDivEstornoInfo.Obra_rpde
						RecebePgtoDivEstornoInfo1.ParcType_rpde = objRecebePgtoDivEstornoInfo.ParcType_rpde
						RecebePgtoDivEstornoInfo1.Tipo_rpde = objRecebePgtoDivEstornoInfo.Tipo_rpde
						RecebePgtoDivEstornoInfo1.NumParcGer_rpde = objRecebePgtoDivEstornoInfo.NumParcGer_rpde
			
                        FindByPrimaryKey(RecebePgtoDivEstornoInfo1)
			
						' Both calls pass adAffectCurrent, so they act only on the row the search
						' made current. If no row matched, nothing is deleted locally.
						If not DefaultView.EOF Then
							DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                            AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
						End If
						' Runs on both the found and the not-found path. An exception thrown
						' earlier goes to the Catch and is rethrown without reaching this line.
						RestaurarPosicaoFiltro()
					End If
			Catch e as System.Exception
				Throw
			End Try
		End Sub

     	''' <summary>
		''' Retorna informações do registro ativo em RecebePgtoDivEstorno.
		''' </summary>
		''' <returns>Uma instância de RecebePgtoDivEstornoInfo.</returns>
		Public Function GetInfoData() As RecebePgtoDivEstornoInfo
			
			' The reverse of AddNew: values are read from the current row of the view into a new
			' Info object.
			Dim objRecebePgtoDivEstornoInfo As New RecebePgtoDivEstornoInfo
			
			' With no current row, where BOF or EOF is true, it returns an instance with every
			' field at its default.
			If (not (DefaultView.EOF OrElse  DefaultView.BOF)) Then
				objRecebePgtoDivEstornoInfo.Empresa_rpde = Empresa_rpde
				objRecebePgtoDivEstornoInfo.NumReceb_rpde = NumReceb_rpde
				objRecebePgtoDivEstornoInfo.TipoRpg_rpde = TipoRpg_rpde
				objRecebePgtoDivEstornoInfo.NumCont_rpde = NumCont_rpde
				objRecebePgtoDivEstornoInfo.NumParc_rpde = NumParc_rpde
				objRecebePgtoDivEstornoInfo.NumVend_rpde = NumVend_rpde
				objRecebePgtoDivEstornoInfo.Obra_rpde = Obra_rpde
				objRecebePgtoDivEstornoInfo.ParcType_rpde = ParcType_rpde
				objRecebePgtoDivEstornoInfo.Tipo_rpde = Tipo_rpde
				objRecebePgtoDivEstornoInfo.NumParcGer_rpde = NumParcGer_rpde
				objRecebePgtoDivEstornoInfo.Cap_rpde = Cap_rpde
				objRecebePgtoDivEstornoInfo.CapCorrecaoAtr_rpde = CapCorrecaoAtr_rpde
				objRecebePgtoDivEstornoInfo.CapJuros_rpde = CapJuros_rpde
				objRecebePgtoDivEstornoInfo.CapCorrecao_rpde = CapCorrecao_rpde
				objRecebePgtoDivEstornoInfo.CapMulta_rpde = CapMulta_rpde
				objRecebePgtoDivEstornoInfo.CapJurosAtr_rpde = CapJurosAtr_rpde
				objRecebePgtoDivEstornoInfo.CapAcrescimo_rpde = CapAcrescimo_rpde
				objRecebePgtoDivEstornoInfo.CapDesconto_rpde = CapDesconto_rpde
				objRecebePgtoDivEstornoInfo.CapDescontoAntec_rpde = CapDescontoAntec_rpde
				objRecebePgtoDivEstornoInfo.CapTaxaBol_rpde = CapTaxaBol_rpde
				objRecebePgtoDivEstornoInfo.CapDescontoCusta_rpde = CapDescontoCusta_rpde
				objRecebePgtoDivEstornoInfo.CapRepasse_rpde = CapRepasse_rpde
				' Uses the same three nullable columns as AddNew. When one of them is null in the
				' row, the matching Info field is left at its default rather than assigned. For
				' example, a row with a null DataContabil_rpde yields an Info whose
				' DataContabil_rpde was never set here.
				If Not IsColumnNull("HistLancRec_rpde") Then
					objRecebePgtoDivEstornoInfo.HistLancRec_rpde = HistLancRec_rpde
				End If
				If Not IsColumnNull("DataContabil_rpde") Then
					objRecebePgtoDivEstornoInfo.DataContabil_rpde = DataContabil_rpde
				End If
				' These columns are read without a null check, unlike the three nullable ones.
				objRecebePgtoDivEstornoInfo.DataVenci_rpde = DataVenci_rpde
				objRecebePgtoDivEstornoInfo.DataRec_rpde = DataRec_rpde
				objRecebePgtoDivEstornoInfo.TotParcGrupo_rpde = TotParcGrupo_rpde
				objRecebePgtoDivEstornoInfo.DataCad_rpde = DataCad_rpde
				objRecebePgtoDivEstornoInfo.UsrCad_rpde = UsrCad_rpde
				If Not IsColumnNull("CapDescontoCondicional_rpde") Then
					objRecebePgtoDivEstornoInfo.CapDescontoCondicional_rpde = CapDescontoCondicional_rpde
				End If
			End If
			
			Return objRecebePgtoDivEstornoInfo
		End Function
					
	
		''' <summary>
		''' Classe que mapeia as colunas da tabela RecebePgtoDivEstorno.
		''' </summary>
		<ComVisible(false)> Public Class ColumnNames
		
			''' <summary>
			''' Each constant's value equals its own name. AddNew uses these to ask the Info object
			''' about nulls, while GetInfoData passes the same names as literals. The first ten
			''' constants are the key columns that Delete and FindByPrimaryKey work with.
			''' </summary>
			Public Const Empresa_rpde As String = "Empresa_rpde"
			Public Const NumReceb_rpde As String = "NumReceb_rpde"
			Public Const TipoRpg_rpde As String = "TipoRpg_rpde"
			Public Const NumCont_rpde As String = "NumCont_rpde"
			Public Const NumParc_rpde As String = "NumParc_rpde"
			Public Const NumVend_rpde As String = "NumVend_rpde"
			Public Const Obra_rpde As String = "Obra_rpde"
			Public Const ParcType_rpde As String = "ParcType_rpde"
			Public Const Tipo_rpde As String = "Tipo_rpde"
			Public Const NumParcGer_rpde As String = "NumParcGer_rpde"
			Public Const Cap_rpde As String = "Cap_rpde"
			Public Const CapCorrecaoAtr_rpde As String = "CapCorrecaoAtr_rpde"
			Public Const CapJuros_rpde As String = "CapJuros_rpde"
			Public Const CapCorrecao_rpde As String = "CapCorrecao_rpde"
			Public Const CapMulta_rpde As String = "CapMulta_rpde"
			Public Const CapJurosAtr_rpde As String = "CapJurosAtr_rpde"
			Public Const CapAcrescimo_rpde As String = "CapAcrescimo_rpde"
			Public Const CapDesconto_rpde As String = "CapDesconto_rpde"
			Public Const CapDescontoAntec_rpde As String = "CapDescontoAntec_rpde"
			Public Const CapTaxaBol_rpde As String = "CapTaxaBol_rpde"
			Public Const CapDescontoCusta_rpde As String = "CapDescontoCusta_rpde"
			Public Const CapRepasse_rpde As String = "CapRepasse_rpde"
			''' <summary>
			''' One of the three columns that AddNew and GetInfoData treat as nullable, together
			''' with DataContabil_rpde and CapDescontoCondicional_rpde.
			''' </summary>
			Public Const HistLancRec_rpde As String = "HistLancRec_rpde"
			Public Const DataContabil_rpde As String = "DataContabil_rpde"
			Public Const DataVenci_rpde As String = "DataVenci_rpde"
			Public Const DataRec_rpde As String = "DataRec_rpde"
			Public Const TotParcGrupo_rpde As String = "TotParcGrupo_rpde"
			Public Const DataCad_rpde As String = "DataCad_rpde"
			Public Const UsrCad_rpde As String = "UsrCad_rpde"
			Public Const CapDescontoCondicional_rpde As String = "CapDescontoCondicional_rpde"
		End Class
		
#Region "Create Parameters"
  		''' <summary>
		''' Classe que mapeia as colunas da tabela RecebePgtoDivEstorno.
		''' </summary>
		<ComVisible(false)> Public Class Parameters
		
			''' <summary>
			''' Each property calls CriaADODBAParameter on every read, so each read returns a newly
			''' created parameter. The name carries the @ prefix, and the third argument is 0 for
			''' SmallInt, Int and DateTime columns or the VarChar length for text columns.
			''' </summary>
			Public Shared ReadOnly Property Empresa_rpde() As UAUADODB.Parameter
				Get
					' SmallInt matches the Int16 type that Delete takes for Empresa_rpde.
					' NumCont_rpde follows the same pattern.
					Return UAUADODBUtil.CriaADODBAParameter("@Empresa_rpde", SqlDbType.SmallInt, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property NumReceb_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumReceb_rpde", SqlDbType.Int, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property TipoRpg_rpde() As UAUADODB.Parameter
				Get
					' VarChar of length 1, the shortest text parameter in this class.
					Return UAUADODBUtil.CriaADODBAParameter("@TipoRpg_rpde", SqlDbType.VarChar, 1)
				End Get
			End Property
			
			Public Shared ReadOnly Property NumCont_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumCont_rpde", SqlDbType.SmallInt, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property NumParc_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumParc_rpde", SqlDbType.Int, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property NumVend_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumVend_rpde", SqlDbType.Int, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property Obra_rpde() As UAUADODB.Parameter
				Get
					' Obra_rpde and ParcType_rpde are both VarChar of length 5, and Tipo_rpde is
					' length 3. These match the String arguments of Delete.
					Return UAUADODBUtil.CriaADODBAParameter("@Obra_rpde", SqlDbType.VarChar, 5)
				End Get
			End Property
			
			Public Shared ReadOnly Property ParcType_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ParcType_rpde", SqlDbType.VarChar, 5)
				End Get
			End Property
			
			Public Shared ReadOnly Property Tipo_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Tipo_rpde", SqlDbType.VarChar, 3)
				End Get
			End Property
			
			Public Shared ReadOnly Property NumParcGer_rpde() As UAUADODB.Parameter
				Get
					' Int parameters such as this one correspond to the Int32 arguments of Delete.
					Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_rpde", SqlDbType.Int, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property Cap_rpde() As UAUADODB.Parameter
				Get
					' All Cap columns, including CapDescontoCondicional_rpde further down, are
					' declared as VarChar of length 30. Their values are therefore passed as text
					' of up to 30 characters.
					Return UAUADODBUtil.CriaADODBAParameter("@Cap_rpde", SqlDbType.VarChar, 30)
				End Get
			End Property
			
			Public Shared ReadOnly Property CapCorrecaoAtr_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CapCorrecaoAtr_rpde", SqlDbType.VarChar, 30)
				End Get
			End Property
			
			Public Shared ReadOnly Property CapJuros_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CapJuros_rpde", SqlDbType.VarChar, 30)
				End Get
			End Property
			
			Public Shared ReadOnly Property CapCorrecao_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CapCorrecao_rpde", SqlDbType.VarChar, 30)
				End Get
			End Property
			
			Public Shared ReadOnly Property CapMulta_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CapMulta_rpde", SqlDbType.VarChar, 30)
				End Get
			End Property
			
			Public Shared ReadOnly Property CapJurosAtr_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CapJurosAtr_rpde", SqlDbType.VarChar, 30)
				End Get
			End Property
			
			Public Shared ReadOnly Property CapAcrescimo_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CapAcrescimo_rpde", SqlDbType.VarChar, 30)
				End Get
			End Property
			
			Public Shared ReadOnly Property CapDesconto_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CapDesconto_rpde", SqlDbType.VarChar, 30)
				End Get
			End Property
			
			Public Shared ReadOnly Property CapDescontoAntec_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoAntec_rpde", SqlDbType.VarChar, 30)
				End Get
			End Property
			
			Public Shared ReadOnly Property CapTaxaBol_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CapTaxaBol_rpde", SqlDbType.VarChar, 30)
				End Get
			End Property
			
			Public Shared ReadOnly Property CapDescontoCusta_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoCusta_rpde", SqlDbType.VarChar, 30)
				End Get
			End Property
			
			Public Shared ReadOnly Property CapRepasse_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CapRepasse_rpde", SqlDbType.VarChar, 30)
				End Get
			End Property
			
			Public Shared ReadOnly Property HistLancRec_rpde() As UAUADODB.Parameter
				Get
					' HistLancRec_rpde is the widest parameter, VarChar of length 500.
					Return UAUADODBUtil.CriaADODBAParameter("@HistLancRec_rpde", SqlDbType.VarChar, 500)
				End Get
			End Property
			
			Public Shared ReadOnly Property DataContabil_rpde() As UAUADODB.Parameter
				Get
					' Four columns use DateTime with size 0: DataContabil_rpde, DataVenci_rpde,
					' DataRec_rpde and DataCad_rpde.
					Return UAUADODBUtil.CriaADODBAParameter("@DataContabil_rpde", SqlDbType.DateTime, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property DataVenci_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataVenci_rpde", SqlDbType.DateTime, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property DataRec_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataRec_rpde", SqlDbType.DateTime, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property TotParcGrupo_rpde() As UAUADODB.Parameter
				Get
					' The third SmallInt parameter, alongside Empresa_rpde and NumCont_rpde.
					Return UAUADODBUtil.CriaADODBAParameter("@TotParcGrupo_rpde", SqlDbType.SmallInt, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property DataCad_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataCad_rpde", SqlDbType.DateTime, 0)
				End Get
			End Property
			
			Public Shared ReadOnly Property UsrCad_rpde() As UAUADODB.Parameter
				Get
					' VarChar of length 8.
					Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_rpde", SqlDbType.VarChar, 8)
				End Get
			End Property
			
			Public Shared ReadOnly Property CapDescontoCondicional_rpde() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoCondicional_rpde", SqlDbType.VarChar, 30)
				End Get
			End Property
			
		End Class
#End Region


	''' <summary>
	''' ColumnNames and Parameters are marked ComVisible(false). This ComClass exposes the same
	''' column names to COM callers as read-only instance properties. Each property returns the same
	''' string as the matching ColumnNames constant, so a renamed column has to be changed in both
	''' places.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class RecebePgtoDivEstornoColumnNames

	''' <summary>
	''' The properties follow the same order as ColumnNames, with the ten key columns first.
	''' </summary>
	Public ReadOnly Property Empresa_rpde() As System.String
	Get
	Return "Empresa_rpde"
	End Get
	End Property
	Public ReadOnly Property NumReceb_rpde() As System.String
	Get
	Return "NumReceb_rpde"
	End Get
	End Property
	Public ReadOnly Property TipoRpg_rpde() As System.String
	Get
	Return "TipoRpg_rpde"
	End Get
	End Property
	Public ReadOnly Property NumCont_rpde() As System.String
	Get
	Return "NumCont_rpde"
	End Get
	End Property
	Public ReadOnly Property NumParc_rpde() As System.String
	Get
	Return "NumParc_rpde"
	End Get
	End Property
	Public ReadOnly Property NumVend_rpde() As System.String
	Get
	Return "NumVend_rpde"
	End Get
	End Property
	Public ReadOnly Property Obra_rpde() As System.String
	Get
	Return "Obra_rpde"
	End Get
	End Property
	Public ReadOnly Property ParcType_rpde() As System.String
	Get
	Return "ParcType_rpde"
	End Get
	End Property
	Public ReadOnly Property Tipo_rpde() As System.String
	Get
	Return "Tipo_rpde"
	End Get
	End Property
	Public ReadOnly Property NumParcGer_rpde() As System.String
	Get
	Return "NumParcGer_rpde"
	End Get
	End Property
	Public ReadOnly Property Cap_rpde() As System.String
	Get
	Return "Cap_rpde"
	End Get
	End Property
	Public ReadOnly Property CapCorrecaoAtr_rpde() As System.String
	Get
	Return "CapCorrecaoAtr_rpde"
	End Get
	End Property
	Public ReadOnly Property CapJuros_rpde() As System.String
	Get
	Return "CapJuros_rpde"
	End Get
	End Property
	Public ReadOnly Property CapCorrecao_rpde() As System.String
	Get
	Return "CapCorrecao_rpde"
	End Get
	End Property
	Public ReadOnly Property CapMulta_rpde() As System.String
	Get
	Return "CapMulta_rpde"
	End Get
	End Property
	Public ReadOnly Property CapJurosAtr_rpde() As System.String
	Get
	Return "CapJurosAtr_rpde"
	End Get
	End Property
	Public ReadOnly Property CapAcrescimo_rpde() As System.String
	Get
	Return "CapAcrescimo_rpde"
	End Get
	End Property
	Public ReadOnly Property CapDesconto_rpde() As System.String
	Get
	Return "CapDesconto_rpde"
	End Get
	End Property
	Public ReadOnly Property CapDescontoAntec_rpde() As System.String
	Get
	Return "CapDescontoAntec_rpde"
	End Get
	End Property
	Public ReadOnly Property CapTaxaBol_rpde() As System.String
	Get
	Return "CapTaxaBol_rpde"
	End Get
	End Property
	Public ReadOnly Property CapDescontoCusta_rpde() As System.String
	Get
	Return "CapDescontoCusta_rpde"
	End Get
	End Property
	Public ReadOnly Property CapRepasse_rpde() As System.String
	Get
	Return "CapRepasse_rpde"
	End Get
	End Property
	''' <summary>
	''' Returns the name of one of the three nullable columns handled specially in AddNew and
	''' GetInfoData.
	''' </summary>
	Public ReadOnly Property HistLancRec_rpde() As System.String
	Get
	Return "HistLancRec_rpde"
	End Get
	End Property
	Public ReadOnly Property DataContabil_rpde() As System.String
	Get
	Return "DataContabil_rpde"
	End Get
	End Property
	Public ReadOnly Property DataVenci_rpde() As System.String
	Get
	Return "DataVenci_rpde"
	End Get
	End Property
	Public ReadOnly Property DataRec_rpde() As System.String
	Get
	Return "DataRec_rpde"
	End Get
	End Property
	Public ReadOnly Property TotParcGrupo_rpde() As System.String
	Get
	Return "TotParcGrupo_rpde"
	End Get
	End Property
	Public ReadOnly Property DataCad_rpde() As System.String
	Get
	Return "DataCad_rpde"
	End Get
	End Property
	Public ReadOnly Property UsrCad_rpde() As System.String
	Get
	Return "UsrCad_rpde"
	End Get
	End Property
	''' <summary>
	''' Last column of the table, matching the last constant in ColumnNames and the last parameter
	''' in Parameters.
	''' </summary>
	Public ReadOnly Property CapDescontoCondicional_rpde() As System.String
	Get
	Return "CapDescontoCondicional_rpde"
	End Get
	End Property

	End Class

End Class
