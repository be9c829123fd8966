' The registration component's interface that GerRegistro implements (its members, as GerRegistro declares them).
' VerificarTipoBancoTeste comes from UAU.Seguranca's IGerRegistro, through which the injector finds GerRegistro.
Namespace Seguranca.Interfaces.Gerenciadoras

    ''' <summary>
    ''' Code typed against this interface sees these members plus every member of the inherited
    ''' UAU.Seguranca interface, so an implementation has to supply both sets.
    ''' </summary>
    Public Interface IGerRegistro
        Inherits Global.Talledex.UAU.Seguranca.Interfaces.Gerenciadoras.IGerRegistro
        ''' <summary>
        ''' The "-1" default is written into each call that omits strValorDefault, so changing it
        ''' here only reaches callers after they are rebuilt.
        ''' </summary>
        Function ValidaConfiguracaoUsrSite(ByVal usrLogin As String, ByVal strItem As String , ByVal strConfiguracao As String, Optional ByVal strValorDefault As String = "-1") As Talledex.UAU.Comp.ResultadoExecucao
        ''' <summary>
        ''' The return type is an enum nested in GerRegistro, so this interface depends on that
        ''' class.
        ''' </summary>
        Function VerificarEmpresaRegistrada(ByVal NomeBancoDados As String) As GerRegistro.enumStatusRegistro
        Function Registrar(ByVal ChaveRegistroCompleta As String) As Boolean
        Function RegistrarEmpresaNaoVinculada(ByVal ChaveInicial As String, ByVal ChaveGerada As String) As Boolean
        Sub GravaConfigGeraisProcessamentoArqDDA(ByVal item As String, ByVal config As String, ByVal valor As String)
        Function ConsultarChaveInicial(NomeBD As String, TipoBanco As String) As ChaveReg
        Function RegistrarAutomaticamente(ByVal objChave As ChaveReg) As String
        Function VincularAutomaticamente(ByVal ChaveInicial As String) As Boolean
        Function InserirAcessoSemDisponibilidade() As Boolean
        Function VerificarAcessoSemDisponibilidade() As Boolean
        ''' <summary>
        ''' The production and test renewals return _ChavesRegInfo from
        ''' SuporteNetSITE_ChaveRegistro, while RenovarRegistroBDAutomaticamente returns
        ''' ResultadoRegistro.
        ''' </summary>
        Function RenovarRegistroProducaoAutomaticamente(NomeBD As String) As Talledex.UAU.Comp.SuporteNetSITE_ChaveRegistro._ChavesRegInfo
        Function RenovarRegistroTesteAutomaticamente(NomeBD As String) As Talledex.UAU.Comp.SuporteNetSITE_ChaveRegistro._ChavesRegInfo
        Function RenovarRegistroBDAutomaticamente(NomeBD As String) As ResultadoRegistro
        Function ConsultarDiasRestanteRenovacao() As Integer
        Function VerificarAcessoWsRegistroUau() As Boolean
        Function ValidarChaveRegistroDigitada(ByVal ChaveDigitada As String) As Boolean
    End Interface
End Namespace
