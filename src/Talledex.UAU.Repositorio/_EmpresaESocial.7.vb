' Builds equality filters on the _EmpresaESocial columns and attaches them to the entity's query.
' Each TearOffWhereParameter property constructs a WhereParameter from a column name, that
' column's entry in Parameters and Operand.Equal, then registers it with the owning entity's Query
' under QuerySource as soon as it is read. The WhereClause properties sit in front of those
' tear-off properties and cache each result in a per-column _W field, so reading a column
' repeatedly registers it once. WhereClauseReset sets every cached field back to Nothing and then
' calls FlushWhereParameters on the same query, so the next read of a column builds and registers
' a new parameter.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports System.ComponentModel


Partial Public MustInherit Class _EmpresaESocial
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Stores the owning WhereClause so every property below can reach its _entity, whose
            ''' Query and QuerySource receive the new parameters; nothing here checks the argument,
            ''' so a Nothing clause surfaces only when the first property dereferences
            ''' _clause._entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Reading this property has a side effect: every read builds a new equality parameter
            ''' and adds it to the entity's query, so two direct reads register two parameters. The
            ''' cached properties on WhereClause call these tear-off members at most once per column
            ''' between resets, which is what keeps the query free of repeats.
            ''' </summary>
            Public ReadOnly Property Empresa_empes() As WhereParameter
                Get
                    ' The column name string is the same text as the Parameters member and the
                    ' property name; Operand.Equal is the comparison given at construction, for
                    ' every column in this class.
                    Dim where As WhereParameter = New WhereParameter("Empresa_empes", Parameters.Empresa_empes, WhereParameter.Operand.Equal)
                    ' Registration happens here, before the caller receives the parameter, and
                    ' goes through _clause._entity because the tear-off keeps only the clause, not
                    ' the entity; QuerySource is passed along with the parameter on every call.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returns the instance that was just registered, which a WhereClause property
                    ' stores in its _W field.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build, register and return sequence as Empresa_empes, for the
            ''' CodSoftwareHouse_empes column; each direct read adds one more Equal parameter to the
            ''' query.
            ''' </summary>
            Public ReadOnly Property CodSoftwareHouse_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodSoftwareHouse_empes", Parameters.CodSoftwareHouse_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CodClasTributaria_empes, registered with the entity's query on
            ''' every read of this property.
            ''' </summary>
            Public ReadOnly Property CodClasTributaria_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodClasTributaria_empes", Parameters.CodClasTributaria_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on TipoClasTributaria_empes; like the other tear-off members it
            ''' keeps no result between reads, so caching is left to the caller.
            ''' </summary>
            Public ReadOnly Property TipoClasTributaria_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoClasTributaria_empes", Parameters.TipoClasTributaria_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers an Equal parameter for IndCooperativa_empes each time it is
            ''' read.
            ''' </summary>
            Public ReadOnly Property IndCooperativa_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndCooperativa_empes", Parameters.IndCooperativa_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal parameter for IndConstrutora_empes, added to the query under the entity's
            ''' QuerySource before being returned.
            ''' </summary>
            Public ReadOnly Property IndConstrutora_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndConstrutora_empes", Parameters.IndConstrutora_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal parameter for IndDadosIsencao_empes; reading it twice directly leaves two
            ''' entries for this column in the query.
            ''' </summary>
            Public ReadOnly Property IndDadosIsencao_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndDadosIsencao_empes", Parameters.IndDadosIsencao_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on SiglaMinisterio_empes, built from
            ''' Parameters.SiglaMinisterio_empes and registered immediately.
            ''' </summary>
            Public ReadOnly Property SiglaMinisterio_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("SiglaMinisterio_empes", Parameters.SiglaMinisterio_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal parameter for NumCertificado_empes, registered on each read.
            ''' </summary>
            Public ReadOnly Property NumCertificado_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCertificado_empes", Parameters.NumCertificado_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on DataEmissaoCert_empes; Operand.Equal is the comparison given here
            ''' for this date column too.
            ''' </summary>
            Public ReadOnly Property DataEmissaoCert_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataEmissaoCert_empes", Parameters.DataEmissaoCert_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers an Equal parameter for DataVenctoCert_empes on each read.
            ''' </summary>
            Public ReadOnly Property DataVenctoCert_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataVenctoCert_empes", Parameters.DataVenctoCert_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source of the parameter cached by WhereClause.NumProtRenovacao_empes, which reads
            ''' this member only while its _W field is Nothing.
            ''' </summary>
            Public ReadOnly Property NumProtRenovacao_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumProtRenovacao_empes", Parameters.NumProtRenovacao_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source of the parameter cached by WhereClause.DataProtRenovacao_empes; each read
            ''' registers a new Equal parameter.
            ''' </summary>
            Public ReadOnly Property DataProtRenovacao_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataProtRenovacao_empes", Parameters.DataProtRenovacao_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.DataDOU_empes; builds from Parameters.DataDOU_empes and
            ''' registers before returning.
            ''' </summary>
            Public ReadOnly Property DataDOU_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataDOU_empes", Parameters.DataDOU_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.NumPagDOU_empes; each read adds one Equal parameter for this
            ''' column to the query.
            ''' </summary>
            Public ReadOnly Property NumPagDOU_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumPagDOU_empes", Parameters.NumPagDOU_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.IndInfoFGTS_empes, registered under the entity's QuerySource.
            ''' </summary>
            Public ReadOnly Property IndInfoFGTS_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndInfoFGTS_empes", Parameters.IndInfoFGTS_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.FinanciamentoFGTS_empes; an Equal parameter is built and
            ''' registered on every read.
            ''' </summary>
            Public ReadOnly Property FinanciamentoFGTS_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("FinanciamentoFGTS_empes", Parameters.FinanciamentoFGTS_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.DebitoAutomatico_empes, following the same three steps as
            ''' every member of this class.
            ''' </summary>
            Public ReadOnly Property DebitoAutomatico_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DebitoAutomatico_empes", Parameters.DebitoAutomatico_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.AvisoSMS_empes; reads made outside that cached property each
            ''' register an extra parameter.
            ''' </summary>
            Public ReadOnly Property AvisoSMS_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AvisoSMS_empes", Parameters.AvisoSMS_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.AgendaRecolhimento_empes, built with Operand.Equal and
            ''' registered at once.
            ''' </summary>
            Public ReadOnly Property AgendaRecolhimento_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AgendaRecolhimento_empes", Parameters.AgendaRecolhimento_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.DataAlt_empes; each read adds one Equal parameter on this
            ''' column.
            ''' </summary>
            Public ReadOnly Property DataAlt_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAlt_empes", Parameters.DataAlt_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.UsrAlt_empes, registered with the entity's query on every
            ''' read.
            ''' </summary>
            Public ReadOnly Property UsrAlt_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrAlt_empes", Parameters.UsrAlt_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.IndAcordoIsencaoMulta_empes; builds from
            ''' Parameters.IndAcordoIsencaoMulta_empes.
            ''' </summary>
            Public ReadOnly Property IndAcordoIsencaoMulta_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndAcordoIsencaoMulta_empes", Parameters.IndAcordoIsencaoMulta_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.InfoComplementares_empes; the Equal operand applies to this
            ''' column as to all the others.
            ''' </summary>
            Public ReadOnly Property InfoComplementares_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("InfoComplementares_empes", Parameters.InfoComplementares_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.IndSocioOstensivo_empes, registered before it is returned.
            ''' </summary>
            Public ReadOnly Property IndSocioOstensivo_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndSocioOstensivo_empes", Parameters.IndSocioOstensivo_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.IndSituacaoEspecial_empes; each read registers another Equal
            ''' parameter.
            ''' </summary>
            Public ReadOnly Property IndSituacaoEspecial_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndSituacaoEspecial_empes", Parameters.IndSituacaoEspecial_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.IndSitucaoPesFis_empes; the column string keeps this exact
            ''' spelling, matching the Parameters member and the cached field.
            ''' </summary>
            Public ReadOnly Property IndSitucaoPesFis_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndSitucaoPesFis_empes", Parameters.IndSitucaoPesFis_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.ProcMenorAprendiz_empes, built and registered on every read.
            ''' </summary>
            Public ReadOnly Property ProcMenorAprendiz_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ProcMenorAprendiz_empes", Parameters.ProcMenorAprendiz_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.ProcJudTerceiro_empes; registration goes through the clause's
            ''' _entity like the rest.
            ''' </summary>
            Public ReadOnly Property ProcJudTerceiro_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ProcJudTerceiro_empes", Parameters.ProcJudTerceiro_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.RegistroPonto_empes; each read adds one Equal parameter.
            ''' </summary>
            Public ReadOnly Property RegistroPonto_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("RegistroPonto_empes", Parameters.RegistroPonto_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.IndContratoAprendiz_empes, registered under QuerySource.
            ''' </summary>
            Public ReadOnly Property IndContratoAprendiz_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndContratoAprendiz_empes", Parameters.IndContratoAprendiz_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.IndEntidadeEducativa_empes; direct repeated reads add
            ''' repeated parameters.
            ''' </summary>
            Public ReadOnly Property IndEntidadeEducativa_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndEntidadeEducativa_empes", Parameters.IndEntidadeEducativa_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.IndContDeficiencia_empes, built from its Parameters entry
            ''' with Operand.Equal.
            ''' </summary>
            Public ReadOnly Property IndContDeficiencia_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndContDeficiencia_empes", Parameters.IndContDeficiencia_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Source for WhereClause.IndTrabalhoTemporario_empes; like every member above, it
            ''' registers first and then returns the new parameter.
            ''' </summary>
            Public ReadOnly Property IndTrabalhoTemporario_empes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndTrabalhoTemporario_empes", Parameters.IndTrabalhoTemporario_empes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Assigned only by the constructor and read by every property in this class to reach
            ''' the entity and its query.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Returns the clause to an unfiltered state in two steps: every cached _W field goes back
        ''' to Nothing, then the query's where parameters are flushed. The two steps are done
        ''' together because a cleared field makes the next read register a new parameter, while a
        ''' field left set would keep returning a parameter from before the flush without
        ''' registering it again.
        ''' </summary>
        Public Sub WhereClauseReset()

        ' A field set to Nothing is what makes its property rebuild on the next read; for example,
        ' after a reset, reading DataDOU_empes finds Nothing and calls TearOff.DataDOU_empes
        ' again, which registers one new parameter.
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
        ' This list must name every cached _W field; a column property added without a line here
        ' would keep returning its old parameter after a reset.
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
        ' Last cached field; all of them are cleared before the flush below runs.
        _IndOptRegEletron_empes_W = Nothing

            ' Acts on the same Me._entity.Query that every tear-off property registers with, so
            ' one call covers the parameters added through any column.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Lazy and cached: the first read finds _NumProtRenovacao_empes_W empty, calls
        ''' TearOff.NumProtRenovacao_empes (which registers the parameter with the query) and stores
        ''' the result; later reads return the stored object, so this column is registered once
        ''' until WhereClauseReset clears the field.
        ''' </summary>
        Public ReadOnly Property NumProtRenovacao_empes() As WhereParameter 
            Get
                ' Is Nothing is the only test, so the field is refilled only after
                ' WhereClauseReset has set it back to Nothing.
                If _NumProtRenovacao_empes_W Is Nothing Then
                    _NumProtRenovacao_empes_W = TearOff.NumProtRenovacao_empes
                End If
                ' Example: three reads of this property before a reset give the same object and
                ' one registration, whereas three direct reads of the tear-off member would give
                ' three.
                Return _NumProtRenovacao_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.DataProtRenovacao_empes; the first read registers, later reads
        ''' reuse _DataProtRenovacao_empes_W.
        ''' </summary>
        Public ReadOnly Property DataProtRenovacao_empes() As WhereParameter 
            Get
                If _DataProtRenovacao_empes_W Is Nothing Then
                    _DataProtRenovacao_empes_W = TearOff.DataProtRenovacao_empes
                End If
                Return _DataProtRenovacao_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.DataDOU_empes; the filter is registered with the query once per
        ''' reset cycle.
        ''' </summary>
        Public ReadOnly Property DataDOU_empes() As WhereParameter 
            Get
                If _DataDOU_empes_W Is Nothing Then
                    _DataDOU_empes_W = TearOff.DataDOU_empes
                End If
                Return _DataDOU_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.NumPagDOU_empes, following the same check, fill and return
        ''' sequence.
        ''' </summary>
        Public ReadOnly Property NumPagDOU_empes() As WhereParameter 
            Get
                If _NumPagDOU_empes_W Is Nothing Then
                    _NumPagDOU_empes_W = TearOff.NumPagDOU_empes
                End If
                Return _NumPagDOU_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.IndInfoFGTS_empes; _IndInfoFGTS_empes_W holds the registered
        ''' parameter until the next reset.
        ''' </summary>
        Public ReadOnly Property IndInfoFGTS_empes() As WhereParameter 
            Get
                If _IndInfoFGTS_empes_W Is Nothing Then
                    _IndInfoFGTS_empes_W = TearOff.IndInfoFGTS_empes
                End If
                Return _IndInfoFGTS_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.FinanciamentoFGTS_empes; repeated reads return one object.
        ''' </summary>
        Public ReadOnly Property FinanciamentoFGTS_empes() As WhereParameter 
            Get
                If _FinanciamentoFGTS_empes_W Is Nothing Then
                    _FinanciamentoFGTS_empes_W = TearOff.FinanciamentoFGTS_empes
                End If
                Return _FinanciamentoFGTS_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.DebitoAutomatico_empes; the tear-off is called only while the
        ''' field is Nothing.
        ''' </summary>
        Public ReadOnly Property DebitoAutomatico_empes() As WhereParameter 
            Get
                If _DebitoAutomatico_empes_W Is Nothing Then
                    _DebitoAutomatico_empes_W = TearOff.DebitoAutomatico_empes
                End If
                Return _DebitoAutomatico_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.AvisoSMS_empes, registered on first read only.
        ''' </summary>
        Public ReadOnly Property AvisoSMS_empes() As WhereParameter 
            Get
                If _AvisoSMS_empes_W Is Nothing Then
                    _AvisoSMS_empes_W = TearOff.AvisoSMS_empes
                End If
                Return _AvisoSMS_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.AgendaRecolhimento_empes; WhereClauseReset clears its field.
        ''' </summary>
        Public ReadOnly Property AgendaRecolhimento_empes() As WhereParameter 
            Get
                If _AgendaRecolhimento_empes_W Is Nothing Then
                    _AgendaRecolhimento_empes_W = TearOff.AgendaRecolhimento_empes
                End If
                Return _AgendaRecolhimento_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.DataAlt_empes; one registration per reset cycle.
        ''' </summary>
        Public ReadOnly Property DataAlt_empes() As WhereParameter 
            Get
                If _DataAlt_empes_W Is Nothing Then
                    _DataAlt_empes_W = TearOff.DataAlt_empes
                End If
                Return _DataAlt_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.UsrAlt_empes, stored in _UsrAlt_empes_W after the first read.
        ''' </summary>
        Public ReadOnly Property UsrAlt_empes() As WhereParameter 
            Get
                If _UsrAlt_empes_W Is Nothing Then
                    _UsrAlt_empes_W = TearOff.UsrAlt_empes
                End If
                Return _UsrAlt_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.IndAcordoIsencaoMulta_empes; later reads skip the tear-off
        ''' entirely.
        ''' </summary>
        Public ReadOnly Property IndAcordoIsencaoMulta_empes() As WhereParameter 
            Get
                If _IndAcordoIsencaoMulta_empes_W Is Nothing Then
                    _IndAcordoIsencaoMulta_empes_W = TearOff.IndAcordoIsencaoMulta_empes
                End If
                Return _IndAcordoIsencaoMulta_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.InfoComplementares_empes, following the same lazy pattern.
        ''' </summary>
        Public ReadOnly Property InfoComplementares_empes() As WhereParameter 
            Get
                If _InfoComplementares_empes_W Is Nothing Then
                    _InfoComplementares_empes_W = TearOff.InfoComplementares_empes
                End If
                Return _InfoComplementares_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.IndSocioOstensivo_empes; registered once until reset.
        ''' </summary>
        Public ReadOnly Property IndSocioOstensivo_empes() As WhereParameter 
            Get
                If _IndSocioOstensivo_empes_W Is Nothing Then
                    _IndSocioOstensivo_empes_W = TearOff.IndSocioOstensivo_empes
                End If
                Return _IndSocioOstensivo_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.IndSituacaoEspecial_empes; the field stays set until
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property IndSituacaoEspecial_empes() As WhereParameter 
            Get
                If _IndSituacaoEspecial_empes_W Is Nothing Then
                    _IndSituacaoEspecial_empes_W = TearOff.IndSituacaoEspecial_empes
                End If
                Return _IndSituacaoEspecial_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.IndSitucaoPesFis_empes; the name is spelled the same in the
        ''' field, the tear-off and the column string.
        ''' </summary>
        Public ReadOnly Property IndSitucaoPesFis_empes() As WhereParameter 
            Get
                If _IndSitucaoPesFis_empes_W Is Nothing Then
                    _IndSitucaoPesFis_empes_W = TearOff.IndSitucaoPesFis_empes
                End If
                Return _IndSitucaoPesFis_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.ProcMenorAprendiz_empes, one registration per reset cycle.
        ''' </summary>
        Public ReadOnly Property ProcMenorAprendiz_empes() As WhereParameter 
            Get
                If _ProcMenorAprendiz_empes_W Is Nothing Then
                    _ProcMenorAprendiz_empes_W = TearOff.ProcMenorAprendiz_empes
                End If
                Return _ProcMenorAprendiz_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.ProcJudTerceiro_empes; repeated reads return the stored
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property ProcJudTerceiro_empes() As WhereParameter 
            Get
                If _ProcJudTerceiro_empes_W Is Nothing Then
                    _ProcJudTerceiro_empes_W = TearOff.ProcJudTerceiro_empes
                End If
                Return _ProcJudTerceiro_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.RegistroPonto_empes, filled on first read.
        ''' </summary>
        Public ReadOnly Property RegistroPonto_empes() As WhereParameter 
            Get
                If _RegistroPonto_empes_W Is Nothing Then
                    _RegistroPonto_empes_W = TearOff.RegistroPonto_empes
                End If
                Return _RegistroPonto_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.IndContratoAprendiz_empes; the tear-off runs only while the
        ''' field is Nothing.
        ''' </summary>
        Public ReadOnly Property IndContratoAprendiz_empes() As WhereParameter 
            Get
                If _IndContratoAprendiz_empes_W Is Nothing Then
                    _IndContratoAprendiz_empes_W = TearOff.IndContratoAprendiz_empes
                End If
                Return _IndContratoAprendiz_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.IndEntidadeEducativa_empes, cleared by WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property IndEntidadeEducativa_empes() As WhereParameter 
            Get
                If _IndEntidadeEducativa_empes_W Is Nothing Then
                    _IndEntidadeEducativa_empes_W = TearOff.IndEntidadeEducativa_empes
                End If
                Return _IndEntidadeEducativa_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.IndContDeficiencia_empes; registers once per reset cycle.
        ''' </summary>
        Public ReadOnly Property IndContDeficiencia_empes() As WhereParameter 
            Get
                If _IndContDeficiencia_empes_W Is Nothing Then
                    _IndContDeficiencia_empes_W = TearOff.IndContDeficiencia_empes
                End If
                Return _IndContDeficiencia_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.IndTrabalhoTemporario_empes, reused on later reads.
        ''' </summary>
        Public ReadOnly Property IndTrabalhoTemporario_empes() As WhereParameter 
            Get
                If _IndTrabalhoTemporario_empes_W Is Nothing Then
                    _IndTrabalhoTemporario_empes_W = TearOff.IndTrabalhoTemporario_empes
                End If
                Return _IndTrabalhoTemporario_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.NumRegTrabalhoTemporario_empes; its field is among those
        ''' cleared in WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property NumRegTrabalhoTemporario_empes() As WhereParameter 
            Get
                If _NumRegTrabalhoTemporario_empes_W Is Nothing Then
                    _NumRegTrabalhoTemporario_empes_W = TearOff.NumRegTrabalhoTemporario_empes
                End If
                Return _NumRegTrabalhoTemporario_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.NumProcDeficiencia_empes, following the same check, fill and
        ''' return sequence.
        ''' </summary>
        Public ReadOnly Property NumProcDeficiencia_empes() As WhereParameter 
            Get
                If _NumProcDeficiencia_empes_W Is Nothing Then
                    _NumProcDeficiencia_empes_W = TearOff.NumProcDeficiencia_empes
                End If
                Return _NumProcDeficiencia_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.IndContrSubstituida_empes; the first read registers the filter.
        ''' </summary>
        Public ReadOnly Property IndContrSubstituida_empes() As WhereParameter 
            Get
                If _IndContrSubstituida_empes_W Is Nothing Then
                    _IndContrSubstituida_empes_W = TearOff.IndContrSubstituida_empes
                End If
                Return _IndContrSubstituida_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.IndDesFolha_empes, stored in _IndDesFolha_empes_W.
        ''' </summary>
        Public ReadOnly Property IndDesFolha_empes() As WhereParameter 
            Get
                If _IndDesFolha_empes_W Is Nothing Then
                    _IndDesFolha_empes_W = TearOff.IndDesFolha_empes
                End If
                Return _IndDesFolha_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.DtInicioF1_empes; it is paired with TipoAmbF1_empes, and each
        ''' has its own field and registration.
        ''' </summary>
        Public ReadOnly Property DtInicioF1_empes() As WhereParameter 
            Get
                If _DtInicioF1_empes_W Is Nothing Then
                    _DtInicioF1_empes_W = TearOff.DtInicioF1_empes
                End If
                Return _DtInicioF1_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.TipoAmbF1_empes; it is cached independently of
        ''' DtInicioF1_empes, so reading one does not register the other.
        ''' </summary>
        Public ReadOnly Property TipoAmbF1_empes() As WhereParameter 
            Get
                If _TipoAmbF1_empes_W Is Nothing Then
                    _TipoAmbF1_empes_W = TearOff.TipoAmbF1_empes
                End If
                Return _TipoAmbF1_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.DtInicioF2_empes, with the same per-field caching as F1.
        ''' </summary>
        Public ReadOnly Property DtInicioF2_empes() As WhereParameter 
            Get
                If _DtInicioF2_empes_W Is Nothing Then
                    _DtInicioF2_empes_W = TearOff.DtInicioF2_empes
                End If
                Return _DtInicioF2_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.TipoAmbF2_empes, with its own field.
        ''' </summary>
        Public ReadOnly Property TipoAmbF2_empes() As WhereParameter 
            Get
                If _TipoAmbF2_empes_W Is Nothing Then
                    _TipoAmbF2_empes_W = TearOff.TipoAmbF2_empes
                End If
                Return _TipoAmbF2_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.DtInicioF3_empes; registered on first read only.
        ''' </summary>
        Public ReadOnly Property DtInicioF3_empes() As WhereParameter 
            Get
                If _DtInicioF3_empes_W Is Nothing Then
                    _DtInicioF3_empes_W = TearOff.DtInicioF3_empes
                End If
                Return _DtInicioF3_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.TipoAmbF3_empes, reused until reset.
        ''' </summary>
        Public ReadOnly Property TipoAmbF3_empes() As WhereParameter 
            Get
                If _TipoAmbF3_empes_W Is Nothing Then
                    _TipoAmbF3_empes_W = TearOff.TipoAmbF3_empes
                End If
                Return _TipoAmbF3_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.DtInicioF4_empes; same lazy pattern as the other F columns.
        ''' </summary>
        Public ReadOnly Property DtInicioF4_empes() As WhereParameter 
            Get
                If _DtInicioF4_empes_W Is Nothing Then
                    _DtInicioF4_empes_W = TearOff.DtInicioF4_empes
                End If
                Return _DtInicioF4_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.TipoAmbF4_empes, stored after the first read.
        ''' </summary>
        Public ReadOnly Property TipoAmbF4_empes() As WhereParameter 
            Get
                If _TipoAmbF4_empes_W Is Nothing Then
                    _TipoAmbF4_empes_W = TearOff.TipoAmbF4_empes
                End If
                Return _TipoAmbF4_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.DtSEFIPAlocacao_empes; one registration per reset cycle.
        ''' </summary>
        Public ReadOnly Property DtSEFIPAlocacao_empes() As WhereParameter 
            Get
                If _DtSEFIPAlocacao_empes_W Is Nothing Then
                    _DtSEFIPAlocacao_empes_W = TearOff.DtSEFIPAlocacao_empes
                End If
                Return _DtSEFIPAlocacao_empes_W
            End Get
        End Property

        ''' <summary>
        ''' Cached front for TearOff.IndOptRegEletron_empes; its field is the last one cleared in
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property IndOptRegEletron_empes() As WhereParameter 
            Get
                If _IndOptRegEletron_empes_W Is Nothing Then
                    _IndOptRegEletron_empes_W = TearOff.IndOptRegEletron_empes
                End If
                Return _IndOptRegEletron_empes_W
            End Get
        End Property

    End Class
#End Region	

End Class
