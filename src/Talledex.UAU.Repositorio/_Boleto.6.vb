Imports System.Data.SqlClient

Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Boleto
    Inherits Talledex.UAU.DAL.SqlClientEntity


#Region " MyFields Class Factory for Entity Fields "

    ''' <summary>
    ''' One UAUADODB.Field reference per BOLETO column, kept in the same order as the cached
    ''' WhereParameter fields of WhereClause, so a column added here needs a matching entry
    ''' there. The class is private, so only code inside _Boleto can read or set these
    ''' references.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Maps to BOLETO.SEUNUM_BOL
        ''' </summary>
        Public Property SeuNum_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.BANCO_BOL
        ''' </summary>
        Public Property Banco_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.DATAEMIS_BOL
        ''' </summary>
        Public Property DataEmis_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.DATAGERA_BOL
        ''' </summary>
        Public Property DataGera_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.NUMARQ_BOL
        ''' </summary>
        Public Property NumArq_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.LOCALPGTO_BOL
        ''' </summary>
        Public Property LocalPgto_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.NUMDOC_BOL
        ''' </summary>
        Public Property NumDoc_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.ACEITE_BOL
        ''' </summary>
        Public Property Aceite_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.ESPECIE_BOL
        ''' </summary>
        Public Property Especie_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.CARTEIRA_BOL
        ''' </summary>
        Public Property Carteira_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.ESPECIEDOC_BOL
        ''' </summary>
        Public Property EspecieDoc_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.AGCODCED_BOL
        ''' </summary>
        Public Property AgCodCed_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.NOSSONUM_BOL
        ''' </summary>
        Public Property NossoNum_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.VALDESCONTO_BOL
        ''' </summary>
        Public Property ValDesconto_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.VALDEDUCAO_BOL
        ''' </summary>
        Public Property ValDeducao_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.VALMORAMULTA_BOL
        ''' </summary>
        Public Property ValMoraMulta_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.VALACRESCIMO_BOL
        ''' </summary>
        Public Property ValAcrescimo_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.VALCOBRADO_BOL
        ''' </summary>
        Public Property ValCobrado_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.VALDOC_BOL
        ''' </summary>
        Public Property ValDoc_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.INSTRUCAO_BOL
        ''' </summary>
        Public Property Instrucao_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.CAMPOLIVRE_BOL
        ''' </summary>
        Public Property CampoLivre_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.DATACORRECAO_BOL
        ''' </summary>
        Public Property DataCorrecao_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.USOBANCO_BOL
        ''' </summary>
        Public Property UsoBanco_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.CLIENTEVEN_BOL
        ''' </summary>
        Public Property ClienteVen_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.DATAVENC_BOL
        ''' </summary>
        Public Property DataVenc_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.VALDIAATRASO_BOL
        ''' </summary>
        Public Property ValDiaAtraso_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.VALMULTAATRASO_BOL
        ''' </summary>
        Public Property ValMultaAtraso_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.EMPRESA_BOL
        ''' </summary>
        Public Property Empresa_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.CONTABANCO_BOL
        ''' </summary>
        Public Property ContaBanco_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.BOLETOPARCIAL_BOL
        ''' </summary>
        Public Property BoletoParcial_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.INSTRUCAOIMP_BOL
        ''' </summary>
        Public Property InstrucaoImp_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.LINHADIGITAVEL_BOL
        ''' </summary>
        Public Property LinhaDigitavel_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.DATAALT_BOL
        ''' </summary>
        Public Property DataAlt_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.CEDENTEREMESSA_BOL
        ''' </summary>
        Public Property CedenteRemessa_bol As UAUADODB.Field

        Public Property EnviaPorEmail_bol As UAUADODB.Field

        Public Property DataEnvioPorEmail_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.TIPOCOBRANCA_BOL
        ''' </summary>
        Public Property TipoCobranca_bol As UAUADODB.Field

        Public Property DataReenvioPorEmail_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.EMPRESAPCB_BOL
        ''' </summary>
        Public Property EmpresaPcb_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.NUMPCB_BOL
        ''' </summary>
        Public Property NumPcb_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.ORIGEM_BOL
        ''' </summary>
        Public Property Origem_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.AGENCIA_BOL
        ''' </summary>
        Public Property Agencia_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.CONVENIO_BOL
        ''' </summary>
        Public Property Convenio_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.TIPOINSC_BOL
        ''' </summary>
        Public Property TipoInsc_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.CGC_BOL
        ''' </summary>
        Public Property CGC_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.REGISTROONLINE_BOL
        ''' </summary>
        Public Property RegistroOnLine_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.ORIGEMBOLETO_BOL
        ''' </summary>
        Public Property OrigemBoleto_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.IDIDC_BOL
        ''' </summary>
        Public Property Ididc_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.BOLETOBASE64_BOL
        ''' </summary>
        Public Property BoletoBase64_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.IDUNICOINTERMEDIARIO_BOL
        ''' </summary>
        Public Property IdUnicoIntermediario_bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.CODIGODEBARRAS_BOL
        ''' </summary>
        Public Property CodigoDeBarras_Bol As UAUADODB.Field

        ''' <summary>
        ''' Maps to BOLETO.IDUNICOCANCELAMENTO_BOL
        ''' </summary>
        Public Property IdUnicoCancelamento_bol As UAUADODB.Field


    End Class

#End Region	'	MyFields Class Factory for Entity Fields 


#Region "WhereClause"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause

        ''' <summary>
        ''' The entity is stored as given, with no null check. One WhereClause is meant to
        ''' belong to one entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is built on first use and reused for the rest of this clause's life. It
        ''' is given Me so the parameters it hands out belong to this clause and not to another
        ''' one.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The check and the assignment are not synchronized, so two threads reading
                ' this for the first time at once could each build their own tear-off. Only
                ' the last one assigned is kept.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Stays Nothing until TearOff is first read; every column property depends on that
        ''' getter to fill it.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The first read takes the parameter from TearOff and caches it, and later reads
        ''' return that same instance. Anything set on it, such as a value or an operator, stays
        ''' in place for as long as this clause lives.
        ''' </summary>
        Public ReadOnly Property SeuNum_Bol() As WhereParameter 
            Get
                If _SeuNum_Bol_W Is Nothing Then
                    ' This reads through the TearOff property rather than _tearOff, which
                    ' forces the tear-off to be created first. Reading the field directly
                    ' would give Nothing on a clause that has not been filtered yet.
                    _SeuNum_Bol_W = TearOff.SeuNum_Bol
                End If
                Return _SeuNum_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Same rule as SeuNum_Bol: the first read creates the parameter and caches it, and
        ''' every later read, like the other per-column properties below, returns that one
        ''' instance.
        ''' </summary>
        Public ReadOnly Property Banco_Bol() As WhereParameter 
            Get
                If _Banco_Bol_W Is Nothing Then
                    _Banco_Bol_W = TearOff.Banco_Bol
                End If
                Return _Banco_Bol_W
            End Get
        End Property

        Public ReadOnly Property DataEmis_Bol() As WhereParameter 
            Get
                If _DataEmis_Bol_W Is Nothing Then
                    _DataEmis_Bol_W = TearOff.DataEmis_Bol
                End If
                Return _DataEmis_Bol_W
            End Get
        End Property

        Public ReadOnly Property DataGera_Bol() As WhereParameter 
            Get
                If _DataGera_Bol_W Is Nothing Then
                    _DataGera_Bol_W = TearOff.DataGera_Bol
                End If
                Return _DataGera_Bol_W
            End Get
        End Property

        Public ReadOnly Property NumArq_Bol() As WhereParameter 
            Get
                If _NumArq_Bol_W Is Nothing Then
                    _NumArq_Bol_W = TearOff.NumArq_Bol
                End If
                Return _NumArq_Bol_W
            End Get
        End Property

        Public ReadOnly Property LocalPgto_Bol() As WhereParameter 
            Get
                If _LocalPgto_Bol_W Is Nothing Then
                    _LocalPgto_Bol_W = TearOff.LocalPgto_Bol
                End If
                Return _LocalPgto_Bol_W
            End Get
        End Property

        Public ReadOnly Property NumDoc_Bol() As WhereParameter 
            Get
                If _NumDoc_Bol_W Is Nothing Then
                    _NumDoc_Bol_W = TearOff.NumDoc_Bol
                End If
                Return _NumDoc_Bol_W
            End Get
        End Property

        Public ReadOnly Property Aceite_Bol() As WhereParameter 
            Get
                If _Aceite_Bol_W Is Nothing Then
                    _Aceite_Bol_W = TearOff.Aceite_Bol
                End If
                Return _Aceite_Bol_W
            End Get
        End Property


        ''' <summary>
        ''' One cached parameter per BOLETO column. Nothing means that column has not been asked
        ''' for yet, so reading any column property never returns Nothing.
        ''' </summary>
        Private _SeuNum_Bol_W As WhereParameter = Nothing
        Private _Banco_Bol_W As WhereParameter = Nothing
        Private _DataEmis_Bol_W As WhereParameter = Nothing
        Private _DataGera_Bol_W As WhereParameter = Nothing
        Private _NumArq_Bol_W As WhereParameter = Nothing
        Private _LocalPgto_Bol_W As WhereParameter = Nothing
        Private _NumDoc_Bol_W As WhereParameter = Nothing
        Private _Aceite_Bol_W As WhereParameter = Nothing
        Private _Especie_Bol_W As WhereParameter = Nothing
        Private _Carteira_Bol_W As WhereParameter = Nothing
        Private _EspecieDoc_Bol_W As WhereParameter = Nothing
        Private _AgCodCed_Bol_W As WhereParameter = Nothing
        Private _NossoNum_Bol_W As WhereParameter = Nothing
        Private _ValDesconto_Bol_W As WhereParameter = Nothing
        Private _ValDeducao_Bol_W As WhereParameter = Nothing
        Private _ValMoraMulta_Bol_W As WhereParameter = Nothing
        Private _ValAcrescimo_Bol_W As WhereParameter = Nothing
        Private _ValCobrado_Bol_W As WhereParameter = Nothing
        Private _ValDoc_Bol_W As WhereParameter = Nothing
        Private _Instrucao_Bol_W As WhereParameter = Nothing
        Private _CampoLivre_Bol_W As WhereParameter = Nothing
        Private _DataCorrecao_Bol_W As WhereParameter = Nothing
        Private _UsoBanco_Bol_W As WhereParameter = Nothing
        Private _ClienteVen_Bol_W As WhereParameter = Nothing
        Private _DataVenc_bol_W As WhereParameter = Nothing
        Private _ValDiaAtraso_Bol_W As WhereParameter = Nothing
        Private _ValMultaAtraso_Bol_W As WhereParameter = Nothing
        Private _Empresa_bol_W As WhereParameter = Nothing
        Private _ContaBanco_bol_W As WhereParameter = Nothing
        Private _BoletoParcial_bol_W As WhereParameter = Nothing
        Private _InstrucaoImp_bol_W As WhereParameter = Nothing
        Private _LinhaDigitavel_Bol_W As WhereParameter = Nothing
        Private _DataAlt_Bol_W As WhereParameter = Nothing
        Private _CedenteRemessa_bol_W As WhereParameter = Nothing
        Private _EnviaPorEmail_bol_W As WhereParameter = Nothing
        Private _DataEnvioPorEmail_bol_W As WhereParameter = Nothing
        Private _TipoCobranca_bol_W As WhereParameter = Nothing
        Private _DataReenvioPorEmail_bol_W As WhereParameter = Nothing
        Private _EmpresaPcb_bol_W As WhereParameter = Nothing
        Private _NumPcb_bol_W As WhereParameter = Nothing
        Private _Origem_bol_W As WhereParameter = Nothing
        Private _Agencia_bol_W As WhereParameter = Nothing
        Private _Convenio_bol_W As WhereParameter = Nothing
        Private _TipoInsc_bol_W As WhereParameter = Nothing
        Private _CGC_bol_W As WhereParameter = Nothing
        Private _RegistroOnLine_Bol_W As WhereParameter = Nothing
        Private _OrigemBoleto_bol_W As WhereParameter = Nothing
        Private _Ididc_bol_W As WhereParameter = Nothing
        Private _BoletoBase64_bol_W As WhereParameter = Nothing
        Private _IdUnicoIntermediario_bol_W As WhereParameter = Nothing
        Private _CodigoDeBarras_Bol_W As WhereParameter = Nothing
        Private _IdUnicoCancelamento_bol_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
    End Class

#End Region	

End Class
