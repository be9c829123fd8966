' Extends the entity class with column support in two nested types: MyFields holds one
' UAUADODB.Field property per column, and WhereClause exposes one WhereParameter per filterable
' column. Every WhereClause column property follows the same path: on first read it asks the
' clause's TearOffWhereParameter for that column's parameter, stores the result in a private
' backing field, and returns that same object on every later read. The tear-off is itself created
' lazily from the WhereClause the first time any column property or TearOff is read. As a result,
' a single clause instance shares one tear-off and one parameter object per column, so settings
' made on a parameter persist across reads.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotasFiscaisEnt
    Inherits SqlClientEntity

#Region " Class Member Declarations "
	Partial Private Class MyFields
		''' <summary>
		''' Auto-implemented properties, one per column, each typed as a UAUADODB.Field; like any
		''' auto-implemented reference property they start as Nothing until something assigns them,
		''' so callers must not assume a field object exists merely because the property is
		''' declared.
		''' </summary>
		Public Property Num_nfe() As UAUADODB.Field
		Public Property EspecieAux_nfe() As UAUADODB.Field
		Public Property SerieAux_nfe() As UAUADODB.Field
		Public Property NumMnf_nfe() As UAUADODB.Field
		Public Property NfEletronica_nfe() As UAUADODB.Field
		Public Property NaturezaOperacaoAux_nfe() As UAUADODB.Field
		Public Property OptanteSimplesNacional_nfe() As UAUADODB.Field
		Public Property SPEDPisCofins_nfe() As UAUADODB.Field
		Public Property ObraRelAdm_nfe() As UAUADODB.Field
		Public Property NumRelAdm_nfe() As UAUADODB.Field
		Public Property ChaveNFe_nfe() As UAUADODB.Field
		Public Property NumCid_nfe() As UAUADODB.Field
		Public Property ClasseConsumo_nfe() As UAUADODB.Field
		Public Property TipoLigacao_nfe() As UAUADODB.Field
		Public Property GrupoTensao_nfe() As UAUADODB.Field
		Public Property TipoAssinante_nfe() As UAUADODB.Field
		Public Property Anexos_nfe() As UAUADODB.Field
		Public Property NFePropria_nfe() As UAUADODB.Field
		Public Property NumNfle_nfe() As UAUADODB.Field
		Public Property CodFisc_nfe() As UAUADODB.Field
		Public Property NumCsf_nfe() As UAUADODB.Field
		Public Property NumApd_nfe() As UAUADODB.Field
		Public Property EnviarSPEDReinf_nfe() As UAUADODB.Field
		Public Property CodigoTtsr_nfe() As UAUADODB.Field
		Public Property Obra_nfe() As UAUADODB.Field
		Public Property TipoContribuinteICMS_nfe() As UAUADODB.Field
		Public Property CodTributacaoMunicipio_nfe() As UAUADODB.Field
		Public Property CEIObra_nfe() As UAUADODB.Field
		Public Property Origem_nfe() As UAUADODB.Field
		Public Property RatearImpostosRetidos_nfe() As UAUADODB.Field
		Public Property CodigoTnrr_nfe() As UAUADODB.Field
		Public Property PgtoPremiacaoREINF_nfe() As UAUADODB.Field
		Public Property DataSorteioREINF_nfe() As UAUADODB.Field
		Public Property ValorPremioREINF_nfe() As UAUADODB.Field
		Public Property CodigoNbs_nfe() As UAUADODB.Field
		Public Property FinalidadeNFe_nfe() As UAUADODB.Field
		Public Property TipoDebito_nfe() As UAUADODB.Field
		Public Property TipoCredito_nfe() As UAUADODB.Field
		Public Property STCBS_nfe() As UAUADODB.Field
		Public Property NumSTCBS_nfe() As UAUADODB.Field
		Public Property ClassTribCBS_nfe() As UAUADODB.Field
		Public Property NumCTCBS_nfe() As UAUADODB.Field
	End Class
	<System.Runtime.InteropServices.ComVisible(False)> Partial Public Class WhereClause

        #Region "Where Clause"
        ''' <summary>
        ''' Only records the owning entity; the tear-off and all column parameters are deliberately
        ''' not built here, so constructing a clause costs nothing until a column is actually read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily creates the single TearOffWhereParameter for this clause, passing Me so the
        ''' tear-off can build its column parameters in the context of this clause; every column
        ''' property below reaches its parameter through this getter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The null test guarantees at most one tear-off per clause on the normal
                ' sequential path, so two different column properties read from the same clause
                ' obtain their parameters from the same tear-off object.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

		''' <summary>
		''' Template for every column property in this class: check the private _W field, fill it
		''' from TearOff on first access, then return it. Example: reading Empresa_nfe twice returns
		''' the identical WhereParameter reference both times, so anything configured on it after
		''' the first read is still present on the second.
		''' </summary>
		Public ReadOnly Property Empresa_nfe() As WhereParameter 
			Get
				If _Empresa_nfe_W Is Nothing Then
					' When this is the first column read on a new clause, this access to TearOff
					' also triggers creation of the tear-off before the column parameter is
					' fetched.
					_Empresa_nfe_W = TearOff.Empresa_nfe
				End If
				Return _Empresa_nfe_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern as Empresa_nfe; only the backing field and the tear-off
		''' member differ.
		''' </summary>
		Public ReadOnly Property Serie_nfe() As WhereParameter 
			Get
				If _Serie_nfe_W Is Nothing Then
					_Serie_nfe_W = TearOff.Serie_nfe
				End If
				Return _Serie_nfe_W
			End Get
		End Property

		Public ReadOnly Property CodPes_nfe() As WhereParameter 
			Get
				If _CodPes_nfe_W Is Nothing Then
					_CodPes_nfe_W = TearOff.CodPes_nfe
				End If
				Return _CodPes_nfe_W
			End Get
		End Property

		Public ReadOnly Property Especie_nfe() As WhereParameter 
			Get
				If _Especie_nfe_W Is Nothing Then
					_Especie_nfe_W = TearOff.Especie_nfe
				End If
				Return _Especie_nfe_W
			End Get
		End Property

		Public ReadOnly Property NumNfAux_nfe() As WhereParameter 
			Get
				If _NumNfAux_nfe_W Is Nothing Then
					_NumNfAux_nfe_W = TearOff.NumNfAux_nfe
				End If
				Return _NumNfAux_nfe_W
			End Get
		End Property

		Public ReadOnly Property Usuario_nfe() As WhereParameter 
			Get
				If _Usuario_nfe_W Is Nothing Then
					_Usuario_nfe_W = TearOff.Usuario_nfe
				End If
				Return _Usuario_nfe_W
			End Get
		End Property

		Public ReadOnly Property Tipo_nfe() As WhereParameter 
			Get
				If _Tipo_nfe_W Is Nothing Then
					_Tipo_nfe_W = TearOff.Tipo_nfe
				End If
				Return _Tipo_nfe_W
			End Get
		End Property

		Public ReadOnly Property IESubst_nfe() As WhereParameter 
			Get
				If _IESubst_nfe_W Is Nothing Then
					_IESubst_nfe_W = TearOff.IESubst_nfe
				End If
				Return _IESubst_nfe_W
			End Get
		End Property

		''' <summary>
		''' Follows the identical lazy pattern; the property itself does no date handling, so any
		''' type-specific behaviour of this parameter comes entirely from what TearOff.DataEmis_nfe
		''' returns.
		''' </summary>
		Public ReadOnly Property DataEmis_nfe() As WhereParameter 
			Get
				If _DataEmis_nfe_W Is Nothing Then
					_DataEmis_nfe_W = TearOff.DataEmis_nfe
				End If
				Return _DataEmis_nfe_W
			End Get
		End Property

		Public ReadOnly Property DataSaiEnt_nfe() As WhereParameter 
			Get
				If _DataSaiEnt_nfe_W Is Nothing Then
					_DataSaiEnt_nfe_W = TearOff.DataSaiEnt_nfe
				End If
				Return _DataSaiEnt_nfe_W
			End Get
		End Property

		Public ReadOnly Property PracaPgto_nfe() As WhereParameter 
			Get
				If _PracaPgto_nfe_W Is Nothing Then
					_PracaPgto_nfe_W = TearOff.PracaPgto_nfe
				End If
				Return _PracaPgto_nfe_W
			End Get
		End Property

		Public ReadOnly Property UfPgto_nfe() As WhereParameter 
			Get
				If _UfPgto_nfe_W Is Nothing Then
					_UfPgto_nfe_W = TearOff.UfPgto_nfe
				End If
				Return _UfPgto_nfe_W
			End Get
		End Property

		''' <summary>
		''' Cached like the others; the getter passes the tear-off's object through unchanged, so
		''' comparison semantics for this total value are determined by the WhereParameter, not
		''' here.
		''' </summary>
		Public ReadOnly Property ValorTotNota_nfe() As WhereParameter 
			Get
				If _ValorTotNota_nfe_W Is Nothing Then
					_ValorTotNota_nfe_W = TearOff.ValorTotNota_nfe
				End If
				Return _ValorTotNota_nfe_W
			End Get
		End Property

		Public ReadOnly Property UFNf_nfe() As WhereParameter 
			Get
				If _UFNf_nfe_W Is Nothing Then
					_UFNf_nfe_W = TearOff.UFNf_nfe
				End If
				Return _UFNf_nfe_W
			End Get
		End Property

		Public ReadOnly Property Obs_nfe() As WhereParameter 
			Get
				If _Obs_nfe_W Is Nothing Then
					_Obs_nfe_W = TearOff.Obs_nfe
				End If
				Return _Obs_nfe_W
			End Get
		End Property

		Public ReadOnly Property Status_nfe() As WhereParameter 
			Get
				If _Status_nfe_W Is Nothing Then
					_Status_nfe_W = TearOff.Status_nfe
				End If
				Return _Status_nfe_W
			End Get
		End Property

		Public ReadOnly Property CodServAux_nfe() As WhereParameter 
			Get
				If _CodServAux_nfe_W Is Nothing Then
					_CodServAux_nfe_W = TearOff.CodServAux_nfe
				End If
				Return _CodServAux_nfe_W
			End Get
		End Property

		Public ReadOnly Property DataCad_nfe() As WhereParameter 
			Get
				If _DataCad_nfe_W Is Nothing Then
					_DataCad_nfe_W = TearOff.DataCad_nfe
				End If
				Return _DataCad_nfe_W
			End Get
		End Property

		Public ReadOnly Property UsrCadStatus_nfe() As WhereParameter 
			Get
				If _UsrCadStatus_nfe_W Is Nothing Then
					_UsrCadStatus_nfe_W = TearOff.UsrCadStatus_nfe
				End If
				Return _UsrCadStatus_nfe_W
			End Get
		End Property

		Public ReadOnly Property DataCadStatus_nfe() As WhereParameter 
			Get
				If _DataCadStatus_nfe_W Is Nothing Then
					_DataCadStatus_nfe_W = TearOff.DataCadStatus_nfe
				End If
				Return _DataCadStatus_nfe_W
			End Get
		End Property

		Public ReadOnly Property EmpresaEscr_nfe() As WhereParameter 
			Get
				If _EmpresaEscr_nfe_W Is Nothing Then
					_EmpresaEscr_nfe_W = TearOff.EmpresaEscr_nfe
				End If
				Return _EmpresaEscr_nfe_W
			End Get
		End Property

		''' <summary>
		''' Num_nfe also appears in MyFields above; that Field property and this WhereParameter are
		''' separate objects that happen to share a column name, one used for the record's field and
		''' the other for filtering.
		''' </summary>
		Public ReadOnly Property Num_nfe() As WhereParameter 
			Get
				If _Num_nfe_W Is Nothing Then
					_Num_nfe_W = TearOff.Num_nfe
				End If
				Return _Num_nfe_W
			End Get
		End Property

		Public ReadOnly Property EspecieAux_nfe() As WhereParameter 
			Get
				If _EspecieAux_nfe_W Is Nothing Then
					_EspecieAux_nfe_W = TearOff.EspecieAux_nfe
				End If
				Return _EspecieAux_nfe_W
			End Get
		End Property

		Public ReadOnly Property SerieAux_nfe() As WhereParameter 
			Get
				If _SerieAux_nfe_W Is Nothing Then
					_SerieAux_nfe_W = TearOff.SerieAux_nfe
				End If
				Return _SerieAux_nfe_W
			End Get
		End Property

		Public ReadOnly Property NumMnf_nfe() As WhereParameter 
			Get
				If _NumMnf_nfe_W Is Nothing Then
					_NumMnf_nfe_W = TearOff.NumMnf_nfe
				End If
				Return _NumMnf_nfe_W
			End Get
		End Property

		''' <summary>
		''' Same pattern; because the parameter is cached per clause, two separate WhereClause
		''' instances each get their own NfEletronica_nfe parameter and do not affect each other.
		''' </summary>
		Public ReadOnly Property NfEletronica_nfe() As WhereParameter 
			Get
				If _NfEletronica_nfe_W Is Nothing Then
					_NfEletronica_nfe_W = TearOff.NfEletronica_nfe
				End If
				Return _NfEletronica_nfe_W
			End Get
		End Property

		Public ReadOnly Property NaturezaOperacaoAux_nfe() As WhereParameter 
			Get
				If _NaturezaOperacaoAux_nfe_W Is Nothing Then
					_NaturezaOperacaoAux_nfe_W = TearOff.NaturezaOperacaoAux_nfe
				End If
				Return _NaturezaOperacaoAux_nfe_W
			End Get
		End Property

		Public ReadOnly Property OptanteSimplesNacional_nfe() As WhereParameter 
			Get
				If _OptanteSimplesNacional_nfe_W Is Nothing Then
					_OptanteSimplesNacional_nfe_W = TearOff.OptanteSimplesNacional_nfe
				End If
				Return _OptanteSimplesNacional_nfe_W
			End Get
		End Property

		Public ReadOnly Property SPEDPisCofins_nfe() As WhereParameter 
			Get
				If _SPEDPisCofins_nfe_W Is Nothing Then
					_SPEDPisCofins_nfe_W = TearOff.SPEDPisCofins_nfe
				End If
				Return _SPEDPisCofins_nfe_W
			End Get
		End Property

		Public ReadOnly Property ObraRelAdm_nfe() As WhereParameter 
			Get
				If _ObraRelAdm_nfe_W Is Nothing Then
					_ObraRelAdm_nfe_W = TearOff.ObraRelAdm_nfe
				End If
				Return _ObraRelAdm_nfe_W
			End Get
		End Property

		Public ReadOnly Property NumRelAdm_nfe() As WhereParameter 
			Get
				If _NumRelAdm_nfe_W Is Nothing Then
					_NumRelAdm_nfe_W = TearOff.NumRelAdm_nfe
				End If
				Return _NumRelAdm_nfe_W
			End Get
		End Property

		''' <summary>
		''' Cached on first read exactly like the other columns; the getter never validates or
		''' transforms the key value, leaving that to the parameter object.
		''' </summary>
		Public ReadOnly Property ChaveNFe_nfe() As WhereParameter 
			Get
				If _ChaveNFe_nfe_W Is Nothing Then
					_ChaveNFe_nfe_W = TearOff.ChaveNFe_nfe
				End If
				Return _ChaveNFe_nfe_W
			End Get
		End Property

		''' <summary>
		''' Last column property in this fragment; like the rest it returns the object cached in
		''' _NumCid_nfe_W after the first call.
		''' </summary>
		Public ReadOnly Property NumCid_nfe() As WhereParameter 
			Get
				If _NumCid_nfe_W Is Nothing Then
					_NumCid_nfe_W = TearOff.NumCid_nfe
				End If
				Return _NumCid_nfe_W
			End Get
		End Property


		''' <summary>
		''' Backing caches for the column parameters; the explicit Nothing initial value is what
		''' each getter's Is Nothing test relies on to mean "not yet requested", so assigning
		''' anything here would skip the tear-off lookup for that column.
		''' </summary>
		Private _Empresa_nfe_W As WhereParameter = Nothing
		Private _Serie_nfe_W As WhereParameter = Nothing
		Private _CodPes_nfe_W As WhereParameter = Nothing
		Private _Especie_nfe_W As WhereParameter = Nothing
		Private _NumNfAux_nfe_W As WhereParameter = Nothing
		Private _Usuario_nfe_W As WhereParameter = Nothing
		Private _Tipo_nfe_W As WhereParameter = Nothing
		Private _IESubst_nfe_W As WhereParameter = Nothing
		Private _DataEmis_nfe_W As WhereParameter = Nothing
		Private _DataSaiEnt_nfe_W As WhereParameter = Nothing
		Private _PracaPgto_nfe_W As WhereParameter = Nothing
		Private _UfPgto_nfe_W As WhereParameter = Nothing
		Private _ValorTotNota_nfe_W As WhereParameter = Nothing
		Private _UFNf_nfe_W As WhereParameter = Nothing
		Private _Obs_nfe_W As WhereParameter = Nothing
		Private _Status_nfe_W As WhereParameter = Nothing
		Private _CodServAux_nfe_W As WhereParameter = Nothing
		Private _DataCad_nfe_W As WhereParameter = Nothing
		Private _UsrCadStatus_nfe_W As WhereParameter = Nothing
		Private _DataCadStatus_nfe_W As WhereParameter = Nothing
		Private _EmpresaEscr_nfe_W As WhereParameter = Nothing
		Private _Num_nfe_W As WhereParameter = Nothing
		Private _EspecieAux_nfe_W As WhereParameter = Nothing
		Private _SerieAux_nfe_W As WhereParameter = Nothing
		Private _NumMnf_nfe_W As WhereParameter = Nothing
		Private _NfEletronica_nfe_W As WhereParameter = Nothing
		Private _NaturezaOperacaoAux_nfe_W As WhereParameter = Nothing
		Private _OptanteSimplesNacional_nfe_W As WhereParameter = Nothing
		Private _SPEDPisCofins_nfe_W As WhereParameter = Nothing
		Private _ObraRelAdm_nfe_W As WhereParameter = Nothing
		Private _NumRelAdm_nfe_W As WhereParameter = Nothing
		Private _ChaveNFe_nfe_W As WhereParameter = Nothing
		Private _NumCid_nfe_W As WhereParameter = Nothing
		''' <summary>
		''' The backing fields from here down follow the same naming and initial-Nothing convention
		''' as the ones above, with one field per column named after the column plus the _W suffix.
		''' </summary>
		Private _ClasseConsumo_nfe_W As WhereParameter = Nothing
		Private _TipoLigacao_nfe_W As WhereParameter = Nothing
		Private _GrupoTensao_nfe_W As WhereParameter = Nothing
		Private _TipoAssinante_nfe_W As WhereParameter = Nothing
		Private _Anexos_nfe_W As WhereParameter = Nothing
		Private _NFePropria_nfe_W As WhereParameter = Nothing
		Private _NumNfle_nfe_W As WhereParameter = Nothing
		Private _CodFisc_nfe_W As WhereParameter = Nothing
		Private _NumCsf_nfe_W As WhereParameter = Nothing
		Private _NumApd_nfe_W As WhereParameter = Nothing
		Private _EnviarSPEDReinf_nfe_W As WhereParameter = Nothing
		Private _CodigoTtsr_nfe_W As WhereParameter = Nothing
		Private _Obra_nfe_W As WhereParameter = Nothing
		Private _TipoContribuinteICMS_nfe_W As WhereParameter = Nothing
		Private _CodTributacaoMunicipio_nfe_W As WhereParameter = Nothing
		Private _CEIObra_nfe_W As WhereParameter = Nothing
		Private _Origem_nfe_W As WhereParameter = Nothing
		Private _RatearImpostosRetidos_nfe_W As WhereParameter = Nothing
		Private _CodigoTnrr_nfe_W As WhereParameter = Nothing
		Private _PgtoPremiacaoREINF_nfe_W As WhereParameter = Nothing
		Private _DataSorteioREINF_nfe_W As WhereParameter = Nothing
		Private _ValorPremioREINF_nfe_W As WhereParameter = Nothing
		Private _CodigoNbs_nfe_W As WhereParameter = Nothing
		Private _FinalidadeNFe_nfe_W As WhereParameter = Nothing
		Private _TipoDebito_nfe_W As WhereParameter = Nothing
		Private _TipoCredito_nfe_W As WhereParameter = Nothing
		Private _STCBS_nfe_W As WhereParameter = Nothing
		Private _NumSTCBS_nfe_W As WhereParameter = Nothing
		Private _ClassTribCBS_nfe_W As WhereParameter = Nothing
		Private _NumCTCBS_nfe_W As WhereParameter = Nothing

		''' <summary>
		''' Holds the entity passed to the constructor, kept for the lifetime of the clause; it is
		''' assigned only in the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Cache for the TearOff property; it stays Nothing until the first read of TearOff or of
		''' any column property, after which the same instance is reused for this clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		
        #End Region	' Where Clause
	
	End Class

    #End Region	' Class Member Declarations

End Class
