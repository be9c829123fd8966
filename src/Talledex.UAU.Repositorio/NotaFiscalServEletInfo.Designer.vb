Option Strict Off
Option Explicit On
Imports System

	''' <summary>
	''' This object represents the properties and methods of a NotaFiscalServElet Requirement.
	''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class NotaFiscalServEletInfo
    Inherits Talledex.UAU.DAL.Info
#Region " Class Member Declarations "

    Protected _Empresa_nfse As Short
    Protected _NumNf_nfse As Integer
    Protected _CodVerificacao_nfse As String
    Protected _NaturezaOperacao_nfse As String
    Protected _RegimeEspecialTributacao_nfse As String
    Protected _OptanteSimplesNacional_nfse As Nullable(Of Byte)
    Protected _IncetivadorCultural_nfse As Nullable(Of Boolean)
    Protected _CodTributacaoMunicipio_nfse As String
    Protected _NumGuia_nfse As String
    Protected _DataQuitacaoGuia_nfse As Nullable(Of DateTime)
    Protected _EmpresaNfSub_nfse As Nullable(Of Short)
    Protected _NumNfSub_nfse As Nullable(Of Integer)
    Protected _CEIObra_nfse As String
    Protected _CodigoART_nfse As String
    Protected _MatriculaObraPrefeitura_nfse As String
    Protected _AmbienteEmissao_nfse As Byte
    Protected _ChaveNFSe_nfse As String
    Protected _ArquivoXML_nfse As String
    Protected _STCBS_nfse As String
    Protected _NumSTCBS_nfse As Nullable(Of Integer)
    Protected _ClassTribCBS_nfse As String
    Protected _NumCTCBS_nfse As Nullable(Of Integer)
    Protected _STCBSReg_nfse As String
    Protected _NumSTCBSReg_nfse As Nullable(Of Integer)
    Protected _ClassTribCBSReg_nfse As String
    Protected _NumCTCBSReg_nfse As Nullable(Of Integer)
    Protected _CodigoTiop_nfse As String
    Protected _TipoOperacao_nfse As Nullable(Of Byte)

#End Region

    Public Sub New()

    End Sub

    Public Sub New(Empresa_nfse As Short, NumNf_nfse As Integer, CodVerificacao_nfse As String, NaturezaOperacao_nfse As String, RegimeEspecialTributacao_nfse As String, OptanteSimplesNacional_nfse As Byte, IncetivadorCultural_nfse As Boolean, CodTributacaoMunicipio_nfse As String, NumGuia_nfse As String, DataQuitacaoGuia_nfse As DateTime, EmpresaNfSub_nfse As Short, NumNfSub_nfse As Integer, CEIObra_nfse As String, CodigoART_nfse As String, MatriculaObraPrefeitura_nfse As String, AmbienteEmissao_nfse As Byte, ChaveNFSe_nfse As String, ArquivoXML_nfse As String, STCBS_nfse As String, NumSTCBS_nfse As Integer, ClassTribCBS_nfse As String, NumCTCBS_nfse As Integer, STCBSReg_nfse As String, NumSTCBSReg_nfse As Integer, ClassTribCBSReg_nfse As String, NumCTCBSReg_nfse As Integer, CodigoTiop_nfse As String, TipoOperacao_nfse As Byte)
        Me.Empresa_nfse = Empresa_nfse
        Me.NumNf_nfse = NumNf_nfse
        Me.CodVerificacao_nfse = CodVerificacao_nfse
        Me.NaturezaOperacao_nfse = NaturezaOperacao_nfse
        Me.RegimeEspecialTributacao_nfse = RegimeEspecialTributacao_nfse
        Me.OptanteSimplesNacional_nfse = OptanteSimplesNacional_nfse
        Me.IncetivadorCultural_nfse = IncetivadorCultural_nfse
        Me.CodTributacaoMunicipio_nfse = CodTributacaoMunicipio_nfse
        Me.NumGuia_nfse = NumGuia_nfse
        Me.DataQuitacaoGuia_nfse = DataQuitacaoGuia_nfse
        Me.EmpresaNfSub_nfse = EmpresaNfSub_nfse
        Me.NumNfSub_nfse = NumNfSub_nfse
        Me.CEIObra_nfse = CEIObra_nfse
        Me.CodigoART_nfse = CodigoART_nfse
        Me.MatriculaObraPrefeitura_nfse = MatriculaObraPrefeitura_nfse
        Me.AmbienteEmissao_nfse = AmbienteEmissao_nfse
        Me.ChaveNFSe_nfse = ChaveNFSe_nfse
        Me.ArquivoXML_nfse = ArquivoXML_nfse
        Me.STCBS_nfse = STCBS_nfse
        Me.NumSTCBS_nfse = NumSTCBS_nfse
        Me.ClassTribCBS_nfse = ClassTribCBS_nfse
        Me.NumCTCBS_nfse = NumCTCBS_nfse
        Me.STCBSReg_nfse = STCBSReg_nfse
        Me.NumSTCBSReg_nfse = NumSTCBSReg_nfse
        Me.ClassTribCBSReg_nfse = ClassTribCBSReg_nfse
        Me.NumCTCBSReg_nfse = NumCTCBSReg_nfse
        Me.CodigoTiop_nfse = CodigoTiop_nfse
        Me.TipoOperacao_nfse = TipoOperacao_nfse
    End Sub

#Region " Class Property Declarations "

    Public Overridable Property Empresa_nfse() As Short
        Get
            Return Me._Empresa_nfse
        End Get
        Set
            Me._Empresa_nfse = value
        End Set
    End Property

    Public Overridable Property NumNf_nfse() As Integer
        Get
            Return Me._NumNf_nfse
        End Get
        Set
            Me._NumNf_nfse = value
        End Set
    End Property

    Public Overridable Property CodVerificacao_nfse() As String
        Get
            Return Me._CodVerificacao_nfse
        End Get
        Set
            Me._CodVerificacao_nfse = value
        End Set
    End Property

    Public Overridable Property NaturezaOperacao_nfse() As String
        Get
            Return Me._NaturezaOperacao_nfse
        End Get
        Set
            Me._NaturezaOperacao_nfse = value
        End Set
    End Property

    Public Overridable Property RegimeEspecialTributacao_nfse() As String
        Get
            Return Me._RegimeEspecialTributacao_nfse
        End Get
        Set
            Me._RegimeEspecialTributacao_nfse = value
        End Set
    End Property

    Public Overridable Property OptanteSimplesNacional_nfse() As Byte
        Get
            Return Me._OptanteSimplesNacional_nfse.Value
        End Get
        Set
            Me._OptanteSimplesNacional_nfse = CType((value), Nullable(Of Byte))
        End Set
    End Property

    Public Overridable Property IncetivadorCultural_nfse() As Boolean
        Get
            Return Me._IncetivadorCultural_nfse.Value
        End Get
        Set
            Me._IncetivadorCultural_nfse = CType((value), Nullable(Of Boolean))
        End Set
    End Property

    Public Overridable Property CodTributacaoMunicipio_nfse() As String
        Get
            Return Me._CodTributacaoMunicipio_nfse
        End Get
        Set
            Me._CodTributacaoMunicipio_nfse = value
        End Set
    End Property

    Public Overridable Property NumGuia_nfse() As String
        Get
            Return Me._NumGuia_nfse
        End Get
        Set
            Me._NumGuia_nfse = value
        End Set
    End Property

    Public Overridable Property DataQuitacaoGuia_nfse() As DateTime
        Get
            Return Me._DataQuitacaoGuia_nfse.Value
        End Get
        Set
            Me._DataQuitacaoGuia_nfse = CType((value), Nullable(Of DateTime))
        End Set
    End Property

    Public Overridable Property EmpresaNfSub_nfse() As Short
        Get
            Return Me._EmpresaNfSub_nfse.Value
        End Get
        Set
            Me._EmpresaNfSub_nfse = CType((value), Nullable(Of Short))
        End Set
    End Property

    Public Overridable Property NumNfSub_nfse() As Integer
        Get
            Return Me._NumNfSub_nfse.Value
        End Get
        Set
            Me._NumNfSub_nfse = CType((value), Nullable(Of Integer))
        End Set
    End Property

    Public Overridable Property CEIObra_nfse() As String
        Get
            Return Me._CEIObra_nfse
        End Get
        Set
            Me._CEIObra_nfse = value
        End Set
    End Property

    Public Overridable Property CodigoART_nfse() As String
        Get
            Return Me._CodigoART_nfse
        End Get
        Set
            Me._CodigoART_nfse = value
        End Set
    End Property

    Public Overridable Property MatriculaObraPrefeitura_nfse() As String
        Get
            Return Me._MatriculaObraPrefeitura_nfse
        End Get
        Set
            Me._MatriculaObraPrefeitura_nfse = value
        End Set
    End Property

    Public Overridable Property AmbienteEmissao_nfse() As Byte
        Get
            Return Me._AmbienteEmissao_nfse
        End Get
        Set
            Me._AmbienteEmissao_nfse = value
        End Set
    End Property

    Public Overridable Property ChaveNFSe_nfse() As String
        Get
            Return Me._ChaveNFSe_nfse
        End Get
        Set
            Me._ChaveNFSe_nfse = value
        End Set
    End Property

    Public Overridable Property ArquivoXML_nfse() As String
        Get
            Return Me._ArquivoXML_nfse
        End Get
        Set
            Me._ArquivoXML_nfse = value
        End Set
    End Property

    Public Overridable Property STCBS_nfse() As String
        Get
            Return Me._STCBS_nfse
        End Get
        Set
            Me._STCBS_nfse = value
        End Set
    End Property

    Public Overridable Property NumSTCBS_nfse() As Integer
        Get
            Return Me._NumSTCBS_nfse.Value
        End Get
        Set
            Me._NumSTCBS_nfse = CType((value), Nullable(Of Integer))
        End Set
    End Property

    Public Overridable Property ClassTribCBS_nfse() As String
        Get
            Return Me._ClassTribCBS_nfse
        End Get
        Set
            Me._ClassTribCBS_nfse = value
        End Set
    End Property

    Public Overridable Property NumCTCBS_nfse() As Integer
        Get
            Return Me._NumCTCBS_nfse.Value
        End Get
        Set
            Me._NumCTCBS_nfse = CType((value), Nullable(Of Integer))
        End Set
    End Property

    Public Overridable Property STCBSReg_nfse() As String
        Get
            Return Me._STCBSReg_nfse
        End Get
        Set
            Me._STCBSReg_nfse = value
        End Set
    End Property

    Public Overridable Property NumSTCBSReg_nfse() As Integer
        Get
            Return Me._NumSTCBSReg_nfse.Value
        End Get
        Set
            Me._NumSTCBSReg_nfse = CType((value), Nullable(Of Integer))
        End Set
    End Property

    Public Overridable Property ClassTribCBSReg_nfse() As String
        Get
            Return Me._ClassTribCBSReg_nfse
        End Get
        Set
            Me._ClassTribCBSReg_nfse = value
        End Set
    End Property

    Public Overridable Property NumCTCBSReg_nfse() As Integer
        Get
            Return Me._NumCTCBSReg_nfse.Value
        End Get
        Set
            Me._NumCTCBSReg_nfse = CType((value), Nullable(Of Integer))
        End Set
    End Property

    Public Overridable Property CodigoTiop_nfse() As String
        Get
            Return Me._CodigoTiop_nfse
        End Get
        Set
            Me._CodigoTiop_nfse = value
        End Set
    End Property

    Public Overridable Property TipoOperacao_nfse() As Byte
        Get
            Return Me._TipoOperacao_nfse.Value
        End Get
        Set
            Me._TipoOperacao_nfse = CType((value), Nullable(Of Byte))
        End Set
    End Property

    Public Function ColumnNames() As _NotaFiscalServElet.NotaFiscalServEletColumnNames
        Static columnNamesCache As _NotaFiscalServElet.NotaFiscalServEletColumnNames

        If columnNamesCache Is Nothing Then
            columnNamesCache = New _NotaFiscalServElet.NotaFiscalServEletColumnNames()
        End If

        Return columnNamesCache

    End Function

#End Region

End Class
