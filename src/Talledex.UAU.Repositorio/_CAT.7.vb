' Builds query filters and aggregate column handles for the _CAT entity. Each read of a where
' tear-off property creates an equality WhereParameter for one column and passes it to the owning
' entity's Query together with that entity's QuerySource. Filters therefore pile up as properties
' are read. AggregateClause keeps a BusinessEntity and creates its TearOffAggregateParameter on
' first use. It caches one AggregateParameter per column in a private field, so the tear-off is
' asked at most once per column while the slot holds a value. Option Strict Off lets this file use
' late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On

Imports System

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CAT
	Inherits SqlClientEntity
	
	#Region "Where Clause"
    Partial Public Class WhereClause

        #Region "TearOff's"
        Partial Public class TearOffWhereParameter

            ''' <summary>
            ''' Read-only in name only: every Get builds a fresh condition on DurTratamento_cat and
            ''' registers it, so two reads register two conditions. A debugger watch that evaluates
            ''' the property can also add one.
            ''' </summary>
            Public ReadOnly Property DurTratamento_cat() As WhereParameter
                Get
                    ' The column name string and the Parameters member share one spelling. On a
                    ' rename, change both together, or the condition will name one column while
                    ' carrying another column's parameter.
                    Dim where As WhereParameter = New WhereParameter("DurTratamento_cat", Parameters.DurTratamento_cat, WhereParameter.Operand.Equal)
                    ' Registration reaches the owning entity through _clause and passes the
                    ' entity's QuerySource with the condition. The condition is handed to the
                    ' query before it is returned, so the caller never receives an unregistered
                    ' one.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The operand is fixed at Operand.Equal here, as in every getter of this tear-off. No
            ''' other comparison is chosen anywhere in these properties.
            ''' </summary>
            Public ReadOnly Property IndAfastamento_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndAfastamento_cat", Parameters.IndAfastamento_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading DurTratamento_cat and then DiagProvavel_cat makes two
            ''' AddWhereParemeter calls on the same Query, the DurTratamento_cat one first, and
            ''' returns two separate parameters.
            ''' </summary>
            Public ReadOnly Property DiagProvavel_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DiagProvavel_cat", Parameters.DiagProvavel_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter supplies no comparison value of its own. Whatever the condition compares
            ''' against comes from Parameters.CodCID_cat, which goes into the WhereParameter
            ''' constructor.
            ''' </summary>
            Public ReadOnly Property CodCID_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodCID_cat", Parameters.CodCID_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Query belongs to the entity, not to this tear-off. A condition added here stays
            ''' registered after the tear-off object is no longer referenced.
            ''' </summary>
            Public ReadOnly Property CRMMedico_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CRMMedico_cat", Parameters.CRMMedico_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Nothing is cached here. Unlike the AggregateClause properties, this getter never
            ''' reuses an earlier WhereParameter, so each access yields a new object and a new
            ''' registration.
            ''' </summary>
            Public ReadOnly Property UFMedico_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UFMedico_cat", Parameters.UFMedico_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Observacao_cat", Parameters.Observacao_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same three steps as the other getters: construct, register on _clause._entity.Query,
            ''' return. Only the column string and the Parameters member differ between them.
            ''' </summary>
            Public ReadOnly Property NumCatOrigem_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCatOrigem_cat", Parameters.NumCatOrigem_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAlt_cat", Parameters.DataAlt_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this property in a loop registers one condition per iteration. Read it once
            ''' and keep the returned parameter if a single filter is wanted.
            ''' </summary>
            Public ReadOnly Property UsrAlt_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrAlt_cat", Parameters.UsrAlt_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The string keeps the capital C of DataAcidente_Cat exactly as the property and
            ''' Parameters member spell it. The mixed _cat and _Cat suffixes across columns are part
            ''' of each name and must not be normalised.
            ''' </summary>
            Public ReadOnly Property DataAcidente_Cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAcidente_Cat", Parameters.DataAcidente_Cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEnd_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumEnd_cat", Parameters.NumEnd_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Anexos_cat", Parameters.Anexos_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodLesao_cat and TipoLesao_cat are separate getters. Filtering on both means reading
            ''' both, which registers two independent equality conditions.
            ''' </summary>
            Public ReadOnly Property CodLesao_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodLesao_cat", Parameters.CodLesao_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoLesao_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoLesao_cat", Parameters.TipoLesao_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CatEmitida_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CatEmitida_cat", Parameters.CatEmitida_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The condition is built from the current Parameters.ObservEmitente_cat at the moment
            ''' of the read. A later change to the Parameters member does not rebuild conditions
            ''' that were already registered.
            ''' </summary>
            Public ReadOnly Property ObservEmitente_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObservEmitente_cat", Parameters.ObservEmitente_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescCompLesao_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DescCompLesao_cat", Parameters.DescCompLesao_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataObito_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataObito_cat", Parameters.DataObito_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpLocAcid_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpLocAcid_cat", Parameters.EmpLocAcid_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodParteAtingida_Cat and TipoTabParteAtingida_Cat below are paired by name only. The
            ''' code does not link them, so each must be read separately if both should filter.
            ''' </summary>
            Public ReadOnly Property CodParteAtingida_Cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodParteAtingida_Cat", Parameters.CodParteAtingida_Cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoTabParteAtingida_Cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoTabParteAtingida_Cat", Parameters.TipoTabParteAtingida_Cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Lateralidade_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Lateralidade_cat", Parameters.Lateralidade_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAgenteCausador_Cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodAgenteCausador_Cat", Parameters.CodAgenteCausador_Cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for TipoTabAgenteCausador_Cat. The _Cat suffix here is again matched
            ''' exactly in the string and in the Parameters member.
            ''' </summary>
            Public ReadOnly Property TipoTabAgenteCausador_Cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoTabAgenteCausador_Cat", Parameters.TipoTabAgenteCausador_Cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DscLograd_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DscLograd_cat", Parameters.DscLograd_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading CodPais_Cat registers only the country-code condition. TipoTabPais_Cat below
            ''' is independent and adds nothing unless it is read as well.
            ''' </summary>
            Public ReadOnly Property CodPais_Cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodPais_Cat", Parameters.CodPais_Cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoTabPais_Cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoTabPais_Cat", Parameters.TipoTabPais_Cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPostal_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodPostal_cat", Parameters.CodPostal_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraLocAcid_Cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObraLocAcid_Cat", Parameters.ObraLocAcid_Cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same construct, register and return sequence for DataReferencia_cat, again with the
            ''' Equal operand and no caching.
            ''' </summary>
            Public ReadOnly Property DataReferencia_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataReferencia_cat", Parameters.DataReferencia_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last getter of the tear-off. It follows the same rule: every read adds another
            ''' Num_cat equality condition to the entity's query.
            ''' </summary>
            Public ReadOnly Property Num_cat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Num_cat", Parameters.Num_cat, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


        End Class
        #End Region	

    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Stores the entity this clause belongs to without checking it, so passing Nothing stores
        ''' Nothing. The constructor creates no tear-off and no parameters; those appear only on
        ''' first read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Lazily builds the clause's TearOffAggregateParameter and passes Me so the tear-off can
        ''' reach back to this clause. Every column property below goes through this getter, so the
        ''' first column read of any kind creates the tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' The Nothing check is the only marker that the tear-off has not been made yet.
                ' Once set, _tearOff is never reassigned in this class, so later reads share one
                ' instance.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Example: the first read finds _NumCapRH_cat_W as Nothing, reads TearOff.NumCapRH_cat,
        ''' creating the tear-off if TearOff was never used, and stores the result. A second read
        ''' returns the stored object without touching the tear-off.
        ''' </summary>
        Public ReadOnly Property NumCapRH_cat() As AggregateParameter
            Get
                ' An empty slot is recognised only by Nothing. If the tear-off returns Nothing,
                ' the slot stays empty and the next read asks the tear-off again.
                If _NumCapRH_cat_W Is Nothing Then
                    _NumCapRH_cat_W = TearOff.NumCapRH_cat
                End If
                Return _NumCapRH_cat_W
            End Get
        End Property

        ''' <summary>
        ''' Slots belong to each AggregateClause instance. Another AggregateClause over the same
        ''' entity has its own slots and tear-off, and so gets its own parameter objects.
        ''' </summary>
        Public ReadOnly Property HoraAcidente_cat() As AggregateParameter
            Get
                If _HoraAcidente_cat_W Is Nothing Then
                    _HoraAcidente_cat_W = TearOff.HoraAcidente_cat
                End If
                Return _HoraAcidente_cat_W
            End Get
        End Property

        Public ReadOnly Property HoraTrabAntes_cat() As AggregateParameter
            Get
                If _HoraTrabAntes_cat_W Is Nothing Then
                    _HoraTrabAntes_cat_W = TearOff.HoraTrabAntes_cat
                End If
                Return _HoraTrabAntes_cat_W
            End Get
        End Property

        ''' <summary>
        ''' Unlike the where tear-off getters, repeated reads here do not create new objects.
        ''' Reading TipoAcidente_cat ten times calls TearOff.TipoAcidente_cat once, on the first
        ''' read.
        ''' </summary>
        Public ReadOnly Property TipoAcidente_cat() As AggregateParameter
            Get
                If _TipoAcidente_cat_W Is Nothing Then
                    _TipoAcidente_cat_W = TearOff.TipoAcidente_cat
                End If
                Return _TipoAcidente_cat_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cat() As AggregateParameter
            Get
                If _Tipo_cat_W Is Nothing Then
                    _Tipo_cat_W = TearOff.Tipo_cat
                End If
                Return _Tipo_cat_W
            End Get
        End Property

        ''' <summary>
        ''' CodGerAcid_cat and TipoGerAcid_cat below have separate slots. Reading one never fills or
        ''' changes the other.
        ''' </summary>
        Public ReadOnly Property CodGerAcid_cat() As AggregateParameter
            Get
                If _CodGerAcid_cat_W Is Nothing Then
                    _CodGerAcid_cat_W = TearOff.CodGerAcid_cat
                End If
                Return _CodGerAcid_cat_W
            End Get
        End Property

        Public ReadOnly Property TipoGerAcid_cat() As AggregateParameter
            Get
                If _TipoGerAcid_cat_W Is Nothing Then
                    _TipoGerAcid_cat_W = TearOff.TipoGerAcid_cat
                End If
                Return _TipoGerAcid_cat_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy fetch-and-cache for IndObito_cat. The cached parameter is whatever the
        ''' tear-off produced on first read, and nothing here ever replaces it.
        ''' </summary>
        Public ReadOnly Property IndObito_cat() As AggregateParameter
            Get
                If _IndObito_cat_W Is Nothing Then
                    _IndObito_cat_W = TearOff.IndObito_cat
                End If
                Return _IndObito_cat_W
            End Get
        End Property

        Public ReadOnly Property IndComunicPolicia_cat() As AggregateParameter
            Get
                If _IndComunicPolicia_cat_W Is Nothing Then
                    _IndComunicPolicia_cat_W = TearOff.IndComunicPolicia_cat
                End If
                Return _IndComunicPolicia_cat_W
            End Get
        End Property

        Public ReadOnly Property TipoLocalAcid_cat() As AggregateParameter
            Get
                If _TipoLocalAcid_cat_W Is Nothing Then
                    _TipoLocalAcid_cat_W = TearOff.TipoLocalAcid_cat
                End If
                Return _TipoLocalAcid_cat_W
            End Get
        End Property

        ''' <summary>
        ''' Each property reads only its own backing field and its own tear-off member. Pairing the
        ''' wrong field with a property would hand out another column's parameter with no error.
        ''' </summary>
        Public ReadOnly Property DescLocalAcid_cat() As AggregateParameter
            Get
                If _DescLocalAcid_cat_W Is Nothing Then
                    _DescLocalAcid_cat_W = TearOff.DescLocalAcid_cat
                End If
                Return _DescLocalAcid_cat_W
            End Get
        End Property

        Public ReadOnly Property NumBrrLocalAcid_cat() As AggregateParameter
            Get
                If _NumBrrLocalAcid_cat_W Is Nothing Then
                    _NumBrrLocalAcid_cat_W = TearOff.NumBrrLocalAcid_cat
                End If
                Return _NumBrrLocalAcid_cat_W
            End Get
        End Property

        Public ReadOnly Property NumLogrLocalAcid_cat() As AggregateParameter
            Get
                If _NumLogrLocalAcid_cat_W Is Nothing Then
                    _NumLogrLocalAcid_cat_W = TearOff.NumLogrLocalAcid_cat
                End If
                Return _NumLogrLocalAcid_cat_W
            End Get
        End Property

        ''' <summary>
        ''' Same pattern for DataAtendAtestado_cat. The tear-off member is read only when
        ''' _DataAtendAtestado_cat_W is still Nothing.
        ''' </summary>
        Public ReadOnly Property DataAtendAtestado_cat() As AggregateParameter
            Get
                If _DataAtendAtestado_cat_W Is Nothing Then
                    _DataAtendAtestado_cat_W = TearOff.DataAtendAtestado_cat
                End If
                Return _DataAtendAtestado_cat_W
            End Get
        End Property

        Public ReadOnly Property HoraAtendAtestado_cat() As AggregateParameter
            Get
                If _HoraAtendAtestado_cat_W Is Nothing Then
                    _HoraAtendAtestado_cat_W = TearOff.HoraAtendAtestado_cat
                End If
                Return _HoraAtendAtestado_cat_W
            End Get
        End Property

        Public ReadOnly Property IndInternacao_cat() As AggregateParameter
            Get
                If _IndInternacao_cat_W Is Nothing Then
                    _IndInternacao_cat_W = TearOff.IndInternacao_cat
                End If
                Return _IndInternacao_cat_W
            End Get
        End Property

        ''' <summary>
        ''' The AggregateClause getters use the same names as the where tear-off, but they cache and
        ''' do not register anything themselves. Any effect on the query depends on what
        ''' TearOff.DurTratamento_cat does.
        ''' </summary>
        Public ReadOnly Property DurTratamento_cat() As AggregateParameter
            Get
                If _DurTratamento_cat_W Is Nothing Then
                    _DurTratamento_cat_W = TearOff.DurTratamento_cat
                End If
                Return _DurTratamento_cat_W
            End Get
        End Property

        Public ReadOnly Property IndAfastamento_cat() As AggregateParameter
            Get
                If _IndAfastamento_cat_W Is Nothing Then
                    _IndAfastamento_cat_W = TearOff.IndAfastamento_cat
                End If
                Return _IndAfastamento_cat_W
            End Get
        End Property

        Public ReadOnly Property DiagProvavel_cat() As AggregateParameter
            Get
                If _DiagProvavel_cat_W Is Nothing Then
                    _DiagProvavel_cat_W = TearOff.DiagProvavel_cat
                End If
                Return _DiagProvavel_cat_W
            End Get
        End Property

        ''' <summary>
        ''' Same cache-on-first-read rule for CodCID_cat. Callers holding the returned object share
        ''' it with every later caller of this property on this clause.
        ''' </summary>
        Public ReadOnly Property CodCID_cat() As AggregateParameter
            Get
                If _CodCID_cat_W Is Nothing Then
                    _CodCID_cat_W = TearOff.CodCID_cat
                End If
                Return _CodCID_cat_W
            End Get
        End Property

        Public ReadOnly Property CRMMedico_cat() As AggregateParameter
            Get
                If _CRMMedico_cat_W Is Nothing Then
                    _CRMMedico_cat_W = TearOff.CRMMedico_cat
                End If
                Return _CRMMedico_cat_W
            End Get
        End Property

        Public ReadOnly Property UFMedico_cat() As AggregateParameter
            Get
                If _UFMedico_cat_W Is Nothing Then
                    _UFMedico_cat_W = TearOff.UFMedico_cat
                End If
                Return _UFMedico_cat_W
            End Get
        End Property

        Public ReadOnly Property Observacao_cat() As AggregateParameter
            Get
                If _Observacao_cat_W Is Nothing Then
                    _Observacao_cat_W = TearOff.Observacao_cat
                End If
                Return _Observacao_cat_W
            End Get
        End Property

        ''' <summary>
        ''' Same fetch-and-cache for NumCatOrigem_cat, backed by _NumCatOrigem_cat_W.
        ''' </summary>
        Public ReadOnly Property NumCatOrigem_cat() As AggregateParameter
            Get
                If _NumCatOrigem_cat_W Is Nothing Then
                    _NumCatOrigem_cat_W = TearOff.NumCatOrigem_cat
                End If
                Return _NumCatOrigem_cat_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_cat() As AggregateParameter
            Get
                If _DataAlt_cat_W Is Nothing Then
                    _DataAlt_cat_W = TearOff.DataAlt_cat
                End If
                Return _DataAlt_cat_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_cat() As AggregateParameter
            Get
                If _UsrAlt_cat_W Is Nothing Then
                    _UsrAlt_cat_W = TearOff.UsrAlt_cat
                End If
                Return _UsrAlt_cat_W
            End Get
        End Property

        ''' <summary>
        ''' The field keeps the capital C of DataAcidente_Cat. The property, the field and the
        ''' tear-off member must all match for this getter to compile.
        ''' </summary>
        Public ReadOnly Property DataAcidente_Cat() As AggregateParameter
            Get
                If _DataAcidente_Cat_W Is Nothing Then
                    _DataAcidente_Cat_W = TearOff.DataAcidente_Cat
                End If
                Return _DataAcidente_Cat_W
            End Get
        End Property

        Public ReadOnly Property NumEnd_cat() As AggregateParameter
            Get
                If _NumEnd_cat_W Is Nothing Then
                    _NumEnd_cat_W = TearOff.NumEnd_cat
                End If
                Return _NumEnd_cat_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cat() As AggregateParameter
            Get
                If _Anexos_cat_W Is Nothing Then
                    _Anexos_cat_W = TearOff.Anexos_cat
                End If
                Return _Anexos_cat_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for CodLesao_cat. Its cached slot is independent of TipoLesao_cat
        ''' below.
        ''' </summary>
        Public ReadOnly Property CodLesao_cat() As AggregateParameter
            Get
                If _CodLesao_cat_W Is Nothing Then
                    _CodLesao_cat_W = TearOff.CodLesao_cat
                End If
                Return _CodLesao_cat_W
            End Get
        End Property

        Public ReadOnly Property TipoLesao_cat() As AggregateParameter
            Get
                If _TipoLesao_cat_W Is Nothing Then
                    _TipoLesao_cat_W = TearOff.TipoLesao_cat
                End If
                Return _TipoLesao_cat_W
            End Get
        End Property

        ''' <summary>
        ''' Last column property of this clause. The tear-off supplies CatEmitida_cat on first read,
        ''' and _CatEmitida_cat_W keeps it from then on.
        ''' </summary>
        Public ReadOnly Property CatEmitida_cat() As AggregateParameter
            Get
                If _CatEmitida_cat_W Is Nothing Then
                    _CatEmitida_cat_W = TearOff.CatEmitida_cat
                End If
                Return _CatEmitida_cat_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column, named after the column plus _W. Each starts as Nothing so
        ''' that the matching property knows to fetch from the tear-off on first read.
        ''' </summary>
        Private _NumCapRH_cat_W As AggregateParameter = Nothing
        Private _HoraAcidente_cat_W As AggregateParameter = Nothing
        Private _HoraTrabAntes_cat_W As AggregateParameter = Nothing
        Private _TipoAcidente_cat_W As AggregateParameter = Nothing
        Private _Tipo_cat_W As AggregateParameter = Nothing
        Private _CodGerAcid_cat_W As AggregateParameter = Nothing
        Private _TipoGerAcid_cat_W As AggregateParameter = Nothing
        Private _IndObito_cat_W As AggregateParameter = Nothing
        Private _IndComunicPolicia_cat_W As AggregateParameter = Nothing
        Private _TipoLocalAcid_cat_W As AggregateParameter = Nothing
        Private _DescLocalAcid_cat_W As AggregateParameter = Nothing
        Private _NumBrrLocalAcid_cat_W As AggregateParameter = Nothing
        Private _NumLogrLocalAcid_cat_W As AggregateParameter = Nothing
        Private _DataAtendAtestado_cat_W As AggregateParameter = Nothing
        Private _HoraAtendAtestado_cat_W As AggregateParameter = Nothing
        Private _IndInternacao_cat_W As AggregateParameter = Nothing
        Private _DurTratamento_cat_W As AggregateParameter = Nothing
        Private _IndAfastamento_cat_W As AggregateParameter = Nothing
        Private _DiagProvavel_cat_W As AggregateParameter = Nothing
        Private _CodCID_cat_W As AggregateParameter = Nothing
        Private _CRMMedico_cat_W As AggregateParameter = Nothing
        Private _UFMedico_cat_W As AggregateParameter = Nothing
        Private _Observacao_cat_W As AggregateParameter = Nothing
        Private _NumCatOrigem_cat_W As AggregateParameter = Nothing
        Private _DataAlt_cat_W As AggregateParameter = Nothing
        Private _UsrAlt_cat_W As AggregateParameter = Nothing
        Private _DataAcidente_Cat_W As AggregateParameter = Nothing
        Private _NumEnd_cat_W As AggregateParameter = Nothing
        Private _Anexos_cat_W As AggregateParameter = Nothing
        Private _CodLesao_cat_W As AggregateParameter = Nothing
        Private _TipoLesao_cat_W As AggregateParameter = Nothing
        Private _CatEmitida_cat_W As AggregateParameter = Nothing
        ''' <summary>
        ''' These slots follow the same naming and also start as Nothing. Each one is filled only by
        ''' code that assigns to it.
        ''' </summary>
        Private _ObservEmitente_cat_W As AggregateParameter = Nothing
        Private _DescCompLesao_cat_W As AggregateParameter = Nothing
        Private _DataObito_cat_W As AggregateParameter = Nothing
        Private _EmpLocAcid_cat_W As AggregateParameter = Nothing
        Private _CodParteAtingida_Cat_W As AggregateParameter = Nothing
        Private _TipoTabParteAtingida_Cat_W As AggregateParameter = Nothing
        Private _Lateralidade_cat_W As AggregateParameter = Nothing
        Private _CodAgenteCausador_Cat_W As AggregateParameter = Nothing
        Private _TipoTabAgenteCausador_Cat_W As AggregateParameter = Nothing
        Private _DscLograd_cat_W As AggregateParameter = Nothing
        Private _CodPais_Cat_W As AggregateParameter = Nothing
        Private _TipoTabPais_Cat_W As AggregateParameter = Nothing
        Private _CodPostal_cat_W As AggregateParameter = Nothing
        Private _ObraLocAcid_Cat_W As AggregateParameter = Nothing
        Private _DataReferencia_cat_W As AggregateParameter = Nothing
        Private _Num_cat_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Set once by the constructor and not reassigned in this class.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Filled on first read of TearOff and shared by every column property of this clause
        ''' afterwards.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class	
	
	#End Region	

End Class
