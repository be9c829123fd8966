' Defines the column-filter side of the invoice entity class `_NotasFiscais`, which derives from
' `SqlClientEntity`. `MyFields` is a plain holder with one `Field` slot per invoice column.
' `WhereClause` is bound to a `BusinessEntity` and hands out one `WhereParameter` per column. Each
' parameter comes from a single `TearOffWhereParameter`, created lazily with a back-reference to
' the clause. State lives on each `WhereClause` instance: the tear-off and the per-column caches
' stay filled once set, so repeated reads return the same objects. No call order is required
' beyond constructing the clause; the first column read creates the tear-off.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _NotasFiscais
	Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Holds one Field per invoice column, each starting as Nothing. The getters and setters only
    ''' store and return, with no checks, so a caller may read Nothing for any column nobody has
    ''' assigned.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Each property below follows the same plain store-and-return pattern. A value set here
        ''' replaces the old one outright, and setting Nothing is allowed.
        ''' </summary>
        Public Property Empresa_nf() As Field
            Get
                ' `MyFields` is `Private` inside `_NotasFiscais`, so only code of that class and
                ' its nested types can create or read it. The getter hands back whatever the
                ' setter last stored, or the `Nothing` from the field initializer if the setter
                ' never ran.
                Return Me._Empresa_nf
            End Get
            Set(ByVal value As Field)
                ' Nothing is validated or converted on the way in, so a `Field` built for some
                ' other column is stored just the same. The property name is the only thing that
                ' links a slot to its column.
                Me._Empresa_nf = value
            End Set
        End Property
        ''' <summary>
        ''' Backing store for `Empresa_nf`. The explicit `Nothing` initializer gives the same value
        ''' a reference field would get by default, and every backing field below repeats it.
        ''' </summary>
        Private _Empresa_nf As Field = Nothing

        Public Property Serie_nf() As Field
            Get
                Return Me._Serie_nf
            End Get
            Set(ByVal value As Field)
                Me._Serie_nf = value
            End Set
        End Property
        Private _Serie_nf As Field = Nothing

        ''' <summary>
        ''' No member of `MyFields` refers to another, so assigning `Tipo_nf` leaves `Status_nf`,
        ''' `Serie_nf` and every other slot exactly as they were.
        ''' </summary>
        Public Property Tipo_nf() As Field
            Get
                Return Me._Tipo_nf
            End Get
            Set(ByVal value As Field)
                Me._Tipo_nf = value
            End Set
        End Property
        Private _Tipo_nf As Field = Nothing

        Public Property Status_nf() As Field
            Get
                Return Me._Status_nf
            End Get
            Set(ByVal value As Field)
                Me._Status_nf = value
            End Set
        End Property
        Private _Status_nf As Field = Nothing

        Public Property IESubst_nf() As Field
            Get
                Return Me._IESubst_nf
            End Get
            Set(ByVal value As Field)
                Me._IESubst_nf = value
            End Set
        End Property
        Private _IESubst_nf As Field = Nothing

        ''' <summary>
        ''' `DataEmis_nf` and `DataSaiEnt_nf` are typed as `Field` like every other slot. Nothing in
        ''' this holder records a column's data type or checks a value against it.
        ''' </summary>
        Public Property DataEmis_nf() As Field
            Get
                Return Me._DataEmis_nf
            End Get
            Set(ByVal value As Field)
                Me._DataEmis_nf = value
            End Set
        End Property
        Private _DataEmis_nf As Field = Nothing

        Public Property DataSaiEnt_nf() As Field
            Get
                Return Me._DataSaiEnt_nf
            End Get
            Set(ByVal value As Field)
                Me._DataSaiEnt_nf = value
            End Set
        End Property
        Private _DataSaiEnt_nf As Field = Nothing

        ''' <summary>
        ''' `MyFields` declares no constructor, so Visual Basic supplies a public parameterless one.
        ''' A new instance therefore has no way to be filled in one step; slots are assigned one
        ''' property at a time.
        ''' </summary>
        Public Property CodPes_nf() As Field
            Get
                Return Me._CodPes_nf
            End Get
            Set(ByVal value As Field)
                Me._CodPes_nf = value
            End Set
        End Property
        Private _CodPes_nf As Field = Nothing

        Public Property PracaPgto_nf() As Field
            Get
                Return Me._PracaPgto_nf
            End Get
            Set(ByVal value As Field)
                Me._PracaPgto_nf = value
            End Set
        End Property
        Private _PracaPgto_nf As Field = Nothing

        Public Property UfPgto_nf() As Field
            Get
                Return Me._UfPgto_nf
            End Get
            Set(ByVal value As Field)
                Me._UfPgto_nf = value
            End Set
        End Property
        Private _UfPgto_nf As Field = Nothing

        ''' <summary>
        ''' The holder keeps only the `Field` reference for `ValorTotNota_nf`. It does no
        ''' arithmetic, rounding or formatting on any value.
        ''' </summary>
        Public Property ValorTotNota_nf() As Field
            Get
                Return Me._ValorTotNota_nf
            End Get
            Set(ByVal value As Field)
                Me._ValorTotNota_nf = value
            End Set
        End Property
        Private _ValorTotNota_nf As Field = Nothing

        Public Property Especie_nf() As Field
            Get
                Return Me._Especie_nf
            End Get
            Set(ByVal value As Field)
                Me._Especie_nf = value
            End Set
        End Property
        Private _Especie_nf As Field = Nothing

        Public Property Usuario_nf() As Field
            Get
                Return Me._Usuario_nf
            End Get
            Set(ByVal value As Field)
                Me._Usuario_nf = value
            End Set
        End Property
        Private _Usuario_nf As Field = Nothing

        Public Property Obs_nf() As Field
            Get
                Return Me._Obs_nf
            End Get
            Set(ByVal value As Field)
                Me._Obs_nf = value
            End Set
        End Property
        Private _Obs_nf As Field = Nothing

        Public Property CondPgto_nf() As Field
            Get
                Return Me._CondPgto_nf
            End Get
            Set(ByVal value As Field)
                Me._CondPgto_nf = value
            End Set
        End Property
        Private _CondPgto_nf As Field = Nothing

        Public Property CodFisc_nf() As Field
            Get
                Return Me._CodFisc_nf
            End Get
            Set(ByVal value As Field)
                Me._CodFisc_nf = value
            End Set
        End Property
        Private _CodFisc_nf As Field = Nothing

        Public Property CodServAux_nf() As Field
            Get
                Return Me._CodServAux_nf
            End Get
            Set(ByVal value As Field)
                Me._CodServAux_nf = value
            End Set
        End Property
        Private _CodServAux_nf As Field = Nothing

        Public Property DataCad_nf() As Field
            Get
                Return Me._DataCad_nf
            End Get
            Set(ByVal value As Field)
                Me._DataCad_nf = value
            End Set
        End Property
        Private _DataCad_nf As Field = Nothing

        ''' <summary>
        ''' `EmpresaEscr_nf` and `Empresa_nf` are separate properties with separate backing fields,
        ''' so filling one never fills the other.
        ''' </summary>
        Public Property EmpresaEscr_nf() As Field
            Get
                Return Me._EmpresaEscr_nf
            End Get
            Set(ByVal value As Field)
                Me._EmpresaEscr_nf = value
            End Set
        End Property
        Private _EmpresaEscr_nf As Field = Nothing

        Public Property Num_nf() As Field
            Get
                Return Me._Num_nf
            End Get
            Set(ByVal value As Field)
                Me._Num_nf = value
            End Set
        End Property
        Private _Num_nf As Field = Nothing

        Public Property NumCid_nf() As Field
            Get
                Return Me._NumCid_nf
            End Get
            Set(ByVal value As Field)
                Me._NumCid_nf = value
            End Set
        End Property
        Private _NumCid_nf As Field = Nothing

        ''' <summary>
        ''' Members whose names end in `Aux_nf` follow the identical store-and-return pattern as the
        ''' rest. The suffix changes nothing in how they are kept.
        ''' </summary>
        Public Property NumNfAux_nf() As Field
            Get
                Return Me._NumNfAux_nf
            End Get
            Set(ByVal value As Field)
                Me._NumNfAux_nf = value
            End Set
        End Property
        Private _NumNfAux_nf As Field = Nothing

        Public Property NfEletronica_nf() As Field
            Get
                Return Me._NfEletronica_nf
            End Get
            Set(ByVal value As Field)
                Me._NfEletronica_nf = value
            End Set
        End Property
        Private _NfEletronica_nf As Field = Nothing

        Public Property IndPag_nf() As Field
            Get
                Return Me._IndPag_nf
            End Get
            Set(ByVal value As Field)
                Me._IndPag_nf = value
            End Set
        End Property
        Private _IndPag_nf As Field = Nothing

        Public Property CNAE_nf() As Field
            Get
                Return Me._CNAE_nf
            End Get
            Set(ByVal value As Field)
                Me._CNAE_nf = value
            End Set
        End Property
        Private _CNAE_nf As Field = Nothing

        Public Property RetiradaDif_nf() As Field
            Get
                Return Me._RetiradaDif_nf
            End Get
            Set(ByVal value As Field)
                Me._RetiradaDif_nf = value
            End Set
        End Property
        Private _RetiradaDif_nf As Field = Nothing

        Public Property EntregaDif_nf() As Field
            Get
                Return Me._EntregaDif_nf
            End Get
            Set(ByVal value As Field)
                Me._EntregaDif_nf = value
            End Set
        End Property
        Private _EntregaDif_nf As Field = Nothing

        Public Property EspecieAux_nf() As Field
            Get
                Return Me._EspecieAux_nf
            End Get
            Set(ByVal value As Field)
                Me._EspecieAux_nf = value
            End Set
        End Property
        Private _EspecieAux_nf As Field = Nothing

        Public Property SerieAux_nf() As Field
            Get
                Return Me._SerieAux_nf
            End Get
            Set(ByVal value As Field)
                Me._SerieAux_nf = value
            End Set
        End Property
        Private _SerieAux_nf As Field = Nothing

        Public Property SituacaoAux_nf() As Field
            Get
                Return Me._SituacaoAux_nf
            End Get
            Set(ByVal value As Field)
                Me._SituacaoAux_nf = value
            End Set
        End Property
        Private _SituacaoAux_nf As Field = Nothing

        Public Property NumFinalAux_nf() As Field
            Get
                Return Me._NumFinalAux_nf
            End Get
            Set(ByVal value As Field)
                Me._NumFinalAux_nf = value
            End Set
        End Property
        Private _NumFinalAux_nf As Field = Nothing

        Public Property NumPagLivroAux_nf() As Field
            Get
                Return Me._NumPagLivroAux_nf
            End Get
            Set(ByVal value As Field)
                Me._NumPagLivroAux_nf = value
            End Set
        End Property
        Private _NumPagLivroAux_nf As Field = Nothing

        ''' <summary>
        ''' `ObejtoIsentoAux_nf` is spelled the same way in `WhereClause`'s `_ObejtoIsentoAux_nf_W`.
        ''' Renaming one side and not the other breaks the name match between the two lists.
        ''' </summary>
        Public Property ObejtoIsentoAux_nf() As Field
            Get
                Return Me._ObejtoIsentoAux_nf
            End Get
            Set(ByVal value As Field)
                Me._ObejtoIsentoAux_nf = value
            End Set
        End Property
        Private _ObejtoIsentoAux_nf As Field = Nothing

        Public Property NumMnf_nf() As Field
            Get
                Return Me._NumMnf_nf
            End Get
            Set(ByVal value As Field)
                Me._NumMnf_nf = value
            End Set
        End Property
        Private _NumMnf_nf As Field = Nothing

        Public Property NaturezaOperacaoAux_nf() As Field
            Get
                Return Me._NaturezaOperacaoAux_nf
            End Get
            Set(ByVal value As Field)
                Me._NaturezaOperacaoAux_nf = value
            End Set
        End Property
        Private _NaturezaOperacaoAux_nf As Field = Nothing

        ''' <summary>
        ''' `NumRPS_nf` and `NumRPSPrefeitura_nf` are independent slots, so setting one leaves the
        ''' other at whatever it held before.
        ''' </summary>
        Public Property NumRPS_nf() As Field
            Get
                Return Me._NumRPS_nf
            End Get
            Set(ByVal value As Field)
                Me._NumRPS_nf = value
            End Set
        End Property
        Private _NumRPS_nf As Field = Nothing

        Public Property Estrangeiro_nf() As Field
            Get
                Return Me._Estrangeiro_nf
            End Get
            Set(ByVal value As Field)
                Me._Estrangeiro_nf = value
            End Set
        End Property
        Private _Estrangeiro_nf As Field = Nothing

        Public Property SPEDPisCofins_nf() As Field
            Get
                Return Me._SPEDPisCofins_nf
            End Get
            Set(ByVal value As Field)
                Me._SPEDPisCofins_nf = value
            End Set
        End Property
        Private _SPEDPisCofins_nf As Field = Nothing

        Public Property NumNfle_nf() As Field
            Get
                Return Me._NumNfle_nf
            End Get
            Set(ByVal value As Field)
                Me._NumNfle_nf = value
            End Set
        End Property
        Private _NumNfle_nf As Field = Nothing

        Public Property IncidenciaTributaria_nf() As Field
            Get
                Return Me._IncidenciaTributaria_nf
            End Get
            Set(ByVal value As Field)
                Me._IncidenciaTributaria_nf = value
            End Set
        End Property
        Private _IncidenciaTributaria_nf As Field = Nothing

        Public Property NumRPSPrefeitura_nf() As Field
            Get
                Return Me._NumRPSPrefeitura_nf
            End Get
            Set(ByVal value As Field)
                Me._NumRPSPrefeitura_nf = value
            End Set
        End Property
        Private _NumRPSPrefeitura_nf As Field = Nothing

        Public Property NumCsf_nf() As Field
            Get
                Return Me._NumCsf_nf
            End Get
            Set(ByVal value As Field)
                Me._NumCsf_nf = value
            End Set
        End Property
        Private _NumCsf_nf As Field = Nothing

        ''' <summary>
        ''' Like every slot, `EnviarSPEDReinf_nf` holds only a `Field` reference. A flag-like column
        ''' gets no boolean handling here.
        ''' </summary>
        Public Property EnviarSPEDReinf_nf() As Field
            Get
                Return Me._EnviarSPEDReinf_nf
            End Get
            Set(ByVal value As Field)
                Me._EnviarSPEDReinf_nf = value
            End Set
        End Property
        Private _EnviarSPEDReinf_nf As Field = Nothing

        Public Property CodigoTtsr_nf() As Field
            Get
                Return Me._CodigoTtsr_nf
            End Get
            Set(ByVal value As Field)
                Me._CodigoTtsr_nf = value
            End Set
        End Property
        Private _CodigoTtsr_nf As Field = Nothing

        Public Property Obra_nf() As Field
            Get
                Return Me._Obra_nf
            End Get
            Set(ByVal value As Field)
                Me._Obra_nf = value
            End Set
        End Property
        Private _Obra_nf As Field = Nothing

        Public Property MeioPagamento_nf() As Field
            Get
                Return Me._MeioPagamento_nf
            End Get
            Set(ByVal value As Field)
                Me._MeioPagamento_nf = value
            End Set
        End Property
        Private _MeioPagamento_nf As Field = Nothing

        Public Property TipoContribuinteICMS_nf() As Field
            Get
                Return Me._TipoContribuinteICMS_nf
            End Get
            Set(ByVal value As Field)
                Me._TipoContribuinteICMS_nf = value
            End Set
        End Property
        Private _TipoContribuinteICMS_nf As Field = Nothing

        Public Property ConsumidorFinal_nf() As Field
            Get
                Return Me._ConsumidorFinal_nf
            End Get
            Set(ByVal value As Field)
                Me._ConsumidorFinal_nf = value
            End Set
        End Property
        Private _ConsumidorFinal_nf As Field = Nothing

        Public Property DescrMeioPagamento_nf() As Field
            Get
                Return Me._DescrMeioPagamento_nf
            End Get
            Set(ByVal value As Field)
                Me._DescrMeioPagamento_nf = value
            End Set
        End Property
        Private _DescrMeioPagamento_nf As Field = Nothing

        Public Property Origem_nf() As Field
            Get
                Return Me._Origem_nf
            End Get
            Set(ByVal value As Field)
                Me._Origem_nf = value
            End Set
        End Property
        Private _Origem_nf As Field = Nothing

        Public Property CodigoNbs_nf() As Field
            Get
                Return Me._CodigoNbs_nf
            End Get
            Set(ByVal value As Field)
                Me._CodigoNbs_nf = value
            End Set
        End Property
        Private _CodigoNbs_nf As Field = Nothing

        Public Property CodigoTctn_nf() As Field
            Get
                Return Me._CodigoTctn_nf
            End Get
            Set(ByVal value As Field)
                Me._CodigoTctn_nf = value
            End Set
        End Property
        Private _CodigoTctn_nf As Field = Nothing

        Public Property CodPesIntermediario_nf() As Field
            Get
                Return Me._CodPesIntermediario_nf
            End Get
            Set(ByVal value As Field)
                Me._CodPesIntermediario_nf = value
            End Set
        End Property
        ''' <summary>
        ''' Last slot. `WhereClause` keeps its per-column caches in this same order, from
        ''' `Empresa_nf` down to `CodPesIntermediario_nf`. Adding a column here without a matching
        ''' `_W` field there leaves the two lists out of step.
        ''' </summary>
        Private _CodPesIntermediario_nf As Field = Nothing

    End Class

	<System.Runtime.InteropServices.ComVisible(false)>
    Partial Public Class WhereClause

        ''' <summary>
        ''' The entity is stored as given, with no check, so a Nothing entity is accepted here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The tear-off is not built here; creation waits for the first column read, so a
            ' clause nobody filters on never allocates one. The `ComVisible(False)` attribute
            ' keeps `WhereClause` out of COM type libraries, so it is constructed from .NET code
            ' through this constructor.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and then kept, so every column parameter of this WhereClause comes
        ''' from the same TearOffWhereParameter instance.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' Reading any column property below reaches this getter, so the tear-off is
                ' created by whichever property is read first.
                If _tearOff Is Nothing Then
                    ' `Me` is passed, not `_entity`, so the tear-off is tied to this particular
                    ' clause. Two `WhereClause` objects built on the same entity each get their
                    ' own tear-off and their own parameters.
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                ' On every read after the first, the cached instance comes back with no new
                ' allocation, so all callers share one tear-off per clause.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Stays Nothing until TearOff is first read, and is never reset afterwards.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Each column property caches the parameter it gets from the tear-off. Later reads return
        ''' that same object, so a condition set on it in one place is still there when it is read
        ''' again.
        ''' </summary>
        Public ReadOnly Property Empresa_nf() As WhereParameter
            Get
                ' If the tear-off hands back Nothing, nothing is cached, and the next read asks
                ' the tear-off again.
                If _Empresa_nf_W Is Nothing Then
                    ' This goes through the `TearOff` property rather than reading `_tearOff`, so
                    ' the first column read also creates the tear-off. Reading `_tearOff` directly
                    ' on a fresh clause would see `Nothing`.
                    _Empresa_nf_W = TearOff.Empresa_nf
                End If
                ' Example: on a fresh clause, reading `Empresa_nf` twice creates one tear-off and
                ' one parameter on the first read. The second read returns that same parameter
                ' without touching the tear-off.
                Return _Empresa_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Filled on the first read of Empresa_nf and kept for the life of this WhereClause.
        ''' </summary>
        Private _Empresa_nf_W As WhereParameter = Nothing
        ''' <summary>
        ''' Uses the same cache-on-first-read pattern as Empresa_nf.
        ''' </summary>
        Public ReadOnly Property Serie_nf() As WhereParameter
            Get
                ' If the tear-off hands back Nothing, nothing is cached, and the next read asks
                ' again.
                If _Serie_nf_W Is Nothing Then
                    ' `Serie_nf` reuses the tear-off if `Empresa_nf` or any other column was read
                    ' first. If `Serie_nf` is the first read, it is the one that creates the
                    ' tear-off.
                    _Serie_nf_W = TearOff.Serie_nf
                End If
                Return _Serie_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Filled on the first read of Serie_nf and kept afterwards.
        ''' </summary>
        Private _Serie_nf_W As WhereParameter = Nothing
        ''' <summary>
        ''' Uses the same cache-on-first-read pattern as Empresa_nf.
        ''' </summary>
        Public ReadOnly Property Tipo_nf() As WhereParameter
            Get
                If _Tipo_nf_W Is Nothing Then
                    ' Each property asks the tear-off only for its own column, so reading
                    ' `Tipo_nf` fills `_Tipo_nf_W` and leaves every other cache as it was.
                    _Tipo_nf_W = TearOff.Tipo_nf
                End If
                Return _Tipo_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Filled on the first read of Tipo_nf and kept afterwards.
        ''' </summary>
        Private _Tipo_nf_W As WhereParameter = Nothing
        ''' <summary>
        ''' Uses the same cache-on-first-read pattern as Empresa_nf.
        ''' </summary>
        Public ReadOnly Property Status_nf() As WhereParameter
            Get
                If _Status_nf_W Is Nothing Then
                    ' The order of reads across columns does not matter. Each cache is filled
                    ' independently, and whichever column is read first creates the shared
                    ' tear-off.
                    _Status_nf_W = TearOff.Status_nf
                End If
                Return _Status_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Filled on the first read of Status_nf and kept afterwards.
        ''' </summary>
        Private _Status_nf_W As WhereParameter = Nothing
        ''' <summary>
        ''' Uses the same cache-on-first-read pattern as Empresa_nf.
        ''' </summary>
        Public ReadOnly Property IESubst_nf() As WhereParameter
            Get
                If _IESubst_nf_W Is Nothing Then
                    ' Both this cache and the tear-off are instance fields, so parameters are
                    ' shared between reads of one clause but never between separate `WhereClause`
                    ' objects.
                    _IESubst_nf_W = TearOff.IESubst_nf
                End If
                Return _IESubst_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Filled on the first read of IESubst_nf and kept afterwards.
        ''' </summary>
        Private _IESubst_nf_W As WhereParameter = Nothing
        ''' <summary>
        ''' Uses the same cache-on-first-read pattern. Reading it twice gives the same object, so
        ''' only one parameter exists per WhereClause.
        ''' </summary>
        Public ReadOnly Property DataEmis_nf() As WhereParameter
            Get
                If _DataEmis_nf_W Is Nothing Then
                    _DataEmis_nf_W = TearOff.DataEmis_nf
                End If
                Return _DataEmis_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Filled on the first read of DataEmis_nf and kept afterwards.
        ''' </summary>
        Private _DataEmis_nf_W As WhereParameter = Nothing
        ''' <summary>
        ''' Uses the same cache-on-first-read pattern as DataEmis_nf.
        ''' </summary>
        Public ReadOnly Property DataSaiEnt_nf() As WhereParameter
            Get
                If _DataSaiEnt_nf_W Is Nothing Then
                    ' Example: reading `DataEmis_nf` then `DataSaiEnt_nf` makes one tear-off and
                    ' two distinct parameters, one per column, each kept in its own cache field.
                    _DataSaiEnt_nf_W = TearOff.DataSaiEnt_nf
                End If
                Return _DataSaiEnt_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Filled on the first read of DataSaiEnt_nf and kept afterwards.
        ''' </summary>
        Private _DataSaiEnt_nf_W As WhereParameter = Nothing
        ''' <summary>
        ''' Uses the same cache-on-first-read pattern as Empresa_nf.
        ''' </summary>
        Public ReadOnly Property CodPes_nf() As WhereParameter
            Get
                If _CodPes_nf_W Is Nothing Then
                    ' The property has no setter, so a caller cannot swap the cached parameter. A
                    ' fresh parameter for this column can only come from a new `WhereClause`.
                    _CodPes_nf_W = TearOff.CodPes_nf
                End If
                Return _CodPes_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Filled on the first read of CodPes_nf and kept afterwards.
        ''' </summary>
        Private _CodPes_nf_W As WhereParameter = Nothing
        ''' <summary>
        ''' Uses the same cache-on-first-read pattern as Empresa_nf.
        ''' </summary>
        Public ReadOnly Property PracaPgto_nf() As WhereParameter
            Get
                If _PracaPgto_nf_W Is Nothing Then
                    ' `PracaPgto_nf` is the last column with a property in this part of the class.
                    ' Its cache below follows the same fill-once, keep-afterwards rule.
                    _PracaPgto_nf_W = TearOff.PracaPgto_nf
                End If
                Return _PracaPgto_nf_W
            End Get
        End Property

        ''' <summary>
        ''' Filled on the first read of PracaPgto_nf and kept afterwards.
        ''' </summary>
        Private _PracaPgto_nf_W As WhereParameter = Nothing
        ''' <summary>
        ''' From here on, each field is a per-column cache of the same kind as `_Empresa_nf_W`, one
        ''' for each remaining column of `MyFields` in the same order. Each starts as `Nothing`.
        ''' </summary>
        Private _UfPgto_nf_W As WhereParameter = Nothing
        Private _ValorTotNota_nf_W As WhereParameter = Nothing
        Private _Especie_nf_W As WhereParameter = Nothing
        Private _Usuario_nf_W As WhereParameter = Nothing
        Private _Obs_nf_W As WhereParameter = Nothing
        Private _CondPgto_nf_W As WhereParameter = Nothing
        Private _CodFisc_nf_W As WhereParameter = Nothing
        Private _CodServAux_nf_W As WhereParameter = Nothing
        Private _DataCad_nf_W As WhereParameter = Nothing
        Private _EmpresaEscr_nf_W As WhereParameter = Nothing
        Private _Num_nf_W As WhereParameter = Nothing
        Private _NumCid_nf_W As WhereParameter = Nothing
        Private _NumNfAux_nf_W As WhereParameter = Nothing
        Private _NfEletronica_nf_W As WhereParameter = Nothing
        Private _IndPag_nf_W As WhereParameter = Nothing
        Private _CNAE_nf_W As WhereParameter = Nothing
        Private _RetiradaDif_nf_W As WhereParameter = Nothing
        Private _EntregaDif_nf_W As WhereParameter = Nothing
        Private _EspecieAux_nf_W As WhereParameter = Nothing
        Private _SerieAux_nf_W As WhereParameter = Nothing
        Private _SituacaoAux_nf_W As WhereParameter = Nothing
        Private _NumFinalAux_nf_W As WhereParameter = Nothing
        Private _NumPagLivroAux_nf_W As WhereParameter = Nothing
        ''' <summary>
        ''' The spelling `_ObejtoIsentoAux_nf_W` matches `MyFields`' `ObejtoIsentoAux_nf` and the
        ''' name-plus-`_W` pattern used for every other cache.
        ''' </summary>
        Private _ObejtoIsentoAux_nf_W As WhereParameter = Nothing
        Private _NumMnf_nf_W As WhereParameter = Nothing
        Private _NaturezaOperacaoAux_nf_W As WhereParameter = Nothing
        Private _NumRPS_nf_W As WhereParameter = Nothing
        Private _Estrangeiro_nf_W As WhereParameter = Nothing
        Private _SPEDPisCofins_nf_W As WhereParameter = Nothing
        Private _NumNfle_nf_W As WhereParameter = Nothing
        Private _IncidenciaTributaria_nf_W As WhereParameter = Nothing
        Private _NumRPSPrefeitura_nf_W As WhereParameter = Nothing
        Private _NumCsf_nf_W As WhereParameter = Nothing
        Private _EnviarSPEDReinf_nf_W As WhereParameter = Nothing
        Private _CodigoTtsr_nf_W As WhereParameter = Nothing
        Private _Obra_nf_W As WhereParameter = Nothing
        Private _MeioPagamento_nf_W As WhereParameter = Nothing
        Private _TipoContribuinteICMS_nf_W As WhereParameter = Nothing
        Private _ConsumidorFinal_nf_W As WhereParameter = Nothing
        Private _DescrMeioPagamento_nf_W As WhereParameter = Nothing
        Private _Origem_nf_W As WhereParameter = Nothing
        Private _CodigoNbs_nf_W As WhereParameter = Nothing
        Private _CodigoTctn_nf_W As WhereParameter = Nothing
        ''' <summary>
        ''' Last cache in the list, paired with `MyFields`' final slot `CodPesIntermediario_nf`.
        ''' This keeps the two column lists the same length and order.
        ''' </summary>
        Private _CodPesIntermediario_nf_W As WhereParameter = Nothing

        ''' <summary>
        ''' Set only in the constructor, and holds whatever was passed there, Nothing included.
        ''' </summary>
        Private _entity As BusinessEntity

    End Class

#End Region	

End Class
