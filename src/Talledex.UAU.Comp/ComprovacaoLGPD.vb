''' <summary>
''' Exposes LGPD audit logging, lock checks and configuration scripts to COM clients through three
''' AutoDual classes that hold no data of their own. LogAuditoriaLgpd gets an audit-log service and
''' an LGPD service from the factory when an instance is built, and forwards each call to one of
''' them. ManutencaoLayoutLgpd runs the maintenance scripts for the fiscal layout map and the
''' usage-log context map. TipoContexto turns library layout and log-context objects into plain
''' integer IDs, which a caller passes as tipoContexto to GravarLog. Every caught exception is
''' rethrown unchanged, so callers see the library's own errors.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class LogAuditoriaLgpd
    Implements IDisposable

    ''' <summary>
    ''' Field initializers run on every construction, so each instance resolves its own audit-log
    ''' service, and a factory failure surfaces when the object is created, before GravarLog is ever
    ''' called.
    ''' </summary>
    Dim logLgpd As Talledex.UAU.Seguranca.LGPD.Interfaces.ILogAuditoria = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Talledex.UAU.Seguranca.LGPD.Interfaces.ILogAuditoria)()
    ''' <summary>
    ''' Resolved the same way and used only by ExisteCriptografiaAtiva; neither field is reassigned
    ''' after construction.
    ''' </summary>
    Dim lgpdUau As Talledex.UAU.Seguranca.LGPD.Interfaces.ILgpdUau = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Talledex.UAU.Seguranca.LGPD.Interfaces.ILgpdUau)()

    ''' <summary>
    ''' The action passed as acao to GravarLog, with the numbers of the library's enTipoAcao.
    ''' </summary>
    Public Enum TipoAcao As Byte
        Inclusao = 1
        Alteracao = 2
    End Enum

    ''' <summary>
    ''' The kind of code passed as tipoPessoa to ExisteCriptografiaAtiva: 0 a person's code, any
    ''' other value a prospect's.
    ''' </summary>
    Public Enum EnumTipoLog
        Pessoa = 0
        Prospect = 1
    End Enum

    ''' <summary>
    ''' The COM-visible overload, which also records origem by calling the library's four-argument
    ''' GravarLog. Throw without an operand rethrows the original exception with its stack trace
    ''' intact.
    ''' </summary>
    Public Sub GravarLog(acao As Byte, tipoContexto As Integer, codigoPessoa As Integer, origem As String)
        Try
            logLgpd.GravarLog(acao, tipoContexto, codigoPessoa, origem)


        Catch ex As Exception When ex.Message = ex.Message
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Kept out of the COM interface, so COM clients see only the overload that carries origem;
    ''' .NET callers can still log without an origin through this one.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Sub GravarLog(acao As Byte, tipoContexto As Integer, codigo As Integer)
        Try
            logLgpd.GravarLog(acao, tipoContexto, codigo)
        Catch ex As Exception When ex.Message = ex.Message
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Asks the LGPD service whether the code's sensitive data is locked; Sucesso True means
    ''' locked, not that the call worked. The code goes into the person argument or the prospect
    ''' argument, and the other argument is left Nothing.
    ''' </summary>
    Public Function ExisteCriptografiaAtiva(codigo As Integer, tipoPessoa As Integer) As ResultadoExecucao
        ' Only Sucesso and the message list are set here; any other state comes from
        ' ResultadoExecucao's constructor.
        Dim Result As New ResultadoExecucao

        Try

            ' Worked example: codigo 15 with tipoPessoa 0 calls ExisteCriptografiaAtiva(15,
            ' Nothing); with tipoPessoa 1, or any other nonzero value such as 7, it calls
            ' ExisteCriptografiaAtiva(Nothing, 15).
            If tipoPessoa = 0 Then
                Result.Sucesso = lgpdUau.ExisteCriptografiaAtiva(codigo, Nothing)
            Else
                Result.Sucesso = lgpdUau.ExisteCriptografiaAtiva(Nothing, codigo)
            End If

            ' When locked, earlier messages are cleared so the caller gets exactly one message,
            ' telling the user to ask the company's LGPD officer to unlock the record. When not
            ' locked, Sucesso is False and no message is added here, so callers must decide on
            ' Sucesso, not on the message list.
            If Result.Sucesso Then
                Result.LimparMensagem()
                Result.AddMensagem("Os dados sensíveis estão bloqueados conforme os requisitos da LEI N. 13.709 (LGPD), para modificar informações do registro atual, solicite o desbloqueio dos dados com o responsável pela LGPD em sua empresa.")
            End If

            Return Result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Releases nothing: the two service fields are not disposed here, and SuppressFinalize only
    ''' tells the runtime to skip any finalizer.
    ''' </summary>
    Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class

''' <summary>
''' Two independent maintenance entry points; neither needs the other to have run first, and each
''' call builds its own worker object.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ManutencaoLayoutLgpd
    Implements IDisposable

    ''' <summary>
    ''' A fresh MapaLayoutFiscal is built on each call and runs its layout-map maintenance script;
    ''' the object is not kept after the method returns.
    ''' </summary>
    Public Sub ConfigurarMapaLayoutsLGPD()
        Try

            Dim layout As New Talledex.UAU.Seguranca.LGPD.MapaLayoutFiscal()
            layout.ExecutarScriptManutencaoMapaLayouts()



        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ConfigurarMapaContextoLogUso()
        Try

            ' Using disposes the context-log worker even when the script throws, and the exception
            ' then reaches the caller through the rethrow.
            Using logGeren As New Talledex.UAU.Seguranca.LGPD.Logs.MapaContextoLog
                logGeren.ExecutarScriptManutencaoContextoLogUsoLGPD()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same as in LogAuditoriaLgpd: no resources are held, so disposing only suppresses
    ''' finalization.
    ''' </summary>
    Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class


''' <summary>
''' Read-only ID lookup for COM callers. Each property reads the ID of a library object on every
''' access, so nothing is cached and the values always follow the library. The properties from
''' eSocial to Qualificacao come from LayoutFiscal, and those from CadastroPessoa onward come from
''' ContextoLog.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TipoContexto

    Public ReadOnly Property eSocial As Integer
        Get
            ' These are instance properties because COM clients need an object to call them on;
            ' the class has no fields, so every instance returns the same values.
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.eSocial.ID
        End Get
    End Property

    Public ReadOnly Property RAIS As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.RAIS.ID
        End Get
    End Property

    Public ReadOnly Property DIMOB As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.DIMOB.ID
        End Get
    End Property

    Public ReadOnly Property DIRF As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.DIRF.ID
        End Get
    End Property

    Public ReadOnly Property CAGED As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.CAGED.ID
        End Get
    End Property

    Public ReadOnly Property SEFIP As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.SEFIP.ID
        End Get
    End Property

    Public ReadOnly Property REINF As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.REINF.ID
        End Get
    End Property

    Public ReadOnly Property ECF As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.ECF.ID
        End Get
    End Property

    Public ReadOnly Property ECD As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.ECD.ID
        End Get
    End Property

    Public ReadOnly Property EFDContribuicoes As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.EFDContribuicoes.ID
        End Get
    End Property

    Public ReadOnly Property EfdIcmsIpi As Integer
        Get
            ' The property is spelled EfdIcmsIpi while the library member is EfdICmsIpi; Visual
            ' Basic names are case-insensitive, so it binds to the same member.
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.EfdICmsIpi.ID
        End Get
    End Property

    Public ReadOnly Property NFe As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.NFe.ID
        End Get
    End Property

    Public ReadOnly Property Boleto As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.Boleto.ID
        End Get
    End Property

    Public ReadOnly Property SPC As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.SPC.ID
        End Get
    End Property

    Public ReadOnly Property Cobranca As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.Cobranca.ID
        End Get
    End Property

    Public ReadOnly Property Contrato As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.Contrato.ID
        End Get
    End Property

    Public ReadOnly Property Pagamento As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.Pagamento.ID
        End Get
    End Property

    Public ReadOnly Property SeguroDesemprego As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.SeguroDesemprego.ID
        End Get
    End Property

    Public ReadOnly Property NIS As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.NIS.ID
        End Get
    End Property

    Public ReadOnly Property Beneficio As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.Beneficio.ID
        End Get
    End Property

    Public ReadOnly Property GRRF As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.GRRF.ID
        End Get
    End Property

    Public ReadOnly Property Qualificacao As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.LayoutFiscal.Qualificacao.ID
        End Get
    End Property

    Public ReadOnly Property CadastroPessoa As Integer
        Get
            ' From here the IDs are log contexts rather than fiscal layouts; note the singular
            ' property CadastroPessoa reads the plural library member CadastroPessoas.
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.CadastroPessoas.ID
        End Get
    End Property

    Public ReadOnly Property PessoasTelefone As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.PessoasTelefone.ID
        End Get
    End Property

    Public ReadOnly Property PessoasDocumento As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.PessoasDocumento.ID
        End Get
    End Property

    Public ReadOnly Property PessoasContaBancaria As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.PessoasContaBancaria.ID
        End Get
    End Property

    Public ReadOnly Property PessoasPNE As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.PessoasPNE.ID
        End Get
    End Property

    Public ReadOnly Property PessoasDependente As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.PessoasDependente.ID
        End Get
    End Property

    Public ReadOnly Property PessoasBens As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.PessoasBens.ID
        End Get
    End Property

    Public ReadOnly Property CadastroProspects As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.CadastroProspects.ID
        End Get
    End Property

    Public ReadOnly Property ProspectsTelefone As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.ProspectsTelefone.ID
        End Get
    End Property

    Public ReadOnly Property ProspectsDocumento As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.ProspectsDocumento.ID
        End Get
    End Property

    Public ReadOnly Property ProspectsContaBancaria As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.ProspectsContaBancaria.ID
        End Get
    End Property

    Public ReadOnly Property ProspectsDependente As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.ProspectsDependente.ID
        End Get
    End Property

    ''' <summary>
    ''' The block and unblock contexts come in person and prospect pairs, each read from its own
    ''' library member.
    ''' </summary>
    Public ReadOnly Property BloqueioPessoas As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.BloqueioPessoas.ID
        End Get
    End Property

    Public ReadOnly Property DesbloqueioPessoas As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.DesbloqueioPessoas.ID
        End Get
    End Property

    Public ReadOnly Property BloqueioProspects As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.BloqueioProspects.ID
        End Get
    End Property

    Public ReadOnly Property DesbloqueioProspects As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.DesbloqueioProspects.ID
        End Get
    End Property

    ''' <summary>
    ''' The report contexts split the same way: data reports and log reports, each with a person
    ''' entry and a prospect entry.
    ''' </summary>
    Public ReadOnly Property RelatorioDadosPessoas As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.RelatorioDadosPessoas.ID
        End Get
    End Property

    Public ReadOnly Property RelatorioDadosProspects As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.RelatorioDadosProspects.ID
        End Get
    End Property

    Public ReadOnly Property RelatorioLogsPessoas As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.RelatorioLogsPessoas.ID
        End Get
    End Property

    Public ReadOnly Property RelatorioLogsProspects As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.RelatorioLogsProspects.ID
        End Get
    End Property

    ''' <summary>
    ''' The API contexts are read from their own ContextoLog members, separate from the
    ''' CadastroPessoa and CadastroProspects members read above.
    ''' </summary>
    Public ReadOnly Property CadastroPessoaAPI As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.CadastroPessoaAPI.ID
        End Get
    End Property

    Public ReadOnly Property CadastroProspectAPI As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.CadastroProspectAPI.ID
        End Get
    End Property

    Public ReadOnly Property CadastroPropostaAPI As Integer
        Get
            Return Talledex.UAU.Seguranca.LGPD.Logs.ContextoLog.CadastroPropostaAPI.ID
        End Get
    End Property

End Class
