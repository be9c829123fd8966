' Holds the reset step of the _EmpresaESocial entity's AggregateClause and a JoinClause that
' builds join conditions and result columns over a wrapped JoinParameter. AggregateClauseReset
' clears the clause's per-column where fields together with the aggregate parameters registered on
' the entity's query. JoinClause forwards result-column calls to its JoinParameter and files
' conditions through AddJoinCondition under a key made from the column name, prefixed with another
' clause's joined alias when one is given. A condition already stored under that key is returned
' again. Column properties cache the condition obtained from a lazily created
' TearOffJoinParameter, one field per column, so ClearJoinConditions must empty the shared
' JoinConditions collection and reset those fields together to keep the cache and the collection
' in step.
Imports System
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL
Imports UAUADODB



Partial Public MustInherit Class _EmpresaESocial
    Inherits SqlClientEntity


    Partial Public Class AggregateClause

        ''' <summary>
        ''' Reset all of the Aggregate Parameters in the where clause
        ''' </summary>
        Public Sub AggregateClauseReset()
            ' The per-column where fields are set back to Nothing in the same call that flushes
            ' the query's aggregate parameters. This way the clause's own state and the parameter
            ' list held by the entity's query start over together. Clearing only one of them would
            ' leave the clause and the query out of step.
            _Empresa_empes_W = Nothing
            _CodSoftwareHouse_empes_W = Nothing
            _CodClasTributaria_empes_W = Nothing
            _TipoClasTributaria_empes_W = Nothing
            _IndCooperativa_empes_W = Nothing
            _IndConstrutora_empes_W = Nothing
            _IndDadosIsencao_empes_W = Nothing
            _SiglaMinisterio_empes_W = Nothing
            _NumCertificado_empes_W = Nothing
            _DataEmissaoCert_empes_W = Nothing
            _DataVenctoCert_empes_W = Nothing
            _NumProtRenovacao_empes_W = Nothing
            _DataProtRenovacao_empes_W = Nothing
            _DataDOU_empes_W = Nothing
            _NumPagDOU_empes_W = Nothing
            _IndInfoFGTS_empes_W = Nothing
            _FinanciamentoFGTS_empes_W = Nothing
            _DebitoAutomatico_empes_W = Nothing
            _AvisoSMS_empes_W = Nothing
            _AgendaRecolhimento_empes_W = Nothing
            _DataAlt_empes_W = Nothing
            _UsrAlt_empes_W = Nothing
            _IndAcordoIsencaoMulta_empes_W = Nothing
            _InfoComplementares_empes_W = Nothing
            _IndSocioOstensivo_empes_W = Nothing
            _IndSituacaoEspecial_empes_W = Nothing
            _IndSitucaoPesFis_empes_W = Nothing
            _ProcMenorAprendiz_empes_W = Nothing
            _ProcJudTerceiro_empes_W = Nothing
            _RegistroPonto_empes_W = Nothing
            _IndContratoAprendiz_empes_W = Nothing
            _IndEntidadeEducativa_empes_W = Nothing
            _IndContDeficiencia_empes_W = Nothing
            _IndTrabalhoTemporario_empes_W = Nothing
            _NumRegTrabalhoTemporario_empes_W = Nothing
            _NumProcDeficiencia_empes_W = Nothing
            _IndContrSubstituida_empes_W = Nothing
            _IndDesFolha_empes_W = Nothing
            _DtInicioF1_empes_W = Nothing
            _TipoAmbF1_empes_W = Nothing
            _DtInicioF2_empes_W = Nothing
            _TipoAmbF2_empes_W = Nothing
            _DtInicioF3_empes_W = Nothing
            _TipoAmbF3_empes_W = Nothing
            _DtInicioF4_empes_W = Nothing
            _TipoAmbF4_empes_W = Nothing
            _DtSEFIPAlocacao_empes_W = Nothing
            _IndOptRegEletron_empes_W = Nothing


            ' The aggregate parameters live on the query of the entity this clause belongs to, not
            ' on the clause itself. Resetting the fields above does not remove anything already
            ' registered. This flush is what empties the query's list.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

#If False Then
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_empes", Parameters.Empresa_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSoftwareHouse_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodSoftwareHouse_empes", Parameters.CodSoftwareHouse_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodClasTributaria_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodClasTributaria_empes", Parameters.CodClasTributaria_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoClasTributaria_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoClasTributaria_empes", Parameters.TipoClasTributaria_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndCooperativa_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndCooperativa_empes", Parameters.IndCooperativa_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndConstrutora_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndConstrutora_empes", Parameters.IndConstrutora_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndDadosIsencao_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndDadosIsencao_empes", Parameters.IndDadosIsencao_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SiglaMinisterio_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("SiglaMinisterio_empes", Parameters.SiglaMinisterio_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCertificado_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCertificado_empes", Parameters.NumCertificado_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEmissaoCert_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataEmissaoCert_empes", Parameters.DataEmissaoCert_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVenctoCert_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataVenctoCert_empes", Parameters.DataVenctoCert_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProtRenovacao_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumProtRenovacao_empes", Parameters.NumProtRenovacao_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataProtRenovacao_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataProtRenovacao_empes", Parameters.DataProtRenovacao_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataDOU_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataDOU_empes", Parameters.DataDOU_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPagDOU_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumPagDOU_empes", Parameters.NumPagDOU_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndInfoFGTS_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndInfoFGTS_empes", Parameters.IndInfoFGTS_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FinanciamentoFGTS_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("FinanciamentoFGTS_empes", Parameters.FinanciamentoFGTS_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DebitoAutomatico_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DebitoAutomatico_empes", Parameters.DebitoAutomatico_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AvisoSMS_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("AvisoSMS_empes", Parameters.AvisoSMS_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AgendaRecolhimento_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("AgendaRecolhimento_empes", Parameters.AgendaRecolhimento_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataAlt_empes", Parameters.DataAlt_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrAlt_empes", Parameters.UsrAlt_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndAcordoIsencaoMulta_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndAcordoIsencaoMulta_empes", Parameters.IndAcordoIsencaoMulta_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InfoComplementares_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("InfoComplementares_empes", Parameters.InfoComplementares_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndSocioOstensivo_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndSocioOstensivo_empes", Parameters.IndSocioOstensivo_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndSituacaoEspecial_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndSituacaoEspecial_empes", Parameters.IndSituacaoEspecial_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndSitucaoPesFis_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndSitucaoPesFis_empes", Parameters.IndSitucaoPesFis_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProcMenorAprendiz_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ProcMenorAprendiz_empes", Parameters.ProcMenorAprendiz_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProcJudTerceiro_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ProcJudTerceiro_empes", Parameters.ProcJudTerceiro_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RegistroPonto_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("RegistroPonto_empes", Parameters.RegistroPonto_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndContratoAprendiz_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndContratoAprendiz_empes", Parameters.IndContratoAprendiz_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndEntidadeEducativa_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndEntidadeEducativa_empes", Parameters.IndEntidadeEducativa_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndContDeficiencia_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndContDeficiencia_empes", Parameters.IndContDeficiencia_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndTrabalhoTemporario_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndTrabalhoTemporario_empes", Parameters.IndTrabalhoTemporario_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRegTrabalhoTemporario_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumRegTrabalhoTemporario_empes", Parameters.NumRegTrabalhoTemporario_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcDeficiencia_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumProcDeficiencia_empes", Parameters.NumProcDeficiencia_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndContrSubstituida_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndContrSubstituida_empes", Parameters.IndContrSubstituida_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndDesFolha_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndDesFolha_empes", Parameters.IndDesFolha_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicioF1_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DtInicioF1_empes", Parameters.DtInicioF1_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAmbF1_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoAmbF1_empes", Parameters.TipoAmbF1_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicioF2_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DtInicioF2_empes", Parameters.DtInicioF2_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAmbF2_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoAmbF2_empes", Parameters.TipoAmbF2_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicioF3_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DtInicioF3_empes", Parameters.DtInicioF3_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAmbF3_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoAmbF3_empes", Parameters.TipoAmbF3_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicioF4_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DtInicioF4_empes", Parameters.DtInicioF4_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAmbF4_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoAmbF4_empes", Parameters.TipoAmbF4_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtSEFIPAlocacao_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DtSEFIPAlocacao_empes", Parameters.DtSEFIPAlocacao_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndOptRegEletron_empes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndOptRegEletron_empes", Parameters.IndOptRegEletron_empes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
#End If

    End Class


    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause

        ''' <summary>
        ''' Every other member of JoinClause works through this JoinParameter: result columns, the
        ''' JoinConditions collection and the tear-off built from it. There is no check for Nothing
        ''' here. A missing parameter therefore only surfaces when one of those members first uses
        ''' it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is built on the first read and the same instance is returned on every later
        ''' read of this clause. Column properties reach their conditions through this property, so
        ''' the first column read on a clause also creates the tear-off from the stored
        ''' JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Stays Nothing until TearOff is first read. ClearJoinConditions does not reset this
        ''' field, so after a clear the same tear-off, tied to the same JoinParameter, is reused.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Passes the column name straight to the JoinParameter with no checking at this level.
        ''' Result columns are kept apart from join conditions, so ClearJoinConditions leaves them
        ''' in place.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Only the joined table's result columns are cleared here. The join conditions and the
        ''' cached per-column fields are untouched, so the two kinds of state can be reset
        ''' independently.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' This empties the join parameter's condition collection. The per-column fields
        ''' below (_Empresa_empes_J and the rest) are also set back to Nothing, so a property
        ''' read after this call registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The collection is emptied first and the per-column caches follow. If a cache field
            ' kept its old value, for example after Empresa_empes had been read once, a later read
            ' would hand back a condition no longer in the collection and would not register a new
            ' one.
            _joinparameter.JoinConditions.Clear()
            _Empresa_empes_J = Nothing
            _CodSoftwareHouse_empes_J = Nothing
            _CodClasTributaria_empes_J = Nothing
            _TipoClasTributaria_empes_J = Nothing
            _IndCooperativa_empes_J = Nothing
            _IndConstrutora_empes_J = Nothing
            _IndDadosIsencao_empes_J = Nothing
            _SiglaMinisterio_empes_J = Nothing
            _NumCertificado_empes_J = Nothing
            _DataEmissaoCert_empes_J = Nothing
            _DataVenctoCert_empes_J = Nothing
            _NumProtRenovacao_empes_J = Nothing
            _DataProtRenovacao_empes_J = Nothing
            _DataDOU_empes_J = Nothing
            _NumPagDOU_empes_J = Nothing
            _IndInfoFGTS_empes_J = Nothing
            _FinanciamentoFGTS_empes_J = Nothing
            _DebitoAutomatico_empes_J = Nothing
            _AvisoSMS_empes_J = Nothing
            _AgendaRecolhimento_empes_J = Nothing
            _DataAlt_empes_J = Nothing
            _UsrAlt_empes_J = Nothing
            _IndAcordoIsencaoMulta_empes_J = Nothing
            _InfoComplementares_empes_J = Nothing
            _IndSocioOstensivo_empes_J = Nothing
            _IndSituacaoEspecial_empes_J = Nothing
            _IndSitucaoPesFis_empes_J = Nothing
            _ProcMenorAprendiz_empes_J = Nothing
            _ProcJudTerceiro_empes_J = Nothing
            _RegistroPonto_empes_J = Nothing
            _IndContratoAprendiz_empes_J = Nothing
            _IndEntidadeEducativa_empes_J = Nothing
            _IndContDeficiencia_empes_J = Nothing
            _IndTrabalhoTemporario_empes_J = Nothing
            _NumRegTrabalhoTemporario_empes_J = Nothing
            _NumProcDeficiencia_empes_J = Nothing
            _IndContrSubstituida_empes_J = Nothing
            _IndDesFolha_empes_J = Nothing
            _DtInicioF1_empes_J = Nothing
            _TipoAmbF1_empes_J = Nothing
            _DtInicioF2_empes_J = Nothing
            _TipoAmbF2_empes_J = Nothing
            _DtInicioF3_empes_J = Nothing
            _TipoAmbF3_empes_J = Nothing
            _DtInicioF4_empes_J = Nothing
            _TipoAmbF4_empes_J = Nothing
            _DtSEFIPAlocacao_empes_J = Nothing
            _IndOptRegEletron_empes_J = Nothing
        End Sub

        ''' <summary>
        ''' This is a find-or-create step keyed by column and source alias. When the key is already
        ''' present, the stored condition is returned unchanged and the Operand argument is ignored.
        ''' A first call with Equal followed by a second call with another operand still yields the
        ''' Equal condition.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            ' The key identifies a condition inside this join parameter's JoinConditions
            ' collection. Its form depends on whether the column is qualified by another join
            ' clause.
            Dim key As String

            If FromJoinClause Is Nothing Then
                ' Without a source clause the key is the bare parameter name with every "@"
                ' removed, so "@Empresa_empes" gives "Empresa_empes". The CType to _Parameter
                ' throws an InvalidCastException for any other Parameter type. A ColumnParameter
                ' of Nothing fails with a NullReferenceException on Name.
                key =  CType(ColumnParameter, _Parameter).Name.Replace("@", "")
            Else
                ' With a source clause the name is qualified by that clause's joined alias in
                ' brackets. An alias of X and "@Empresa_empes" give "[X].[Empresa_empes]". The
                ' same column joined from two different clauses thus gets two separate entries,
                ' and both differ from the unqualified key. The other clause's private
                ' _joinparameter is readable here because it is the same class.
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & CType(ColumnParameter, _Parameter).Name.Replace("@", "") & "]"
            End If

            Dim condition As JoinCondition

            ' The lookup keeps AddJoinCondition from adding a second condition for a key that is
            ' already present. Repeated calls for the same column and alias all share one
            ' condition.
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                ' This reuses the condition already stored under this key, whatever operand it was
                ' created with.
                condition = Me._joinparameter.JoinConditions(key)
            Else
                ' A new condition takes the computed key, the caller's column parameter and the
                ' operand. The remaining constructor arguments are fixed values, identical for
                ' every condition created here.
                condition = New JoinCondition(key, ColumnParameter, String.Empty, Operand, false, Nothing, Nothing)
                ' The new condition is registered through the join parameter's AddJoinCondition
                ' method, not by writing into the JoinConditions collection directly.
                Me._joinparameter.AddJoinCondition(condition)
            End If

            ' The caller gets either the stored instance or the one just registered, never an
            ' unregistered copy made by this method.
            Return condition
        End Function


        ''' <summary>
        ''' This is the join parameter given to the constructor. Its JoinConditions collection is
        ''' the state shared by AddJoinCondition, ClearJoinConditions and the tear-off built from
        ''' it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' One cache field per column, each filled by its property on first read. Only
        ''' ClearJoinConditions touches the shared collection; it also sets these fields back
        ''' to Nothing.
        ''' </summary>
        Private _Empresa_empes_J As JoinCondition  = Nothing
        Private _CodSoftwareHouse_empes_J As JoinCondition  = Nothing
        Private _CodClasTributaria_empes_J As JoinCondition  = Nothing
        Private _TipoClasTributaria_empes_J As JoinCondition  = Nothing
        Private _IndCooperativa_empes_J As JoinCondition  = Nothing
        Private _IndConstrutora_empes_J As JoinCondition  = Nothing
        Private _IndDadosIsencao_empes_J As JoinCondition  = Nothing
        Private _SiglaMinisterio_empes_J As JoinCondition  = Nothing
        Private _NumCertificado_empes_J As JoinCondition  = Nothing
        Private _DataEmissaoCert_empes_J As JoinCondition  = Nothing
        Private _DataVenctoCert_empes_J As JoinCondition  = Nothing
        Private _NumProtRenovacao_empes_J As JoinCondition  = Nothing
        Private _DataProtRenovacao_empes_J As JoinCondition  = Nothing
        Private _DataDOU_empes_J As JoinCondition  = Nothing
        Private _NumPagDOU_empes_J As JoinCondition  = Nothing
        Private _IndInfoFGTS_empes_J As JoinCondition  = Nothing
        Private _FinanciamentoFGTS_empes_J As JoinCondition  = Nothing
        Private _DebitoAutomatico_empes_J As JoinCondition  = Nothing
        Private _AvisoSMS_empes_J As JoinCondition  = Nothing
        Private _AgendaRecolhimento_empes_J As JoinCondition  = Nothing
        Private _DataAlt_empes_J As JoinCondition  = Nothing
        Private _UsrAlt_empes_J As JoinCondition  = Nothing
        Private _IndAcordoIsencaoMulta_empes_J As JoinCondition  = Nothing
        Private _InfoComplementares_empes_J As JoinCondition  = Nothing
        Private _IndSocioOstensivo_empes_J As JoinCondition  = Nothing
        Private _IndSituacaoEspecial_empes_J As JoinCondition  = Nothing
        Private _IndSitucaoPesFis_empes_J As JoinCondition  = Nothing
        Private _ProcMenorAprendiz_empes_J As JoinCondition  = Nothing
        Private _ProcJudTerceiro_empes_J As JoinCondition  = Nothing
        Private _RegistroPonto_empes_J As JoinCondition  = Nothing
        Private _IndContratoAprendiz_empes_J As JoinCondition  = Nothing
        Private _IndEntidadeEducativa_empes_J As JoinCondition  = Nothing
        Private _IndContDeficiencia_empes_J As JoinCondition  = Nothing
        Private _IndTrabalhoTemporario_empes_J As JoinCondition  = Nothing
        Private _NumRegTrabalhoTemporario_empes_J As JoinCondition  = Nothing
        Private _NumProcDeficiencia_empes_J As JoinCondition  = Nothing
        Private _IndContrSubstituida_empes_J As JoinCondition  = Nothing
        Private _IndDesFolha_empes_J As JoinCondition  = Nothing
        Private _DtInicioF1_empes_J As JoinCondition  = Nothing
        Private _TipoAmbF1_empes_J As JoinCondition  = Nothing
        Private _DtInicioF2_empes_J As JoinCondition  = Nothing
        Private _TipoAmbF2_empes_J As JoinCondition  = Nothing
        Private _DtInicioF3_empes_J As JoinCondition  = Nothing
        Private _TipoAmbF3_empes_J As JoinCondition  = Nothing
        Private _DtInicioF4_empes_J As JoinCondition  = Nothing
        Private _TipoAmbF4_empes_J As JoinCondition  = Nothing
        Private _DtSEFIPAlocacao_empes_J As JoinCondition  = Nothing
        Private _IndOptRegEletron_empes_J As JoinCondition  = Nothing

        ''' <summary>
        ''' A read returns the cached condition for this column on this clause instance. Two
        ''' JoinClause objects each keep their own cache even if they wrap the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property Empresa_empes() As JoinCondition
            Get
                If Me._Empresa_empes_J Is Nothing Then
                    ' The condition comes from the tear-off only on the first read and is
                    ' cached afterwards. Later reads skip the tear-off until
                    ' ClearJoinConditions resets the field. If the tear-off yields Nothing,
                    ' the next read asks it again.
                    Me._Empresa_empes_J = me.TearOff.Empresa_empes 
                End If
                return Me._Empresa_empes_J 
            End Get
        End Property

        ''' <summary>
        ''' This follows the same lazy pattern as Empresa_empes, but with its own cache field.
        ''' Reading one column's property never fills or resets another column's cache.
        ''' </summary>
        Public ReadOnly Property CodSoftwareHouse_empes() As JoinCondition
            Get
                If Me._CodSoftwareHouse_empes_J Is Nothing Then
                    ' The value is fetched through TearOff only while the field is Nothing. After
                    ' ClearJoinConditions resets the field, the next read fetches it again through
                    ' the same tear-off.
                    Me._CodSoftwareHouse_empes_J = me.TearOff.CodSoftwareHouse_empes 
                End If
                return Me._CodSoftwareHouse_empes_J 
            End Get
        End Property

    End Class

End Class
