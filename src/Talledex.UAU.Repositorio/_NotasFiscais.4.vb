' Moves rows between the entity's in-memory table, the NotasFiscaisInfo transfer object and the
' persistence calls of SqlClientEntity, keyed by the pair Empresa_nf and Num_nf. AddNew and
' GetInfoData copy the columns in opposite directions, and both keep a database null apart from a
' real value: AddNew marks the target column null, while GetInfoData leaves the property
' untouched. Insert, Alter and both Delete overloads validate first and only then hand the object
' to the base class. Delete also drops the matching loaded row while keeping the caller's position
' and filter. The nested Parameters class builds typed ADO parameter descriptors per column.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports Talledex.UAU.Util.FieldValidation
Imports Talledex.UAU.Util.Messages
Imports System.Data.SqlDbType
Imports Talledex.UAU.Common
Imports Talledex.UAU.Util.Excecoes
Imports System.Runtime.InteropServices
Imports UAUADODB

Partial Public MustInherit Class _NotasFiscais
	Inherits Talledex.UAU.DAL.SqlClientEntity


    ''' <summary>
    ''' Either reuses the loaded row with the same key or appends a new one, then writes every
    ''' column onto it, so calling it twice with one key updates a single row instead of adding a
    ''' duplicate.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNotasFiscaisInfo As NotasFiscaisInfo)
        Try
            ' Validation runs before any lookup or append, so a rejected object leaves the table
            ' and its current row as they were.
            ValidaDados(objNotasFiscaisInfo)

            ' With an empty table no row can match, so the key lookup is skipped and a row is
            ' appended straight away.
            If (Me.RowCount <> 0) Then
                Me.FindByPrimaryKey(objNotasFiscaisInfo)
                ' EOF after the lookup means no loaded row has this key; otherwise the view stays
                ' on the found row and the assignments below overwrite it. Example: with rows (1,
                ' 100) and (1, 101) loaded, passing Empresa_nf 1 and Num_nf 101 updates that row
                ' and RowCount stays 2.
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Columns copied without a null check are always taken from the object. Every other
            ' column is tested with IsColumnNull on the source, and when it is null there,
            ' SetColumnNull is called on the target, so a value left on a reused row is cleared
            ' instead of kept.
            With objNotasFiscaisInfo
			Me.Empresa_nf = .Empresa_nf
			Me.Serie_nf = .Serie_nf
			Me.Tipo_nf = .Tipo_nf
            If (.IsColumnNull(.ColumnNames.Status_nf)) Then
                   SetColumnNull(.ColumnNames.Status_nf)
            Else
                	Me.Status_nf = .Status_nf
            End If
            If (.IsColumnNull(.ColumnNames.IESubst_nf)) Then
                   SetColumnNull(.ColumnNames.IESubst_nf)
            Else
                	Me.IESubst_nf = .IESubst_nf
            End If
            If (.IsColumnNull(.ColumnNames.DataEmis_nf)) Then
                   SetColumnNull(.ColumnNames.DataEmis_nf)
            Else
                	Me.DataEmis_nf = .DataEmis_nf
            End If
            If (.IsColumnNull(.ColumnNames.DataSaiEnt_nf)) Then
                   SetColumnNull(.ColumnNames.DataSaiEnt_nf)
            Else
                	Me.DataSaiEnt_nf = .DataSaiEnt_nf
            End If
            If (.IsColumnNull(.ColumnNames.CodPes_nf)) Then
                   SetColumnNull(.ColumnNames.CodPes_nf)
            Else
                	Me.CodPes_nf = .CodPes_nf
            End If
            If (.IsColumnNull(.ColumnNames.PracaPgto_nf)) Then
                   SetColumnNull(.ColumnNames.PracaPgto_nf)
            Else
                	Me.PracaPgto_nf = .PracaPgto_nf
            End If
            If (.IsColumnNull(.ColumnNames.UfPgto_nf)) Then
                   SetColumnNull(.ColumnNames.UfPgto_nf)
            Else
                	Me.UfPgto_nf = .UfPgto_nf
            End If
            If (.IsColumnNull(.ColumnNames.ValorTotNota_nf)) Then
                   SetColumnNull(.ColumnNames.ValorTotNota_nf)
            Else
                	Me.ValorTotNota_nf = .ValorTotNota_nf
            End If
            If (.IsColumnNull(.ColumnNames.Especie_nf)) Then
                   SetColumnNull(.ColumnNames.Especie_nf)
            Else
                	Me.Especie_nf = .Especie_nf
            End If
            If (.IsColumnNull(.ColumnNames.Usuario_nf)) Then
                   SetColumnNull(.ColumnNames.Usuario_nf)
            Else
                	Me.Usuario_nf = .Usuario_nf
            End If
            If (.IsColumnNull(.ColumnNames.Obs_nf)) Then
                   SetColumnNull(.ColumnNames.Obs_nf)
            Else
                	Me.Obs_nf = .Obs_nf
            End If
            If (.IsColumnNull(.ColumnNames.CondPgto_nf)) Then
                   SetColumnNull(.ColumnNames.CondPgto_nf)
            Else
                	Me.CondPgto_nf = .CondPgto_nf
            End If
            If (.IsColumnNull(.ColumnNames.CodFisc_nf)) Then
                   SetColumnNull(.ColumnNames.CodFisc_nf)
            Else
                	Me.CodFisc_nf = .CodFisc_nf
            End If
            If (.IsColumnNull(.ColumnNames.CodServAux_nf)) Then
                   SetColumnNull(.ColumnNames.CodServAux_nf)
            Else
                	Me.CodServAux_nf = .CodServAux_nf
            End If
            If (.IsColumnNull(.ColumnNames.DataCad_nf)) Then
                   SetColumnNull(.ColumnNames.DataCad_nf)
            Else
                	Me.DataCad_nf = .DataCad_nf
            End If
			Me.EmpresaEscr_nf = .EmpresaEscr_nf
			' Num_nf together with Empresa_nf forms the key that FindByPrimaryKey is given in
			' Delete, so both are always assigned, even on a reused row where they already match.
			Me.Num_nf = .Num_nf
            If (.IsColumnNull(.ColumnNames.NumCid_nf)) Then
                   SetColumnNull(.ColumnNames.NumCid_nf)
            Else
                	Me.NumCid_nf = .NumCid_nf
            End If
            If (.IsColumnNull(.ColumnNames.NumNfAux_nf)) Then
                   SetColumnNull(.ColumnNames.NumNfAux_nf)
            Else
                	Me.NumNfAux_nf = .NumNfAux_nf
            End If
            If (.IsColumnNull(.ColumnNames.NfEletronica_nf)) Then
                   SetColumnNull(.ColumnNames.NfEletronica_nf)
            Else
                	Me.NfEletronica_nf = .NfEletronica_nf
            End If
			' IndPag_nf and the other columns assigned without a null test here are the same ones
			' GetInfoData reads without a test, so a row read by GetInfoData and passed back to
			' AddNew keeps them.
			Me.IndPag_nf = .IndPag_nf
            If (.IsColumnNull(.ColumnNames.CNAE_nf)) Then
                   SetColumnNull(.ColumnNames.CNAE_nf)
            Else
                	Me.CNAE_nf = .CNAE_nf
            End If
			Me.RetiradaDif_nf = .RetiradaDif_nf
			Me.EntregaDif_nf = .EntregaDif_nf
            If (.IsColumnNull(.ColumnNames.EspecieAux_nf)) Then
                   SetColumnNull(.ColumnNames.EspecieAux_nf)
            Else
                	Me.EspecieAux_nf = .EspecieAux_nf
            End If
            If (.IsColumnNull(.ColumnNames.SerieAux_nf)) Then
                   SetColumnNull(.ColumnNames.SerieAux_nf)
            Else
                	Me.SerieAux_nf = .SerieAux_nf
            End If
            If (.IsColumnNull(.ColumnNames.SituacaoAux_nf)) Then
                   SetColumnNull(.ColumnNames.SituacaoAux_nf)
            Else
                	Me.SituacaoAux_nf = .SituacaoAux_nf
            End If
            If (.IsColumnNull(.ColumnNames.NumFinalAux_nf)) Then
                   SetColumnNull(.ColumnNames.NumFinalAux_nf)
            Else
                	Me.NumFinalAux_nf = .NumFinalAux_nf
            End If
            If (.IsColumnNull(.ColumnNames.NumPagLivroAux_nf)) Then
                   SetColumnNull(.ColumnNames.NumPagLivroAux_nf)
            Else
                	Me.NumPagLivroAux_nf = .NumPagLivroAux_nf
            End If
            If (.IsColumnNull(.ColumnNames.ObejtoIsentoAux_nf)) Then
                   SetColumnNull(.ColumnNames.ObejtoIsentoAux_nf)
            Else
                	Me.ObejtoIsentoAux_nf = .ObejtoIsentoAux_nf
            End If
            If (.IsColumnNull(.ColumnNames.NumMnf_nf)) Then
                   SetColumnNull(.ColumnNames.NumMnf_nf)
            Else
                	Me.NumMnf_nf = .NumMnf_nf
            End If
            If (.IsColumnNull(.ColumnNames.NaturezaOperacaoAux_nf)) Then
                   SetColumnNull(.ColumnNames.NaturezaOperacaoAux_nf)
            Else
                	Me.NaturezaOperacaoAux_nf = .NaturezaOperacaoAux_nf
            End If
            If (.IsColumnNull(.ColumnNames.NumRPS_nf)) Then
                   SetColumnNull(.ColumnNames.NumRPS_nf)
            Else
                	Me.NumRPS_nf = .NumRPS_nf
            End If
			Me.Estrangeiro_nf = .Estrangeiro_nf
			Me.SPEDPisCofins_nf = .SPEDPisCofins_nf
            If (.IsColumnNull(.ColumnNames.NumNfle_nf)) Then
                   SetColumnNull(.ColumnNames.NumNfle_nf)
            Else
                	Me.NumNfle_nf = .NumNfle_nf
            End If
			Me.IncidenciaTributaria_nf = .IncidenciaTributaria_nf
            If (.IsColumnNull(.ColumnNames.NumRPSPrefeitura_nf)) Then
                   SetColumnNull(.ColumnNames.NumRPSPrefeitura_nf)
            Else
                	Me.NumRPSPrefeitura_nf = .NumRPSPrefeitura_nf
            End If
            If (.IsColumnNull(.ColumnNames.NumCsf_nf)) Then
                   SetColumnNull(.ColumnNames.NumCsf_nf)
            Else
                	Me.NumCsf_nf = .NumCsf_nf
            End If
			Me.EnviarSPEDReinf_nf = .EnviarSPEDReinf_nf
            If (.IsColumnNull(.ColumnNames.CodigoTtsr_nf)) Then
                   SetColumnNull(.ColumnNames.CodigoTtsr_nf)
            Else
                	Me.CodigoTtsr_nf = .CodigoTtsr_nf
            End If
            If (.IsColumnNull(.ColumnNames.Obra_nf)) Then
                   SetColumnNull(.ColumnNames.Obra_nf)
            Else
                	Me.Obra_nf = .Obra_nf
            End If
			Me.MeioPagamento_nf = .MeioPagamento_nf
			Me.TipoContribuinteICMS_nf = .TipoContribuinteICMS_nf
			Me.ConsumidorFinal_nf = .ConsumidorFinal_nf
            If (.IsColumnNull(.ColumnNames.DescrMeioPagamento_nf)) Then
                   SetColumnNull(.ColumnNames.DescrMeioPagamento_nf)
            Else
                	Me.DescrMeioPagamento_nf = .DescrMeioPagamento_nf
            End If
            If (.IsColumnNull(.ColumnNames.Origem_nf)) Then
                   SetColumnNull(.ColumnNames.Origem_nf)
            Else
                	Me.Origem_nf = .Origem_nf
            End If
            If (.IsColumnNull(.ColumnNames.CodigoNbs_nf)) Then
                   SetColumnNull(.ColumnNames.CodigoNbs_nf)
            Else
                	Me.CodigoNbs_nf = .CodigoNbs_nf
            End If
            If (.IsColumnNull(.ColumnNames.CodigoTctn_nf)) Then
                   SetColumnNull(.ColumnNames.CodigoTctn_nf)
            Else
                	Me.CodigoTctn_nf = .CodigoTctn_nf
            End If
            If (.IsColumnNull(.ColumnNames.CodPesIntermediario_nf)) Then
                   SetColumnNull(.ColumnNames.CodPesIntermediario_nf)
            Else
                	Me.CodPesIntermediario_nf = .CodPesIntermediario_nf
            End If
			End With
		Catch ex As Exception
			' A bare Throw rethrows the caught exception with its original stack trace, so callers
			' see the failure from ValidaDados or the base class unchanged.
			Throw 
		End Try
	End Sub

	''' <summary>
	''' Passes the object to the base Insert only after ValidaDados accepts it; this method itself
	''' does not add a row to the loaded table the way AddNew does.
	''' </summary>
	Public Sub Insert(ByVal objNotasFiscaisInfo As NotasFiscaisInfo)
		Try
            ValidaDados(objNotasFiscaisInfo)
			MyBase.Insert(objNotasFiscaisInfo)
		Catch ex As Exception
			Throw 
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: an object rejected by ValidaDados never reaches MyBase.Alter.
	''' </summary>
	Public Sub Alter(ByVal objNotasFiscaisInfo As NotasFiscaisInfo)
		Try
            ValidaDados(objNotasFiscaisInfo)
			MyBase.Alter(objNotasFiscaisInfo)
		Catch ex As Exception
			Throw 
		End Try
	End Sub

	''' <summary>
	''' Overload for callers holding only the key. It builds a transfer object with just Empresa_nf
	''' and Num_nf and delegates, so ValidaDELETE runs once here and again inside the other
	''' overload.
	''' </summary>
	Overloads Public Sub Delete(ByVal Empresa_nf As Int16, ByVal Num_nf As Int32)
		Try
			ValidaDELETE(Empresa_nf, Num_nf)
			Dim _NotasFiscaisInfo As New NotasFiscaisInfo
			_NotasFiscaisInfo.Empresa_nf = Empresa_nf
			_NotasFiscaisInfo.Num_nf = Num_nf
			Delete(_NotasFiscaisInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

    ''' <summary>
    ''' Deletes through the base class first and then removes the same key from the loaded rows, so
    ''' the in-memory data stops showing that row. If the base call throws, the loaded rows are left
    ''' as they were.
    ''' </summary>
    Overloads Public Sub Delete(ByVal objNotasFiscaisInfo As NotasFiscaisInfo)
        Dim _NotasFiscais As New NotasFiscais
		Try
			' Only the two key fields are validated, matching what the key-only overload puts into
			' the object it passes in.
			ValidaDELETE(objNotasFiscaisInfo.Empresa_nf, objNotasFiscaisInfo.Num_nf)
            MyBase.Delete(objNotasFiscaisInfo)
            ' With no rows loaded there is nothing to remove locally, and the position save and
            ' restore are skipped as well.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the view, so the position and filter are saved here and
                ' put back after the removal, instead of leaving the caller on the looked-up row.
                Me.ArmazenarPosicaoEFiltro()
                ' The lookup object carries only the two key columns copied from the caller's
                ' object.
                Dim objNotasFiscaisInfoTemp As New NotasFiscaisInfo
                objNotasFiscaisInfoTemp.Empresa_nf = objNotasFiscaisInfo.Empresa_nf
                objNotasFiscaisInfoTemp.Num_nf = objNotasFiscaisInfo.Num_nf
                Me.FindByPrimaryKey(objNotasFiscaisInfoTemp)
                ' Not EOF means a row with this key is loaded; when none is, nothing is removed
                ' locally and only the restore follows.
                If Not (Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete()
                    ' AcceptChanges right after the view deletion settles the removal in the
                    ' loaded data before the saved position is restored.
                    Me.AcceptChanges()
                End If
                ' Comes after the deletion so the restored filter and position apply to the table
                ' without that row.
                RestaurarPosicaoFiltro()
            End If
		Catch ex As Exception
			Throw
		End Try
    End Sub

	''' <summary>
	''' Copies the current row of the default view into a new transfer object. With no current row
	''' it still returns an object, holding whatever values a new NotasFiscaisInfo starts with,
	''' never Nothing.
	''' </summary>
	Public Function GetInfoData() As NotasFiscaisInfo

		' Nullable columns that are null in the row are skipped below, so for them the returned
		' object keeps whatever a new NotasFiscaisInfo holds.
		Dim _NotasFiscaisInfo As New NotasFiscaisInfo

		With _NotasFiscaisInfo
			' The copy is skipped when the view is at BOF or at EOF, that is, when there is no
			' current row.
			If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
				' Empresa_nf, Serie_nf, Tipo_nf and the other columns read further down without a
				' null test are the same set AddNew always assigns.
				.Empresa_nf = Empresa_nf
				.Serie_nf = Serie_nf
				.Tipo_nf = Tipo_nf
				If Not IsColumnNull("Status_nf") Then
					.Status_nf = Status_nf
				End If
				If Not IsColumnNull("IESubst_nf") Then
					.IESubst_nf = IESubst_nf
				End If
				If Not IsColumnNull("DataEmis_nf") Then
					.DataEmis_nf = DataEmis_nf
				End If
				If Not IsColumnNull("DataSaiEnt_nf") Then
					.DataSaiEnt_nf = DataSaiEnt_nf
				End If
				If Not IsColumnNull("CodPes_nf") Then
					.CodPes_nf = CodPes_nf
				End If
				If Not IsColumnNull("PracaPgto_nf") Then
					.PracaPgto_nf = PracaPgto_nf
				End If
				If Not IsColumnNull("UfPgto_nf") Then
					.UfPgto_nf = UfPgto_nf
				End If
				If Not IsColumnNull("ValorTotNota_nf") Then
					.ValorTotNota_nf = ValorTotNota_nf
				End If
				If Not IsColumnNull("Especie_nf") Then
					.Especie_nf = Especie_nf
				End If
				If Not IsColumnNull("Usuario_nf") Then
					.Usuario_nf = Usuario_nf
				End If
				If Not IsColumnNull("Obs_nf") Then
					.Obs_nf = Obs_nf
				End If
				If Not IsColumnNull("CondPgto_nf") Then
					.CondPgto_nf = CondPgto_nf
				End If
				If Not IsColumnNull("CodFisc_nf") Then
					.CodFisc_nf = CodFisc_nf
				End If
				If Not IsColumnNull("CodServAux_nf") Then
					.CodServAux_nf = CodServAux_nf
				End If
				If Not IsColumnNull("DataCad_nf") Then
					.DataCad_nf = DataCad_nf
				End If
				.EmpresaEscr_nf = EmpresaEscr_nf
				' With Empresa_nf and Num_nf both filled, the returned object carries the full
				' key, so it can be passed directly to Delete(NotasFiscaisInfo) or to AddNew to
				' update the same row.
				.Num_nf = Num_nf
				If Not IsColumnNull("NumCid_nf") Then
					.NumCid_nf = NumCid_nf
				End If
				If Not IsColumnNull("NumNfAux_nf") Then
					.NumNfAux_nf = NumNfAux_nf
				End If
				If Not IsColumnNull("NfEletronica_nf") Then
					.NfEletronica_nf = NfEletronica_nf
				End If
				.IndPag_nf = IndPag_nf
				If Not IsColumnNull("CNAE_nf") Then
					.CNAE_nf = CNAE_nf
				End If
				.RetiradaDif_nf = RetiradaDif_nf
				.EntregaDif_nf = EntregaDif_nf
				If Not IsColumnNull("EspecieAux_nf") Then
					.EspecieAux_nf = EspecieAux_nf
				End If
				If Not IsColumnNull("SerieAux_nf") Then
					.SerieAux_nf = SerieAux_nf
				End If
				If Not IsColumnNull("SituacaoAux_nf") Then
					.SituacaoAux_nf = SituacaoAux_nf
				End If
				If Not IsColumnNull("NumFinalAux_nf") Then
					.NumFinalAux_nf = NumFinalAux_nf
				End If
				If Not IsColumnNull("NumPagLivroAux_nf") Then
					.NumPagLivroAux_nf = NumPagLivroAux_nf
				End If
				If Not IsColumnNull("ObejtoIsentoAux_nf") Then
					.ObejtoIsentoAux_nf = ObejtoIsentoAux_nf
				End If
				If Not IsColumnNull("NumMnf_nf") Then
					.NumMnf_nf = NumMnf_nf
				End If
				If Not IsColumnNull("NaturezaOperacaoAux_nf") Then
					.NaturezaOperacaoAux_nf = NaturezaOperacaoAux_nf
				End If
				If Not IsColumnNull("NumRPS_nf") Then
					.NumRPS_nf = NumRPS_nf
				End If
				.Estrangeiro_nf = Estrangeiro_nf
				.SPEDPisCofins_nf = SPEDPisCofins_nf
				If Not IsColumnNull("NumNfle_nf") Then
					.NumNfle_nf = NumNfle_nf
				End If
				.IncidenciaTributaria_nf = IncidenciaTributaria_nf
				If Not IsColumnNull("NumRPSPrefeitura_nf") Then
					.NumRPSPrefeitura_nf = NumRPSPrefeitura_nf
				End If
				If Not IsColumnNull("NumCsf_nf") Then
					.NumCsf_nf = NumCsf_nf
				End If
				.EnviarSPEDReinf_nf = EnviarSPEDReinf_nf
				If Not IsColumnNull("CodigoTtsr_nf") Then
					.CodigoTtsr_nf = CodigoTtsr_nf
				End If
				If Not IsColumnNull("Obra_nf") Then
					.Obra_nf = Obra_nf
				End If
				.MeioPagamento_nf = MeioPagamento_nf
				.TipoContribuinteICMS_nf = TipoContribuinteICMS_nf
				.ConsumidorFinal_nf = ConsumidorFinal_nf
				If Not IsColumnNull("DescrMeioPagamento_nf") Then
					.DescrMeioPagamento_nf = DescrMeioPagamento_nf
				End If
				If Not IsColumnNull("Origem_nf") Then
					.Origem_nf = Origem_nf
				End If
				If Not IsColumnNull("CodigoNbs_nf") Then
					.CodigoNbs_nf = CodigoNbs_nf
				End If
				If Not IsColumnNull("CodigoTctn_nf") Then
					.CodigoTctn_nf = CodigoTctn_nf
				End If
				If Not IsColumnNull("CodPesIntermediario_nf") Then
					.CodPesIntermediario_nf = CodPesIntermediario_nf
				End If
			End If
		End With

		Return _NotasFiscaisInfo
	End Function

	<ComVisibleAttribute(False)> _
	Partial Public Class Parameters
		''' <summary>
		''' Each property calls CriaADODBAParameter on every read rather than returning a stored
		''' instance. The parameter name is the column name with an @ prefix.
		''' </summary>
		Public Shared ReadOnly Property Empresa_nf() As UAUADODB.Parameter
			Get
				' SmallInt, VarChar, Int and DateTime are SqlDbType members usable unqualified
				' through the Imports of System.Data.SqlDbType. The third argument is 0 for
				' fixed-size types and the character length for VarChar columns; for example,
				' Serie_nf gets 5 and Obs_nf gets 5000.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nf", SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Serie_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Serie_nf", VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property Tipo_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_nf", SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Status_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_nf", SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property IESubst_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IESubst_nf", VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property DataEmis_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataEmis_nf", DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataSaiEnt_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataSaiEnt_nf", DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodPes_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_nf", Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property PracaPgto_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PracaPgto_nf", VarChar, 50)
			End Get
		End Property
		Public Shared ReadOnly Property UfPgto_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UfPgto_nf", VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property ValorTotNota_nf() As UAUADODB.Parameter
			Get
				' Unlike the other properties, this one passes an ADO DataTypeEnum value directly,
				' together with two numbers, 18 and 6, instead of a SqlDbType and a single size.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorTotNota_nf", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property Especie_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Especie_nf", VarChar, 2)
			End Get
		End Property
		Public Shared ReadOnly Property Usuario_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Usuario_nf", VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property Obs_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_nf", VarChar, 5000)
			End Get
		End Property
		Public Shared ReadOnly Property CondPgto_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CondPgto_nf", VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property CodFisc_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodFisc_nf", VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property CodServAux_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodServAux_nf", VarChar, 20)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_nf", DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property EmpresaEscr_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaEscr_nf", SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Num_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_nf", Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumCid_nf() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCid_nf", Int, 0)
			End Get
		End Property
	End Class
End Class
