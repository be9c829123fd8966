' Extends the _Obras entity's nested WhereClause with a way to clear its filters and a helper that
' queues equality filters on the entity's query. WhereClauseReset sets every stored _..._W filter
' field to Nothing, then calls FlushWhereParameters on the entity's Query, so both the clause's
' own fields and the conditions already queued are emptied. TearOffWhereParameter is built around
' one WhereClause and reaches the entity through that clause's _entity field on every property
' read. Each property creates a WhereParameter for one column with the Equal operand, registers it
' on the entity's Query under the entity's QuerySource, and returns it. The two sides share only
' the entity's Query: conditions queued by the tear-off build up there until WhereClauseReset
' flushes them.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Obras
    Inherits SqlClientEntity
    Partial Public Class WhereClause
#Region "WhereClause Reset"
        ''' <summary>
        ''' Clears every stored where value of this clause, then flushes the where parameters
        ''' already queued on the entity's query. Both steps are needed. Setting the fields to
        ''' Nothing does not remove parameters that the tear-off properties have already added to
        ''' the query, and flushing alone leaves the field values in place. Any new _..._W field
        ''' added to this clause must also be set to Nothing here, or it keeps its value across a
        ''' reset.
        ''' </summary>
        Public Sub WhereClauseReset()
            ' ===============================================================
            ' This function will clear all the Where Parameters that have 
            ' been previously set and set the Query state to a Reset State
            ' ===============================================================

            ' Reset the where parameters
            Me._Cod_obr_W = Nothing
            ' Each assignment stands alone and none reads another field, so their order carries no
            ' meaning. The list follows the same column order as the tear-off properties further
            ' down, which makes a missing entry easier to spot when a column is added to both.
            Me._Fisc_obr_W = Nothing
            ' Assigning Nothing gives each field its type's default value: a null reference for a
            ' reference type, or zero, False or the default date for a value type. A cleared field
            ' is therefore not always a null reference, and code that tests these fields should
            ' allow for that.
            Me._Descr_obr_W = Nothing
            Me._Ender_obr_W = Nothing
            Me._Setor_obr_W = Nothing
            Me._Cid_obr_W = Nothing
            Me._Uf_obr_W = Nothing
            Me._Cep_obr_W = Nothing
            Me._Dtini_obr_W = Nothing
            Me._Dtfim_obr_W = Nothing
            Me._Status_obr_W = Nothing
            Me._Fone_obr_W = Nothing
            Me._Fax_obr_W = Nothing
            ' _CodGrupo_obr_W is a different field from _CodGrupoContabil_obr_W further down. The
            ' shared prefix does not let one assignment cover both, so each keeps its own line.
            Me._CodGrupo_obr_W = Nothing
            Me._TipoObra_obr_W = Nothing
            Me._FiscRec_obr_W = Nothing
            Me._EnderEntr_obr_W = Nothing
            Me._SetorEntr_obr_W = Nothing
            ' _CidEntr_obr_W and the other ...Entr fields are cleared separately from their plain
            ' counterparts such as _Cid_obr_W, because each is a field of its own.
            Me._CidEntr_obr_W = Nothing
            Me._UfEntr_obr_W = Nothing
            Me._CepEntr_obr_W = Nothing
            Me._TipoOC_obr_W = Nothing
            Me._EmpPaga_obr_W = Nothing
            Me._EmpFatura_obr_W = Nothing
            Me._CodObrNet_obr_W = Nothing
            Me._CodCentroCustoNet_obr_W = Nothing
            Me._CodEnderEntregaNet_obr_W = Nothing
            Me._CodRegiaoNet_obr_W = Nothing
            Me._DataCad_obr_W = Nothing
            Me._UsrCad_obr_W = Nothing
            Me._DataAlt_obr_W = Nothing
            Me._UsrAlt_obr_W = Nothing
            Me._Anexos_obr_W = Nothing
            Me._CarenciaAtraso_obr_W = Nothing
            Me._Multa_obr_W = Nothing
            Me._Juros_obr_W = Nothing
            Me._JurosContrato_obr_W = Nothing
            Me._CorrecaoAtr_obr_W = Nothing
            ' Visual Basic identifiers are case-insensitive, so the mixed _Obr and _obr endings in
            ' this list have no effect on which field each line clears. A field spelled with
            ' different casing here still binds to its declaration.
            Me._TipoUtilFis_Obr_W = Nothing
            Me._TipoUtilFin_Obr_W = Nothing
            Me._FoneEntr_obr_W = Nothing
            Me._FaxEntr_obr_W = Nothing
            Me._MesReplanejar_obr_W = Nothing
            Me._ContaPlc_obr_W = Nothing
            Me._ContaBanco_obr_W = Nothing
            Me._NumeroBanco_obr_W = Nothing
            Me._Carteira_obr_W = Nothing
            Me._LotacaoFolha_obr_W = Nothing
            Me._CEI_obr_W = Nothing
            Me._NumCid_obr_W = Nothing
            Me._NumCidEntr_obr_W = Nothing
            Me._PorcTolEntrega_obr_W = Nothing
            Me._ContaBancoPg_obr_W = Nothing
            Me._NumeroBancoPg_obr_W = Nothing
            Me._Empresa_obr_W = Nothing
            Me._NumeroBancoAdm_obr_W = Nothing
            Me._ContaBancoAdm_obr_W = Nothing
            ' From _CarteiraAdm_obr_W down, the fields have no matching property in
            ' TearOffWhereParameter, so the tear-off never queues conditions for these columns.
            ' The reset still clears each of them on its own line.
            Me._CarteiraAdm_obr_W = Nothing
            Me._ValidaFeriado_Obr_W = Nothing
            Me._NumSet_obr_W = Nothing
            Me._NumContEmpree_obr_W = Nothing
            Me._NumEmpree_obr_W = Nothing
            Me._ReajusteAnual_obr_W = Nothing
            Me._DataLancamento_obr_W = Nothing
            Me._NumCreci_obr_W = Nothing
            Me._TipoCreci_obr_W = Nothing
            Me._FimAnuncio_obr_W = Nothing
            Me._DiaUtil_Obr_W = Nothing
            Me._EmpresaIntermediadora_Obr_W = Nothing
            Me._EmpSet_obr_W = Nothing
            Me._CustoDesembolso_Obr_W = Nothing
            Me._DDDFone_Obr_W = Nothing
            Me._DDDFoneEntr_Obr_W = Nothing
            Me._DDDFax_Obr_W = Nothing
            Me._DDDFaxEnt_Obr_W = Nothing
            Me._BoletoDetalhado_obr_W = Nothing
            Me._PorcTxAdm_Obr_W = Nothing
            Me._FecharMesAutomatico_obr_W = Nothing
            Me._TipoCaucaoTxAdm_Obr_W = Nothing
            Me._CaucaoTxAdm_Obr_W = Nothing
            Me._ImpostosTxAdm_Obr_W = Nothing
            Me._NumPcbObra_obr_W = Nothing
            Me._NumPcbAdm_obr_W = Nothing
            Me._NumPcbAvulso_obr_W = Nothing
            Me._AtInat_obr_W = Nothing
            Me._TipoTxAdm_Obr_W = Nothing
            Me._ApropriarCustoDtPgto_Obr_W = Nothing
            Me._ProcessoPago_Obr_W = Nothing
            ' _NumeroBancoBI_obr_W and _ContaBi_obr_W follow the same pattern as the Pg and Adm
            ' bank pairs above. Each is a separate field and is cleared on its own line.
            Me._NumeroBancoBI_obr_W = Nothing
            Me._ContaBi_obr_W = Nothing
            Me._PorcTotPrecoUnit_Obr_W = Nothing
            Me._ApontSiAplic_obr_W = Nothing
            Me._ControlaEstornoPL_obr_W = Nothing
            Me._FiscFolha_obr_W = Nothing
            Me._ParcCustaAdm_obr_W = Nothing
            Me._ConvenioBancoPg_obr_W = Nothing
            Me._ControlaValorLimite_obr_W = Nothing
            Me._PorcInadimp_obr_W = Nothing
            Me._ControleSolicitacao_obr_W = Nothing
            Me._ObraTipoDepart_Obr_W = Nothing
            ' Clearing _CodGrupoContabil_obr_W leaves no trace on _CodGrupo_obr_W, which is reset
            ' near the top. Only the two separate lines together clear both.
            Me._CodGrupoContabil_obr_W = Nothing
            Me._ControlaServExterno_obr_W = Nothing
            Me._MaxParcelamento_obr_W = Nothing
            Me._ModalidadesCartao_obr_W = Nothing
            Me._FiscControleFin_obr_W = Nothing
            Me._CodPesObra_obr_W = Nothing
            Me._PorcTotPrecoUnitReducao_Obr_W = Nothing
            ' A new field belongs after this last assignment and before the flush, so the field
            ' list stays in one block. The flush call takes no arguments, so it does not depend on
            ' which fields were listed here.
            Me._NumPcbAvulsoPIX_obr_W = Nothing

            ' Call Flush on the Private Query object
            Me._entity.Query.FlushWhereParameters()
        End Sub
#End Region

#Region "TearOff's"
        ''' <summary>
        ''' Nested helper whose properties each queue one equality condition on the owning entity's
        ''' query. ComVisible(False) hides it from COM clients even if the enclosing assembly is
        ''' exposed to COM.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The clause passed in supplies the entity whose Query and QuerySource every property
            ''' uses. It is stored as given with no check. If it is Nothing, construction succeeds,
            ''' but every later property read fails with a NullReferenceException when it reaches
            ''' the entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' The clause reference is kept, not the entity. Each Get below therefore looks up
                ' _clause._entity at read time instead of using a value captured during
                ' construction.
                Me._clause = clause
            End Sub

#Region "TearOff's"
            ''' <summary>
            ''' Reading this property changes state. Each Get builds a new WhereParameter for
            ''' Cod_obr with the Equal operand and appends it to the entity's query. Two reads add
            ''' two conditions. A debugger that evaluates the property while stepping also adds one.
            ''' WhereClauseReset is the way to clear what has been queued.
            ''' </summary>
            Public ReadOnly Property Cod_obr() As WhereParameter
                Get
                    ' The column name is a string literal, so renaming the property or the column
                    ' does not update it. It has to stay in step with Parameters.Cod_obr, or the
                    ' condition names one column while using another column's parameter
                    ' definition. The operand is always Equal in this class; no property here
                    ' builds any other comparison.
                    Dim where As WhereParameter = New WhereParameter("Cod_obr", Parameters.Cod_obr, WhereParameter.Operand.Equal)
                    ' The condition is registered against the entity's QuerySource, so it belongs
                    ' to the entity's query and not to this tear-off. Nothing here checks for an
                    ' existing condition on the same column, so repeated reads are not merged into
                    ' one.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The object is returned after it has been queued, so the caller receives a
                    ' condition that is already part of the query. Ignoring the return value does
                    ' not undo the add.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as Cod_obr: every read queues a fresh equality condition on Fisc_obr,
            ''' with its own literal column name that must match Parameters.Fisc_obr.
            ''' </summary>
            Public ReadOnly Property Fisc_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Fisc_obr", Parameters.Fisc_obr, WhereParameter.Operand.Equal)
                    ' For example, reading Fisc_obr once and Cod_obr twice leaves three conditions
                    ' queued on the entity's query, two of them for Cod_obr. A single
                    ' WhereClauseReset call then flushes all three through FlushWhereParameters.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' No Get has a guard. If the clause's _entity is Nothing, the access to Query throws
            ''' after the WhereParameter has been built, but before anything is queued.
            ''' </summary>
            Public ReadOnly Property Descr_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Descr_obr", Parameters.Descr_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Ender_obr and EnderEntr_obr are separate columns, and filtering on Ender_obr adds
            ''' nothing for EnderEntr_obr. The same holds for each plain column and its Entr
            ''' counterpart below: Setor, Cid, Uf, Cep, Fone, Fax and NumCid.
            ''' </summary>
            Public ReadOnly Property Ender_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Ender_obr", Parameters.Ender_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The condition is created without a comparison value. The three constructor arguments
            ''' are the column name, the column's Parameters definition and the operand, and nothing
            ''' else is set before the condition is queued.
            ''' </summary>
            Public ReadOnly Property Setor_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Setor_obr", Parameters.Setor_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Cid_obr and NumCid_obr are different columns with different literals. Choosing one
            ''' does not filter on the other.
            ''' </summary>
            Public ReadOnly Property Cid_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Cid_obr", Parameters.Cid_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A read adds a condition even when the caller only wants to look at the returned
            ''' object. Code that reads Uf_obr to inspect it before deciding whether to filter has
            ''' already added the filter.
            ''' </summary>
            Public ReadOnly Property Uf_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Uf_obr", Parameters.Uf_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cep_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Cep_obr", Parameters.Cep_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Dtini_obr and Dtfim_obr each queue only an equality condition on their own column.
            ''' Reading both adds two separate conditions. Neither property expresses a range
            ''' between the two dates.
            ''' </summary>
            Public ReadOnly Property Dtini_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Dtini_obr", Parameters.Dtini_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dtfim_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Dtfim_obr", Parameters.Dtfim_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Status_obr", Parameters.Status_obr, WhereParameter.Operand.Equal)
                    ' After WhereClauseReset, reading Status_obr once leaves one condition from
                    ' this tear-off on the query. Reading it again before the next reset makes two
                    ' conditions for the same column.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Fone_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Fone_obr", Parameters.Fone_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Fax_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Fax_obr", Parameters.Fax_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The literal is "CodGrupo_obr", not the contabil grouping column. That column has a
            ''' reset field in WhereClauseReset but no property in this tear-off.
            ''' </summary>
            Public ReadOnly Property CodGrupo_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodGrupo_obr", Parameters.CodGrupo_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoObra_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoObra_obr", Parameters.TipoObra_obr, WhereParameter.Operand.Equal)
                    ' Like every property here, TipoObra_obr returns a fresh WhereParameter on
                    ' each read. Two reads give two distinct objects, each queued separately.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FiscRec_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("FiscRec_obr", Parameters.FiscRec_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EnderEntr_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EnderEntr_obr", Parameters.EnderEntr_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SetorEntr_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("SetorEntr_obr", Parameters.SetorEntr_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CidEntr_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CidEntr_obr", Parameters.CidEntr_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UfEntr_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UfEntr_obr", Parameters.UfEntr_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CepEntr_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CepEntr_obr", Parameters.CepEntr_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOC_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoOC_obr", Parameters.TipoOC_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' EmpPaga_obr and EmpFatura_obr are filtered independently. To filter on both, read
            ''' both properties, which queues two conditions, one per column.
            ''' </summary>
            Public ReadOnly Property EmpPaga_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpPaga_obr", Parameters.EmpPaga_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpFatura_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpFatura_obr", Parameters.EmpFatura_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The four ...Net_obr properties (CodObrNet, CodCentroCustoNet, CodEnderEntregaNet and
            ''' CodRegiaoNet) keep the same one-condition-per-read rule. They are not combined into
            ''' a single condition.
            ''' </summary>
            Public ReadOnly Property CodObrNet_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodObrNet_obr", Parameters.CodObrNet_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCentroCustoNet_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodCentroCustoNet_obr", Parameters.CodCentroCustoNet_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEnderEntregaNet_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodEnderEntregaNet_obr", Parameters.CodEnderEntregaNet_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodRegiaoNet_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodRegiaoNet_obr", Parameters.CodRegiaoNet_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCad_obr and DataAlt_obr, like the other date columns, only ever compare with
            ''' Equal.
            ''' </summary>
            Public ReadOnly Property DataCad_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_obr", Parameters.DataCad_obr, WhereParameter.Operand.Equal)
                    ' The registration call passes the entity's QuerySource on every read, so the
                    ' condition is tied to the entity's source and not to this tear-off object.
                    ' Dropping the tear-off afterwards leaves the condition queued.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrCad_obr and UsrAlt_obr are separate columns. Reading one never touches the other.
            ''' </summary>
            Public ReadOnly Property UsrCad_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCad_obr", Parameters.UsrCad_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAlt_obr", Parameters.DataAlt_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrAlt_obr", Parameters.UsrAlt_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Anexos_obr is compared with Equal like every other column here. No property in this
            ''' class builds a null test or a pattern match for it.
            ''' </summary>
            Public ReadOnly Property Anexos_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Anexos_obr", Parameters.Anexos_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarenciaAtraso_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CarenciaAtraso_obr", Parameters.CarenciaAtraso_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Multa_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Multa_obr", Parameters.Multa_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Juros_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Juros_obr", Parameters.Juros_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Juros_obr and JurosContrato_obr differ only in their literals and Parameters
            ''' members. A slip between the two changes which column is filtered, so check both
            ''' arguments together when editing either one.
            ''' </summary>
            Public ReadOnly Property JurosContrato_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("JurosContrato_obr", Parameters.JurosContrato_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CorrecaoAtr_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CorrecaoAtr_obr", Parameters.CorrecaoAtr_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The name here ends in _Obr with a capital O, unlike most columns of this class. The
            ''' literal copies the Parameters member and the matching _TipoUtilFis_Obr_W field
            ''' exactly, so keep the casing as it stands when editing.
            ''' </summary>
            Public ReadOnly Property TipoUtilFis_Obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoUtilFis_Obr", Parameters.TipoUtilFis_Obr, WhereParameter.Operand.Equal)
                    ' The registration line is the same in every property; only the constructor
                    ' line above it differs from one column to the next. A new property needs just
                    ' that line changed, in both the literal and the Parameters member.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same casing as TipoUtilFis_Obr: the literal and Parameters.TipoUtilFin_Obr both use
            ''' _Obr and must keep matching each other.
            ''' </summary>
            Public ReadOnly Property TipoUtilFin_Obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoUtilFin_Obr", Parameters.TipoUtilFin_Obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FoneEntr_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("FoneEntr_obr", Parameters.FoneEntr_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FaxEntr_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("FaxEntr_obr", Parameters.FaxEntr_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesReplanejar_obr() As WhereParameter
                Get
                    ' MesReplanejar_obr, like the rest, gets a condition whose column name and
                    ' Parameters definition are paired by hand in this one line. Nothing checks at
                    ' run time that the literal matches the Parameters member.
                    Dim where As WhereParameter = New WhereParameter("MesReplanejar_obr", Parameters.MesReplanejar_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaPlc_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ContaPlc_obr", Parameters.ContaPlc_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ContaBanco_obr, ContaBancoPg_obr and ContaBancoAdm_obr are separate columns, each
            ''' with its own property and literal. Filtering on one never adds a condition on the
            ''' others.
            ''' </summary>
            Public ReadOnly Property ContaBanco_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ContaBanco_obr", Parameters.ContaBanco_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumeroBanco_obr, NumeroBancoPg_obr and NumeroBancoAdm_obr are likewise distinct.
            ''' Each read queues a condition on that one column only.
            ''' </summary>
            Public ReadOnly Property NumeroBanco_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumeroBanco_obr", Parameters.NumeroBanco_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Carteira_obr has a property here, but CarteiraAdm_obr, which WhereClauseReset also
            ''' clears, does not.
            ''' </summary>
            Public ReadOnly Property Carteira_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Carteira_obr", Parameters.Carteira_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LotacaoFolha_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("LotacaoFolha_obr", Parameters.LotacaoFolha_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CEI_obr() As WhereParameter
                Get
                    ' The literal is written as "CEI_obr" with an upper-case prefix, matching
                    ' Parameters.CEI_obr as it is spelled. Keep the two spelled alike when
                    ' editing.
                    Dim where As WhereParameter = New WhereParameter("CEI_obr", Parameters.CEI_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCid_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCid_obr", Parameters.NumCid_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCidEntr_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCidEntr_obr", Parameters.NumCidEntr_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal matches only exact values. For this or any other column, the tear-off offers
            ''' no tolerance or range comparison.
            ''' </summary>
            Public ReadOnly Property PorcTolEntrega_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcTolEntrega_obr", Parameters.PorcTolEntrega_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaBancoPg_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ContaBancoPg_obr", Parameters.ContaBancoPg_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroBancoPg_obr() As WhereParameter
                Get
                    ' NumeroBancoPg_obr is paired with ContaBancoPg_obr only by name. Each is a
                    ' separate property, and reading one queues nothing for the other.
                    Dim where As WhereParameter = New WhereParameter("NumeroBancoPg_obr", Parameters.NumeroBancoPg_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Empresa_obr is its own column, separate from EmpPaga_obr and EmpFatura_obr. Reading
            ''' it queues one equality condition on Empresa_obr alone.
            ''' </summary>
            Public ReadOnly Property Empresa_obr() As WhereParameter
                Get
                    ' The only link between the Parameters member and the literal is this line.
                    ' Parameters.Empresa_obr must exist for the class to compile, but the string
                    ' is not checked against it.
                    Dim where As WhereParameter = New WhereParameter("Empresa_obr", Parameters.Empresa_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroBancoAdm_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumeroBancoAdm_obr", Parameters.NumeroBancoAdm_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the last property of the tear-off. A column added here also needs a matching
            ''' Parameters member and, to be cleared by name, a _..._W line in WhereClauseReset, so
            ''' the three lists stay aligned.
            ''' </summary>
            Public ReadOnly Property ContaBancoAdm_obr() As WhereParameter
                Get
                    ' Like every Get in this class, this line changes the entity's shared Query.
                    ' Any code holding the same entity sees the added condition, whichever
                    ' tear-off or clause queued it.
                    Dim where As WhereParameter = New WhereParameter("ContaBancoAdm_obr", Parameters.ContaBancoAdm_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

#End Region

            ''' <summary>
            ''' Assigned only in the constructor. Every property reaches the entity through it, so a
            ''' tear-off stays bound to one clause and that clause's entity for its whole life.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

    End Class
End Class
