' Gives query code one filter parameter per column of the contract-history record, each created
' only when first asked for. Every column property asks a single shared TearOffWhereParameter for
' its parameter once, then keeps it in a private field and returns that same object on later
' reads. The tear-off is also built only on first use, with this WhereClause passed in as its
' owner. The entity given to the constructor is kept in a field. No call order is required,
' because each getter creates whatever it is missing.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ContratoVendaHist
	Inherits SqlClientEntity

#Region "Where Clause"
    <ComVisible(False)> Partial Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity exactly as passed; the constructor does no Nothing check, so a Nothing
        ''' entity is stored without error.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "TearOff's"
        ''' <summary>
        ''' Builds the tear-off on the first read and keeps it, so every column property below draws
        ''' its parameter from this one instance. Passing Me ties the tear-off to this particular
        ''' clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' A Nothing field means the tear-off has not been built yet; after the first read
                ' this branch is skipped.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Runs the same lazy cache used by each column property. The first read asks TearOff for
        ''' Empresa_conv and stores the result. Later reads return that stored object, so anything
        ''' set on it stays in place between reads.
        ''' </summary>
        Public ReadOnly Property Empresa_conv() As WhereParameter
            Get
                If _Empresa_conv_W Is Nothing Then
                    _Empresa_conv_W = TearOff.Empresa_conv
                End If
                Return _Empresa_conv_W
            End Get
        End Property

        ''' <summary>
        ''' Trace for a first read of Obra_conv: the field is Nothing, so TearOff is read, which
        ''' also builds _tearOff if needed. Its Obra_conv result is saved in _Obra_conv_W. A second
        ''' read finds the field set and returns it directly.
        ''' </summary>
        Public ReadOnly Property Obra_conv() As WhereParameter
            Get
                If _Obra_conv_W Is Nothing Then
                    _Obra_conv_W = TearOff.Obra_conv
                End If
                Return _Obra_conv_W
            End Get
        End Property

        Public ReadOnly Property NumContrato_conv() As WhereParameter
            Get
                If _NumContrato_conv_W Is Nothing Then
                    _NumContrato_conv_W = TearOff.NumContrato_conv
                End If
                Return _NumContrato_conv_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same pattern, with the cache in _NumHist_conv_W.
        ''' </summary>
        Public ReadOnly Property NumHist_conv() As WhereParameter
            Get
                If _NumHist_conv_W Is Nothing Then
                    _NumHist_conv_W = TearOff.NumHist_conv
                End If
                Return _NumHist_conv_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_conv() As WhereParameter
            Get
                If _UsrCad_conv_W Is Nothing Then
                    _UsrCad_conv_W = TearOff.UsrCad_conv
                End If
                Return _UsrCad_conv_W
            End Get
        End Property

        Public ReadOnly Property CodCli_conv() As WhereParameter
            Get
                If _CodCli_conv_W Is Nothing Then
                    _CodCli_conv_W = TearOff.CodCli_conv
                End If
                Return _CodCli_conv_W
            End Get
        End Property

        ''' <summary>
        ''' Date columns use the same cache scheme as the others; nothing in this getter depends on
        ''' the column's type.
        ''' </summary>
        Public ReadOnly Property DataCad_conv() As WhereParameter
            Get
                If _DataCad_conv_W Is Nothing Then
                    _DataCad_conv_W = TearOff.DataCad_conv
                End If
                Return _DataCad_conv_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_conv() As WhereParameter
            Get
                If _DataInicio_conv_W Is Nothing Then
                    _DataInicio_conv_W = TearOff.DataInicio_conv
                End If
                Return _DataInicio_conv_W
            End Get
        End Property

        ''' <summary>
        ''' The result is cached in _DataFim_conv_W, separately from DataInicio_conv, so the two
        ''' dates give two distinct parameters.
        ''' </summary>
        Public ReadOnly Property DataFim_conv() As WhereParameter
            Get
                If _DataFim_conv_W Is Nothing Then
                    _DataFim_conv_W = TearOff.DataFim_conv
                End If
                Return _DataFim_conv_W
            End Get
        End Property

        Public ReadOnly Property CodTipoCon_conv() As WhereParameter
            Get
                If _CodTipoCon_conv_W Is Nothing Then
                    _CodTipoCon_conv_W = TearOff.CodTipoCon_conv
                End If
                Return _CodTipoCon_conv_W
            End Get
        End Property

        Public ReadOnly Property CodTipoEst_conv() As WhereParameter
            Get
                If _CodTipoEst_conv_W Is Nothing Then
                    _CodTipoEst_conv_W = TearOff.CodTipoEst_conv
                End If
                Return _CodTipoEst_conv_W
            End Get
        End Property

        ''' <summary>
        ''' Works like the properties above; the first read pulls Anexos_conv from the shared
        ''' tear-off.
        ''' </summary>
        Public ReadOnly Property Anexos_conv() As WhereParameter
            Get
                If _Anexos_conv_W Is Nothing Then
                    _Anexos_conv_W = TearOff.Anexos_conv
                End If
                Return _Anexos_conv_W
            End Get
        End Property

        Public ReadOnly Property Status_conv() As WhereParameter
            Get
                If _Status_conv_W Is Nothing Then
                    _Status_conv_W = TearOff.Status_conv
                End If
                Return _Status_conv_W
            End Get
        End Property

        ''' <summary>
        ''' This is the last column property here, and it works the same way.
        ''' </summary>
        Public ReadOnly Property Objeto_conv() As WhereParameter
            Get
                If _Objeto_conv_W Is Nothing Then
                    _Objeto_conv_W = TearOff.Objeto_conv
                End If
                Return _Objeto_conv_W
            End Get
        End Property

        ''' <summary>
        ''' Each cache field starts as Nothing. The matching property above fills it on its first
        ''' read and never resets it.
        ''' </summary>
        Private _Empresa_conv_W As WhereParameter = Nothing
        Private _Obra_conv_W As WhereParameter = Nothing
        Private _NumContrato_conv_W As WhereParameter = Nothing
        Private _NumHist_conv_W As WhereParameter = Nothing
        Private _UsrCad_conv_W As WhereParameter = Nothing
        Private _CodCli_conv_W As WhereParameter = Nothing
        Private _DataCad_conv_W As WhereParameter = Nothing
        Private _DataInicio_conv_W As WhereParameter = Nothing
        Private _DataFim_conv_W As WhereParameter = Nothing
        Private _CodTipoCon_conv_W As WhereParameter = Nothing
        Private _CodTipoEst_conv_W As WhereParameter = Nothing
        Private _Anexos_conv_W As WhereParameter = Nothing
        Private _Status_conv_W As WhereParameter = Nothing
        Private _Objeto_conv_W As WhereParameter = Nothing
        ''' <summary>
        ''' These fields are declared with the same naming scheme and start as Nothing. No property
        ''' in this block assigns them.
        ''' </summary>
        Private _Obs_conv_W As WhereParameter = Nothing
        Private _EnderEntrega_conv_W As WhereParameter = Nothing
        Private _SetorEntrega_conv_W As WhereParameter = Nothing
        Private _CidadeEntrega_conv_W As WhereParameter = Nothing
        Private _UfEntrega_conv_W As WhereParameter = Nothing
        Private _CepEntrega_conv_W As WhereParameter = Nothing
        Private _ReferEntrega_conv_W As WhereParameter = Nothing
        Private _Situacao_conv_W As WhereParameter = Nothing
        Private _DataAssinatura_conv_W As WhereParameter = Nothing
        Private _DataVencimento_conv_W As WhereParameter = Nothing
        Private _DataIniObra_conv_W As WhereParameter = Nothing
        Private _DataPrestConta_conv_W As WhereParameter = Nothing
        Private _PrazoProrrog_conv_W As WhereParameter = Nothing
        Private _NumCm_conv_W As WhereParameter = Nothing
        Private _NumContrOrgao_conv_W As WhereParameter = Nothing
        Private _CodPesProp_Conv_W As WhereParameter = Nothing
        Private _StatusPrestConta_conv_W As WhereParameter = Nothing
        Private _AdmCarteira_conv_W As WhereParameter = Nothing
        Private _OcultarCustasAdm_conv_W As WhereParameter = Nothing
        Private _UtilizarCodServicoFiscal_conv_W As WhereParameter = Nothing
        Private _MunicipioPorAcomp_conv_W As WhereParameter = Nothing

		''' <summary>
		''' This is the entity received by the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' This field holds the shared tear-off. It stays Nothing until the TearOff property is
		''' first read.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
    End Class
#End Region	

End Class
