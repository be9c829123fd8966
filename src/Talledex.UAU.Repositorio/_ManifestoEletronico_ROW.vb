' Copies manifest records between a ManifestoEletronicoInfo object and the current row of the
' recordset held by the base SqlClientEntity, in both directions. AddNew moves the cursor to the
' row with the info's key, or appends a row, and writes the info's fields into it. GetInfoData
' reads the current row back into a fresh info object. Insert, Alter and Delete first run
' ValidaDados or ValidaDELETE and only then pass the info to the base class, so a validation
' exception stops the operation before the base call. The cursor is shared state: FindByPrimaryKey
' moves it, so Delete saves and restores position and filter around its local cleanup.
Option Strict Off
Option Explicit On
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ManifestoEletronico
    Inherits Talledex.UAU.DAL.SqlClientEntity


    ''' <summary>
    ''' Works like an upsert on the loaded recordset, keyed by Empresa_me and Num_me, the two fields
    ''' Delete copies before its own FindByPrimaryKey search. A loaded row with the same key is
    ''' overwritten field by field; otherwise a new row is appended and filled. Example: with rows
    ''' (1, 10) and (1, 12) loaded, an info with key (1, 10) rewrites the first row, and key (1, 11)
    ''' appends a third row. ValidaDados runs before any cursor movement, so when it throws the
    ''' recordset is left as it was.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objManifestoEletronicoInfo As ManifestoEletronicoInfo)

        ' Nothing in this block undoes partial work: if a setter throws partway through, the row
        ' keeps every field written before the failure.
        Try
            ' validacao dos dados
            ValidaDados(objManifestoEletronicoInfo)

            ' trabalha com a linha corrente do recordset.
            ' verifica se recordset não é vazio.
            If Me.RowCount <> 0 Then
                ' The search only runs when rows are loaded, since an empty recordset cannot
                ' match. FindByPrimaryKey moves the cursor, and the EOF test right after it is how
                ' the code learns whether a match was found.
                Me.FindByPrimaryKey(objManifestoEletronicoInfo)

                ' EOF here means no row with this key is loaded. When it is False the cursor stays
                ' on the matching row and every assignment below overwrites that row, so no second
                ' row with the same key is created in the recordset.
                If Me.DefaultView.EOF Then
                    ' não existe a linha corrente, caso ja exista, 
                    ' estamos trabalhando com ela.
                    ' então adiciona.
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to match, so a row is appended at once
                ' without a search.
                MyBase.AddNew()
            End If


            ' atribui valores as colunas. (Atribui a linha corrente do recordset)
            Me.Empresa_me = objManifestoEletronicoInfo.Empresa_me


            ' The key fields are written even when an existing row was found. In that case they
            ' equal the values just searched for; on a new row they set its key.
            Me.Num_me = objManifestoEletronicoInfo.Num_me


            Me.NumMDFe_me = objManifestoEletronicoInfo.NumMDFe_me


            Me.DataEmis_me = objManifestoEletronicoInfo.DataEmis_me


            ' Optional columns go through this check. When the info reports the column as null,
            ' the row column is set to null explicitly instead of being assigned the typed
            ' property. This matters on an overwritten row, because skipping the column would
            ' leave the row's previous value in place. Each If/Else block below follows the same
            ' rule.
            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.DataViagem_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.DataViagem_me)
            Else
                Me.DataViagem_me = objManifestoEletronicoInfo.DataViagem_me
            End If

            ' Columns assigned without a null check, like this one, are written straight from the
            ' info property on every call, whatever the info's null state for that column.
            Me.NumMnf_me = objManifestoEletronicoInfo.NumMnf_me


            Me.Serie_me = objManifestoEletronicoInfo.Serie_me


            Me.TipoEmitente_me = objManifestoEletronicoInfo.TipoEmitente_me


            ' TipoTransportador_me is optional, while TipoEmitente_me above is always written.
            ' GetInfoData keeps the same split when reading.
            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.TipoTransportador_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.TipoTransportador_me)
            Else
                Me.TipoTransportador_me = objManifestoEletronicoInfo.TipoTransportador_me
            End If

            Me.UFDescarregamento_me = objManifestoEletronicoInfo.UFDescarregamento_me


            Me.CodNacaoDescarregamento_me = objManifestoEletronicoInfo.CodNacaoDescarregamento_me


            Me.UFEmitente_me = objManifestoEletronicoInfo.UFEmitente_me


            Me.CodNacaoEmitente_me = objManifestoEletronicoInfo.CodNacaoEmitente_me


            Me.NumBrrLogBrr_me = objManifestoEletronicoInfo.NumBrrLogBrr_me


            Me.NumLogrLogBrr_me = objManifestoEletronicoInfo.NumLogrLogBrr_me


            ' NumEnd_me and Compl_me take the null check, while NumBrrLogBrr_me and
            ' NumLogrLogBrr_me above do not.
            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.NumEnd_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.NumEnd_me)
            Else
                Me.NumEnd_me = objManifestoEletronicoInfo.NumEnd_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.Compl_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.Compl_me)
            Else
                Me.Compl_me = objManifestoEletronicoInfo.Compl_me
            End If

            Me.CNPJ_me = objManifestoEletronicoInfo.CNPJ_me


            Me.TipoPes_me = objManifestoEletronicoInfo.TipoPes_me


            Me.InscrEst_me = objManifestoEletronicoInfo.InscrEst_me


            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.RNTRC_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.RNTRC_me)
            Else
                Me.RNTRC_me = objManifestoEletronicoInfo.RNTRC_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.CodAgendPorto_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.CodAgendPorto_me)
            Else
                Me.CodAgendPorto_me = objManifestoEletronicoInfo.CodAgendPorto_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.CodigoInternoVeiculo_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.CodigoInternoVeiculo_me)
            Else
                Me.CodigoInternoVeiculo_me = objManifestoEletronicoInfo.CodigoInternoVeiculo_me
            End If

            ' PlacaVeiculo_me is always written. CodigoInternoVeiculo_me before it and
            ' RenavanVeiculo_me after it may be set to null.
            Me.PlacaVeiculo_me = objManifestoEletronicoInfo.PlacaVeiculo_me


            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.RenavanVeiculo_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.RenavanVeiculo_me)
            Else
                Me.RenavanVeiculo_me = objManifestoEletronicoInfo.RenavanVeiculo_me
            End If

            Me.TaraVeiculo_me = objManifestoEletronicoInfo.TaraVeiculo_me


            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.CapacidadeKGVeiculo_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.CapacidadeKGVeiculo_me)
            Else
                Me.CapacidadeKGVeiculo_me = objManifestoEletronicoInfo.CapacidadeKGVeiculo_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.CapacidadeM3Veiculo_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.CapacidadeM3Veiculo_me)
            Else
                Me.CapacidadeM3Veiculo_me = objManifestoEletronicoInfo.CapacidadeM3Veiculo_me
            End If

            Me.TipoCarroceria_me = objManifestoEletronicoInfo.TipoCarroceria_me


            Me.TipoRodado_me = objManifestoEletronicoInfo.TipoRodado_me


            Me.ProprietarioNaoEhEmitente_me = objManifestoEletronicoInfo.ProprietarioNaoEhEmitente_me


            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.RNTRCProprietario_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.RNTRCProprietario_me)
            Else
                Me.RNTRCProprietario_me = objManifestoEletronicoInfo.RNTRCProprietario_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.TipoProprietario_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.TipoProprietario_me)
            Else
                Me.TipoProprietario_me = objManifestoEletronicoInfo.TipoProprietario_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.CodPesProprietario_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.CodPesProprietario_me)
            Else
                Me.CodPesProprietario_me = objManifestoEletronicoInfo.CodPesProprietario_me
            End If

            ' ChaveMDFe_me and Situacao_me are written unconditionally, so on an existing match
            ' the row always takes whatever the info holds for them.
            Me.ChaveMDFe_me = objManifestoEletronicoInfo.ChaveMDFe_me


            Me.Situacao_me = objManifestoEletronicoInfo.Situacao_me


            Me.TotalNFe_me = objManifestoEletronicoInfo.TotalNFe_me


            Me.ValorTotalMDFe_me = objManifestoEletronicoInfo.ValorTotalMDFe_me


            Me.CodigoUnidadeMedida_me = objManifestoEletronicoInfo.CodigoUnidadeMedida_me


            Me.PesoTotalCarga_me = objManifestoEletronicoInfo.PesoTotalCarga_me


            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.InfoAdicionaisFisco_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.InfoAdicionaisFisco_me)
            Else
                Me.InfoAdicionaisFisco_me = objManifestoEletronicoInfo.InfoAdicionaisFisco_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.InfoAdicionaisContribuinte_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.InfoAdicionaisContribuinte_me)
            Else
                Me.InfoAdicionaisContribuinte_me = objManifestoEletronicoInfo.InfoAdicionaisContribuinte_me
            End If

            ' XML_me is assigned directly with no null check, like the other required columns.
            Me.XML_me = objManifestoEletronicoInfo.XML_me


            Me.DataCadastro_me = objManifestoEletronicoInfo.DataCadastro_me


            Me.UsrCad_me = objManifestoEletronicoInfo.UsrCad_me


            ' IdRegistro_me is optional here and is copied from the info like any other column;
            ' this method does not generate it.
            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.IdRegistro_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.IdRegistro_me)
            Else
                Me.IdRegistro_me = objManifestoEletronicoInfo.IdRegistro_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.CodigoOrgaoRecepcao_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.CodigoOrgaoRecepcao_me)
            Else
                Me.CodigoOrgaoRecepcao_me = objManifestoEletronicoInfo.CodigoOrgaoRecepcao_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.TipoAmbiente_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.TipoAmbiente_me)
            Else
                Me.TipoAmbiente_me = objManifestoEletronicoInfo.TipoAmbiente_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.TipoEvento_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.TipoEvento_me)
            Else
                Me.TipoEvento_me = objManifestoEletronicoInfo.TipoEvento_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.ReciboEntrega_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.ReciboEntrega_me)
            Else
                Me.ReciboEntrega_me = objManifestoEletronicoInfo.ReciboEntrega_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.ObsMDFe_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.ObsMDFe_me)
            Else
                Me.ObsMDFe_me = objManifestoEletronicoInfo.ObsMDFe_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.NumLote_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.NumLote_me)
            Else
                Me.NumLote_me = objManifestoEletronicoInfo.NumLote_me
            End If

            ' UFVeiculo_me and CodNacaoVeiculo_me are required. UFVeiculoReboque_me, further down,
            ' takes the null check instead.
            Me.UFVeiculo_me = objManifestoEletronicoInfo.UFVeiculo_me


            Me.CodNacaoVeiculo_me = objManifestoEletronicoInfo.CodNacaoVeiculo_me


            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.JustificativaCancelamento_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.JustificativaCancelamento_me)
            Else
                Me.JustificativaCancelamento_me = objManifestoEletronicoInfo.JustificativaCancelamento_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.ReciboEntregaEvento_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.ReciboEntregaEvento_me)
            Else
                Me.ReciboEntregaEvento_me = objManifestoEletronicoInfo.ReciboEntregaEvento_me
            End If

            Me.UFCarregamento_me = objManifestoEletronicoInfo.UFCarregamento_me


            Me.CodNacaoCarregamento_me = objManifestoEletronicoInfo.CodNacaoCarregamento_me


            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.ProtocoloAutorizacao_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.ProtocoloAutorizacao_me)
            Else
                Me.ProtocoloAutorizacao_me = objManifestoEletronicoInfo.ProtocoloAutorizacao_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.CategoriaCombVeicular_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.CategoriaCombVeicular_me)
            Else
                Me.CategoriaCombVeicular_me = objManifestoEletronicoInfo.CategoriaCombVeicular_me
            End If

            ' Every column from here to the end of the method ends in Reboque_me, and each one
            ' takes the null check, so the whole group may be left null in the row.
            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.CodigoInternoVeiculoReboque_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.CodigoInternoVeiculoReboque_me)
            Else
                Me.CodigoInternoVeiculoReboque_me = objManifestoEletronicoInfo.CodigoInternoVeiculoReboque_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.PlacaVeiculoReboque_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.PlacaVeiculoReboque_me)
            Else
                Me.PlacaVeiculoReboque_me = objManifestoEletronicoInfo.PlacaVeiculoReboque_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.RenavanVeiculoReboque_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.RenavanVeiculoReboque_me)
            Else
                Me.RenavanVeiculoReboque_me = objManifestoEletronicoInfo.RenavanVeiculoReboque_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.TaraVeiculoReboque_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.TaraVeiculoReboque_me)
            Else
                Me.TaraVeiculoReboque_me = objManifestoEletronicoInfo.TaraVeiculoReboque_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.CapacidadeKGVeiculoReboque_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.CapacidadeKGVeiculoReboque_me)
            Else
                Me.CapacidadeKGVeiculoReboque_me = objManifestoEletronicoInfo.CapacidadeKGVeiculoReboque_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.CapacidadeM3VeiculoReboque_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.CapacidadeM3VeiculoReboque_me)
            Else
                Me.CapacidadeM3VeiculoReboque_me = objManifestoEletronicoInfo.CapacidadeM3VeiculoReboque_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.UFVeiculoReboque_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.UFVeiculoReboque_me)
            Else
                Me.UFVeiculoReboque_me = objManifestoEletronicoInfo.UFVeiculoReboque_me
            End If

            If objManifestoEletronicoInfo.IsColumnNull(objManifestoEletronicoInfo.ColumnNames.TipoCarroceriaReboque_me) Then
                Me.SetColumnNull(objManifestoEletronicoInfo.ColumnNames.TipoCarroceriaReboque_me)
            Else
                ' This is the last column copied. Nothing after the search or append moves the
                ' cursor, so a GetInfoData call right after reads back this same row.
                Me.TipoCarroceriaReboque_me = objManifestoEletronicoInfo.TipoCarroceriaReboque_me
            End If

        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace, so callers
            ' see the failure exactly as raised. The same holds in Insert, Alter and both Delete
            ' overloads.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Unlike AddNew, this method does not search or position the recordset itself. It validates
    ''' the info and then passes the whole info to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objManifestoEletronicoInfo As ManifestoEletronicoInfo)

        Try
            ' validacao dos dados
            ValidaDados(objManifestoEletronicoInfo)

            ' Reached only if ValidaDados returned without throwing.
            MyBase.Insert(objManifestoEletronicoInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Same shape as Insert: ValidaDados first, then the base Alter with the full info. Any key or
    ''' column handling beyond that is done by the base class.
    ''' </summary>
    Public Sub Alter(ByVal objManifestoEletronicoInfo As ManifestoEletronicoInfo)

        Try
            ' validacao dos dados
            ValidaDados(objManifestoEletronicoInfo)

            MyBase.Alter(objManifestoEletronicoInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Overload for callers that only know the key. It validates the key here, then builds an info
    ''' holding just Empresa_me and Num_me and passes it to the info overload. That overload runs
    ''' ValidaDELETE again on the same values before deleting.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_me As Short, ByVal Num_me As Integer)

        Try
            ' validacao dos dados
            ValidaDELETE(Empresa_me, Num_me)

            ' Only the two key fields are set, and every other property stays at its default. The
            ' info overload itself reads only these two fields.
            Dim objManifestoEletronicoParam As ManifestoEletronicoInfo = New ManifestoEletronicoInfo()
            objManifestoEletronicoParam.Empresa_me = Empresa_me
            objManifestoEletronicoParam.Num_me = Num_me

            ' Me.Delete with an info argument binds to the overload below, not to MyBase.Delete,
            ' so the local recordset cleanup also runs on this path.
            Me.Delete(objManifestoEletronicoParam)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes through the base class, then removes the matching row from the loaded recordset. The
    ''' steps run in order: validation, then the base delete, then the local removal.
    ''' </summary>
    Public Sub Delete(ByVal objManifestoEletronicoInfo As ManifestoEletronicoInfo)

        Dim objManifestoEletronicoSQL As ManifestoEletronico

        objManifestoEletronicoSQL = New ManifestoEletronico()

        Try
            ' validacao dos dados
            ValidaDELETE(objManifestoEletronicoInfo.Empresa_me, objManifestoEletronicoInfo.Num_me)

            ' If this call throws, the Catch rethrows before the cleanup below runs, so the row
            ' stays in the local recordset.
            MyBase.Delete(objManifestoEletronicoInfo)

            ' garante que o registro deletado sera excluido da 
            ' collection, evitando erro de chave duplicada. (ao tentar inserir uma
            '  linha com a mesma chave primaria do registro deletado)
            If Me.RowCount <> 0 Then
                ' guarda posicao e filtro
                Me.ArmazenarPosicaoEFiltro()

                Dim objManifestoEletronicoParam As ManifestoEletronicoInfo = New ManifestoEletronicoInfo()
                objManifestoEletronicoParam.Empresa_me = objManifestoEletronicoInfo.Empresa_me
                objManifestoEletronicoParam.Num_me = objManifestoEletronicoInfo.Num_me

                ' The search moves the cursor and may leave it at EOF. That is why position and
                ' filter are saved just before it and restored after the removal.
                Me.FindByPrimaryKey(objManifestoEletronicoParam)

                ' When the key is not loaded, nothing is removed, and position and filter are
                ' still restored.
                If Me.DefaultView.EOF = False Then
                    ' adAffectCurrent limits the delete to the row the search found. Other rows in
                    ' the recordset, and any pending edits on them, are left alone.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' adAffectCurrent is passed again here, so the acceptance covers only the row
                    ' just deleted.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' restaura posicao e filtro
                Me.RestaurarPosicaoFiltro()
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Reads whichever row the cursor is on, so callers must position it first, for example with
    ''' FindByPrimaryKey, or right after AddNew, which leaves the cursor on the row it filled.
    ''' Required columns are read directly; optional ones are read only when not null. This mirrors
    ''' the split AddNew uses when writing.
    ''' </summary>
    Public Function GetInfoData() As ManifestoEletronicoInfo

        ' Created before the EOF/BOF check so the method has an object to return in both branches.
        Dim objManifestoEletronicoInfo As ManifestoEletronicoInfo = New ManifestoEletronicoInfo()

        ' This is false when there is no current row, that is, when EOF or BOF is set.
        ' The method then returns a new info object with every property left at its
        ' default.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' Empresa_me and Num_me are the two fields Delete uses to locate a row. An info
            ' returned here can therefore be passed to Delete(info) to remove the row it came
            ' from.
            objManifestoEletronicoInfo.Empresa_me = Me.Empresa_me

            objManifestoEletronicoInfo.Num_me = Me.Num_me

            objManifestoEletronicoInfo.NumMDFe_me = Me.NumMDFe_me

            objManifestoEletronicoInfo.DataEmis_me = Me.DataEmis_me

            ' For a null column the info property is not assigned and keeps its default, so
            ' the caller gets no value for that field.
            If Not Me.IsColumnNull(ColumnNames.DataViagem_me) Then
                objManifestoEletronicoInfo.DataViagem_me = Me.DataViagem_me
            End If

            objManifestoEletronicoInfo.NumMnf_me = Me.NumMnf_me

            objManifestoEletronicoInfo.Serie_me = Me.Serie_me

            objManifestoEletronicoInfo.TipoEmitente_me = Me.TipoEmitente_me

            If Not Me.IsColumnNull(ColumnNames.TipoTransportador_me) Then
                objManifestoEletronicoInfo.TipoTransportador_me = Me.TipoTransportador_me
            End If

            objManifestoEletronicoInfo.UFDescarregamento_me = Me.UFDescarregamento_me

            objManifestoEletronicoInfo.CodNacaoDescarregamento_me = Me.CodNacaoDescarregamento_me

            objManifestoEletronicoInfo.UFEmitente_me = Me.UFEmitente_me

            objManifestoEletronicoInfo.CodNacaoEmitente_me = Me.CodNacaoEmitente_me

            objManifestoEletronicoInfo.NumBrrLogBrr_me = Me.NumBrrLogBrr_me

            objManifestoEletronicoInfo.NumLogrLogBrr_me = Me.NumLogrLogBrr_me

            If Not Me.IsColumnNull(ColumnNames.NumEnd_me) Then
                objManifestoEletronicoInfo.NumEnd_me = Me.NumEnd_me
            End If

            If Not Me.IsColumnNull(ColumnNames.Compl_me) Then
                objManifestoEletronicoInfo.Compl_me = Me.Compl_me
            End If

            objManifestoEletronicoInfo.CNPJ_me = Me.CNPJ_me

            objManifestoEletronicoInfo.TipoPes_me = Me.TipoPes_me

            objManifestoEletronicoInfo.InscrEst_me = Me.InscrEst_me

            If Not Me.IsColumnNull(ColumnNames.RNTRC_me) Then
                objManifestoEletronicoInfo.RNTRC_me = Me.RNTRC_me
            End If

            If Not Me.IsColumnNull(ColumnNames.CodAgendPorto_me) Then
                objManifestoEletronicoInfo.CodAgendPorto_me = Me.CodAgendPorto_me
            End If

            If Not Me.IsColumnNull(ColumnNames.CodigoInternoVeiculo_me) Then
                objManifestoEletronicoInfo.CodigoInternoVeiculo_me = Me.CodigoInternoVeiculo_me
            End If

            objManifestoEletronicoInfo.PlacaVeiculo_me = Me.PlacaVeiculo_me

            If Not Me.IsColumnNull(ColumnNames.RenavanVeiculo_me) Then
                objManifestoEletronicoInfo.RenavanVeiculo_me = Me.RenavanVeiculo_me
            End If

            objManifestoEletronicoInfo.TaraVeiculo_me = Me.TaraVeiculo_me

            If Not Me.IsColumnNull(ColumnNames.CapacidadeKGVeiculo_me) Then
                objManifestoEletronicoInfo.CapacidadeKGVeiculo_me = Me.CapacidadeKGVeiculo_me
            End If

            If Not Me.IsColumnNull(ColumnNames.CapacidadeM3Veiculo_me) Then
                objManifestoEletronicoInfo.CapacidadeM3Veiculo_me = Me.CapacidadeM3Veiculo_me
            End If

            objManifestoEletronicoInfo.TipoCarroceria_me = Me.TipoCarroceria_me

            objManifestoEletronicoInfo.TipoRodado_me = Me.TipoRodado_me

            objManifestoEletronicoInfo.ProprietarioNaoEhEmitente_me = Me.ProprietarioNaoEhEmitente_me

            If Not Me.IsColumnNull(ColumnNames.RNTRCProprietario_me) Then
                objManifestoEletronicoInfo.RNTRCProprietario_me = Me.RNTRCProprietario_me
            End If

            If Not Me.IsColumnNull(ColumnNames.TipoProprietario_me) Then
                objManifestoEletronicoInfo.TipoProprietario_me = Me.TipoProprietario_me
            End If

            If Not Me.IsColumnNull(ColumnNames.CodPesProprietario_me) Then
                objManifestoEletronicoInfo.CodPesProprietario_me = Me.CodPesProprietario_me
            End If

            ' Required columns are read through the typed property without IsColumnNull, so this
            ' method does not filter out a null stored in one of them.
            objManifestoEletronicoInfo.ChaveMDFe_me = Me.ChaveMDFe_me

            objManifestoEletronicoInfo.Situacao_me = Me.Situacao_me

            objManifestoEletronicoInfo.TotalNFe_me = Me.TotalNFe_me

            objManifestoEletronicoInfo.ValorTotalMDFe_me = Me.ValorTotalMDFe_me

            objManifestoEletronicoInfo.CodigoUnidadeMedida_me = Me.CodigoUnidadeMedida_me

            objManifestoEletronicoInfo.PesoTotalCarga_me = Me.PesoTotalCarga_me

            If Not Me.IsColumnNull(ColumnNames.InfoAdicionaisFisco_me) Then
                objManifestoEletronicoInfo.InfoAdicionaisFisco_me = Me.InfoAdicionaisFisco_me
            End If

            If Not Me.IsColumnNull(ColumnNames.InfoAdicionaisContribuinte_me) Then
                objManifestoEletronicoInfo.InfoAdicionaisContribuinte_me = Me.InfoAdicionaisContribuinte_me
            End If

            objManifestoEletronicoInfo.XML_me = Me.XML_me

            objManifestoEletronicoInfo.DataCadastro_me = Me.DataCadastro_me

            objManifestoEletronicoInfo.UsrCad_me = Me.UsrCad_me

            If Not Me.IsColumnNull(ColumnNames.IdRegistro_me) Then
                objManifestoEletronicoInfo.IdRegistro_me = Me.IdRegistro_me
            End If

            If Not Me.IsColumnNull(ColumnNames.CodigoOrgaoRecepcao_me) Then
                objManifestoEletronicoInfo.CodigoOrgaoRecepcao_me = Me.CodigoOrgaoRecepcao_me
            End If

            If Not Me.IsColumnNull(ColumnNames.TipoAmbiente_me) Then
                objManifestoEletronicoInfo.TipoAmbiente_me = Me.TipoAmbiente_me
            End If

            If Not Me.IsColumnNull(ColumnNames.TipoEvento_me) Then
                objManifestoEletronicoInfo.TipoEvento_me = Me.TipoEvento_me
            End If

            If Not Me.IsColumnNull(ColumnNames.ReciboEntrega_me) Then
                objManifestoEletronicoInfo.ReciboEntrega_me = Me.ReciboEntrega_me
            End If

            If Not Me.IsColumnNull(ColumnNames.ObsMDFe_me) Then
                objManifestoEletronicoInfo.ObsMDFe_me = Me.ObsMDFe_me
            End If

            If Not Me.IsColumnNull(ColumnNames.NumLote_me) Then
                objManifestoEletronicoInfo.NumLote_me = Me.NumLote_me
            End If

            objManifestoEletronicoInfo.UFVeiculo_me = Me.UFVeiculo_me

            objManifestoEletronicoInfo.CodNacaoVeiculo_me = Me.CodNacaoVeiculo_me

            If Not Me.IsColumnNull(ColumnNames.JustificativaCancelamento_me) Then
                objManifestoEletronicoInfo.JustificativaCancelamento_me = Me.JustificativaCancelamento_me
            End If

            If Not Me.IsColumnNull(ColumnNames.ReciboEntregaEvento_me) Then
                objManifestoEletronicoInfo.ReciboEntregaEvento_me = Me.ReciboEntregaEvento_me
            End If

            objManifestoEletronicoInfo.UFCarregamento_me = Me.UFCarregamento_me

            objManifestoEletronicoInfo.CodNacaoCarregamento_me = Me.CodNacaoCarregamento_me

            If Not Me.IsColumnNull(ColumnNames.ProtocoloAutorizacao_me) Then
                objManifestoEletronicoInfo.ProtocoloAutorizacao_me = Me.ProtocoloAutorizacao_me
            End If

            If Not Me.IsColumnNull(ColumnNames.CategoriaCombVeicular_me) Then
                objManifestoEletronicoInfo.CategoriaCombVeicular_me = Me.CategoriaCombVeicular_me
            End If

            ' The Reboque_me group is read with a null check on each column, matching AddNew. For
            ' a row with no values in this group, every one of these properties keeps its default.
            If Not Me.IsColumnNull(ColumnNames.CodigoInternoVeiculoReboque_me) Then
                objManifestoEletronicoInfo.CodigoInternoVeiculoReboque_me = Me.CodigoInternoVeiculoReboque_me
            End If

            If Not Me.IsColumnNull(ColumnNames.PlacaVeiculoReboque_me) Then
                objManifestoEletronicoInfo.PlacaVeiculoReboque_me = Me.PlacaVeiculoReboque_me
            End If

            If Not Me.IsColumnNull(ColumnNames.RenavanVeiculoReboque_me) Then
                objManifestoEletronicoInfo.RenavanVeiculoReboque_me = Me.RenavanVeiculoReboque_me
            End If

            If Not Me.IsColumnNull(ColumnNames.TaraVeiculoReboque_me) Then
                objManifestoEletronicoInfo.TaraVeiculoReboque_me = Me.TaraVeiculoReboque_me
            End If

            If Not Me.IsColumnNull(ColumnNames.CapacidadeKGVeiculoReboque_me) Then
                objManifestoEletronicoInfo.CapacidadeKGVeiculoReboque_me = Me.CapacidadeKGVeiculoReboque_me
            End If

            If Not Me.IsColumnNull(ColumnNames.CapacidadeM3VeiculoReboque_me) Then
                objManifestoEletronicoInfo.CapacidadeM3VeiculoReboque_me = Me.CapacidadeM3VeiculoReboque_me
            End If

            If Not Me.IsColumnNull(ColumnNames.UFVeiculoReboque_me) Then
                objManifestoEletronicoInfo.UFVeiculoReboque_me = Me.UFVeiculoReboque_me
            End If

            If Not Me.IsColumnNull(ColumnNames.TipoCarroceriaReboque_me) Then
                objManifestoEletronicoInfo.TipoCarroceriaReboque_me = Me.TipoCarroceriaReboque_me
            End If

        End If

        ' The object is always returned and never Nothing, even when there is no current row.
        Return objManifestoEletronicoInfo

    End Function

    <ComVisible(False)>
    Partial Public Class Parameters

        ''' <summary>
        ''' Each property builds an ADO parameter named after its column with an @ prefix and a SQL
        ''' Server type. Each Get calls UAUADODBUtil.CriaADODBAParameter again rather than returning
        ''' a stored object.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_me As Parameter
            Get
                ' SmallInt matches the Short type of Empresa_me in Delete. Size 0 is passed for
                ' fixed-size types, while the VarChar parameters below pass a length.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_me", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Num_me As Parameter
            Get
                ' Int matches the Integer type of Num_me in Delete. Together with Empresa_me it
                ' forms the key pair used by both Delete overloads.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_me", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumMDFe_me As Parameter
            Get
                ' VarChar with length 20, the largest size among these parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@NumMDFe_me", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property DataEmis_me As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataEmis_me", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataViagem_me As Parameter
            Get
                ' DataViagem_me is optional in AddNew and GetInfoData, but its parameter is built
                ' exactly like the required DataEmis_me one, so the parameter does not express
                ' nullability.
                Return UAUADODBUtil.CriaADODBAParameter("@DataViagem_me", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumMnf_me As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMnf_me", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Serie_me As Parameter
            Get
                ' Serie_me and UFDescarregamento_me both use VarChar with length 5.
                Return UAUADODBUtil.CriaADODBAParameter("@Serie_me", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property TipoEmitente_me As Parameter
            Get
                ' TipoEmitente_me and TipoTransportador_me use TinyInt, the smallest integer type
                ' among these parameters, with size 0 like the other fixed-size types.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoEmitente_me", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoTransportador_me As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoTransportador_me", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UFDescarregamento_me As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UFDescarregamento_me", SqlDbType.VarChar, 5)
            End Get
        End Property
    End Class

End Class
