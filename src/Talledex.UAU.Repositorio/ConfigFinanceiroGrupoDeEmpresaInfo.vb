' Holds one company group's financial settings as a Talledex.UAU.DAL.Info data object: a String
' group code, cheque-related text fields and several Int32, Int16 and Byte options. The fields are
' Protected, with Overridable properties over them. One field is Nullable(Of Byte) while its
' property exposes plain Byte, so an unset value shows up as an exception when it is read. The
' full constructor assigns through the properties, and ColumnNames returns a lazily created
' column-names object per instance.
Imports Talledex.UAU.Repositorio.Delegates
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigFinanceiroGrupoDeEmpresaInfo 
  Inherits Talledex.UAU.DAL.Info

#Region "Variaveis membros"
        ''' <summary>
        ''' Protected fields let a subclass change state without any setter override running.
        ''' </summary>
        Protected _CodGrpEmp_cfge As String
        ''' <summary>
        ''' Values are stored without checks: negative numbers are accepted for every Int32 and
        ''' Int16 setting, and nothing in this class enforces a range.
        ''' </summary>
        Protected _CasasDecimaisPreco_cfge As Int32
        Protected _CidadeImpressaoCheque_cfge As String
        ''' <summary>
        ''' Declared Nullable, but every assignment path here passes a plain Byte. Only a
        ''' default-constructed instance whose ImpressoraCheque_cfge was never set has it empty.
        ''' </summary>
        Protected _ImpressoraCheque_cfge As System.Nullable(Of Byte)
        Protected _PortaComunicaoCheque_cfge As String
        Protected _ImprimirDocFiscalCheque_cfge As Int32
        Protected _NominalCheque_cfge As Byte
        ''' <summary>
        ''' This is Int16, so values above 32767 cannot be held. With VB's default overflow
        ''' checking, a caller converting from a wider integer gets an OverflowException at that
        ''' conversion.
        ''' </summary>
        Protected _DiasMinPagamento_cfge As Int16
        Protected _ControlarDesembolsoMesObra_cfge As Int32
        Protected _ImprimirSegViaPagamento_cfge As Int32
        Protected _ControlarRetencaoContratual_cfge As Int32
        Protected _InformarDiffValorProcNotaFiscal_cfge As Int32
        Protected _RetencaoEmProcessoPor_cfge As Int32
#End Region

#Region "Construtores"
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Takes thirteen positional arguments with many adjacent Int32 parameters, so a swap compiles
    ''' silently. ImpressoraCheque_cfge is taken as Byte, so this constructor always fills the
    ''' Nullable field.
    ''' </summary>
    Public Sub New(ByVal CodGrpEmp_cfge As String,ByVal CasasDecimaisPreco_cfge As Int32,ByVal CidadeImpressaoCheque_cfge As String,ByVal ImpressoraCheque_cfge As Byte,ByVal PortaComunicaoCheque_cfge As String,ByVal ImprimirDocFiscalCheque_cfge As Int32,ByVal NominalCheque_cfge As Byte,ByVal DiasMinPagamento_cfge As Int16,ByVal ControlarDesembolsoMesObra_cfge As Int32,ByVal ImprimirSegViaPagamento_cfge As Int32,ByVal ControlarRetencaoContratual_cfge As Int32,ByVal InformarDiffValorProcNotaFiscal_cfge As Int32,ByVal RetencaoEmProcessoPor_cfge As Int32) 
       ' Assignments go through the Overridable properties, so subclass setter overrides run here,
       ' before the subclass's own field initializers.
       Me.CodGrpEmp_cfge=CodGrpEmp_cfge
       Me.CasasDecimaisPreco_cfge=CasasDecimaisPreco_cfge
       Me.CidadeImpressaoCheque_cfge=CidadeImpressaoCheque_cfge
       Me.ImpressoraCheque_cfge=ImpressoraCheque_cfge
       Me.PortaComunicaoCheque_cfge=PortaComunicaoCheque_cfge
       Me.ImprimirDocFiscalCheque_cfge=ImprimirDocFiscalCheque_cfge
       Me.NominalCheque_cfge=NominalCheque_cfge
       Me.DiasMinPagamento_cfge=DiasMinPagamento_cfge
       Me.ControlarDesembolsoMesObra_cfge=ControlarDesembolsoMesObra_cfge
       Me.ImprimirSegViaPagamento_cfge=ImprimirSegViaPagamento_cfge
       Me.ControlarRetencaoContratual_cfge=ControlarRetencaoContratual_cfge
       Me.InformarDiffValorProcNotaFiscal_cfge=InformarDiffValorProcNotaFiscal_cfge
       Me.RetencaoEmProcessoPor_cfge=RetencaoEmProcessoPor_cfge
    End Sub

#End Region

#Region "Propriedades"
    
    Public Overridable Property CodGrpEmp_cfge() As String
        Get
            Return _CodGrpEmp_cfge
        End Get
        Set(ByVal value As String)
		    _CodGrpEmp_cfge = value
        End Set
    End Property

    
    Public Overridable Property CasasDecimaisPreco_cfge() As Int32
        Get
            Return _CasasDecimaisPreco_cfge
        End Get
        Set(ByVal value As Int32)
		    _CasasDecimaisPreco_cfge = value
        End Set
    End Property

    
    Public Overridable Property CidadeImpressaoCheque_cfge() As String
        Get
            Return _CidadeImpressaoCheque_cfge
        End Get
        Set(ByVal value As String)
		    _CidadeImpressaoCheque_cfge = value
        End Set
    End Property

    
    ''' <summary>
    ''' Reading converts the Nullable(Of Byte) field to Byte. With no value stored, the conversion
    ''' throws InvalidOperationException instead of yielding 0.
    ''' </summary>
    Public Overridable Property ImpressoraCheque_cfge() As Byte
        Get
            Return _ImpressoraCheque_cfge
        End Get
        Set(ByVal value As Byte)
		    _ImpressoraCheque_cfge = value
        End Set
    End Property

    
    Public Overridable Property PortaComunicaoCheque_cfge() As String
        Get
            Return _PortaComunicaoCheque_cfge
        End Get
        Set(ByVal value As String)
		    _PortaComunicaoCheque_cfge = value
        End Set
    End Property

    
    Public Overridable Property ImprimirDocFiscalCheque_cfge() As Int32
        Get
            Return _ImprimirDocFiscalCheque_cfge
        End Get
        Set(ByVal value As Int32)
		    _ImprimirDocFiscalCheque_cfge = value
        End Set
    End Property

    
    Public Overridable Property NominalCheque_cfge() As Byte
        Get
            Return _NominalCheque_cfge
        End Get
        Set(ByVal value As Byte)
		    _NominalCheque_cfge = value
        End Set
    End Property

    
    Public Overridable Property DiasMinPagamento_cfge() As Int16
        Get
            Return _DiasMinPagamento_cfge
        End Get
        Set(ByVal value As Int16)
		    _DiasMinPagamento_cfge = value
        End Set
    End Property

    
    Public Overridable Property ControlarDesembolsoMesObra_cfge() As Int32
        Get
            Return _ControlarDesembolsoMesObra_cfge
        End Get
        Set(ByVal value As Int32)
		    _ControlarDesembolsoMesObra_cfge = value
        End Set
    End Property

    
    Public Overridable Property ImprimirSegViaPagamento_cfge() As Int32
        Get
            Return _ImprimirSegViaPagamento_cfge
        End Get
        Set(ByVal value As Int32)
		    _ImprimirSegViaPagamento_cfge = value
        End Set
    End Property

    
    Public Overridable Property ControlarRetencaoContratual_cfge() As Int32
        Get
            Return _ControlarRetencaoContratual_cfge
        End Get
        Set(ByVal value As Int32)
		    _ControlarRetencaoContratual_cfge = value
        End Set
    End Property

    
    Public Overridable Property InformarDiffValorProcNotaFiscal_cfge() As Int32
        Get
            Return _InformarDiffValorProcNotaFiscal_cfge
        End Get
        Set(ByVal value As Int32)
		    _InformarDiffValorProcNotaFiscal_cfge = value
        End Set
    End Property

    
    Public Overridable Property RetencaoEmProcessoPor_cfge() As Int32
        Get
            Return _RetencaoEmProcessoPor_cfge
        End Get
        Set(ByVal value As Int32)
		    _RetencaoEmProcessoPor_cfge = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' The Static local belongs to this instance, so the cached column-names object is built once
    ''' per Info object, on the first call, and then reused.
    ''' </summary>
    Public Function ColumnNames() As _ConfigFinanceiroGrupoDeEmpresa.ConfigFinanceiroGrupoDeEmpresaColumnNames
        Static _ColumnNames As _ConfigFinanceiroGrupoDeEmpresa.ConfigFinanceiroGrupoDeEmpresaColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ConfigFinanceiroGrupoDeEmpresa.ConfigFinanceiroGrupoDeEmpresaColumnNames
        End If
        Return _ColumnNames
    End Function

End Class   
