' Supplies the São Paulo specifics for the NFe base class. Two lookup methods map each ServicosNFe
' value to an address for the homologation or production environment. An overridden hook
' normalizes a TNFe before it is used. The constructor forwards the mode and UF to BaseNfe and
' keeps the UF locally. Unmatched services return an empty string.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Fiscal.NFe.Estados

Namespace NFe.Estados
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class SaoPaulo
        Inherits BaseNfe

        ''' <summary>
        ''' Copy of the constructor's UF, set after the base constructor returns.
        ''' </summary>
        Private UFEstado As TCodUfIBGE

        'Construtor da Classe.
        Public Sub New(ModoHomologacao As Boolean, UF As TCodUfIBGE)

            ' BaseNfe is initialized first; the overrides below read its EmHomologacao and
            ' VersaoServicoLote.
            MyBase.New(ModoHomologacao, UF)

            UFEstado = UF

        End Sub

        ''' <summary>
        ''' CancelarNFe and EnviarCartaCorrecao share nferecepcaoevento4.asmx. ConsultarNFe uses
        ''' nfeconsultaprotocolo4.asmx.
        ''' </summary>
        Public Overrides Function UrlHomologacao(Servico As ServicosNFe) As String

            Select Case Servico

                Case ServicosNFe.EnviarLote
                    Return "https://homologacao.nfe.fazenda.sp.gov.br/ws/nfeautorizacao4.asmx"

                Case ServicosNFe.ConsultarReciboLote
                    Return "https://homologacao.nfe.fazenda.sp.gov.br/ws/nferetautorizacao4.asmx"


                Case ServicosNFe.CancelarNFe
                    Return "https://homologacao.nfe.fazenda.sp.gov.br/ws/nferecepcaoevento4.asmx"

                Case ServicosNFe.ConsultarNFe
                    Return "https://homologacao.nfe.fazenda.sp.gov.br/ws/nfeconsultaprotocolo4.asmx"

                Case ServicosNFe.EnviarCartaCorrecao
                    Return "https://homologacao.nfe.fazenda.sp.gov.br/ws/nferecepcaoevento4.asmx"

                ' Any other service value yields String.Empty instead of failing.
                Case Else
                    Return String.Empty


            End Select


        End Function

        ''' <summary>
        ''' Mirrors UrlHomologacao with the homologacao prefix dropped from the host.
        ''' </summary>
        Public Overrides Function UrlProducao(Servico As ServicosNFe) As String

            Select Case Servico

                Case ServicosNFe.EnviarLote
                    Return "https://nfe.fazenda.sp.gov.br/ws/nfeautorizacao4.asmx"

                Case ServicosNFe.ConsultarReciboLote
                    Return "https://nfe.fazenda.sp.gov.br/ws/nferetautorizacao4.asmx"


                Case ServicosNFe.CancelarNFe
                    Return "https://nfe.fazenda.sp.gov.br/ws/nferecepcaoevento4.asmx"

                Case ServicosNFe.ConsultarNFe
                    Return "https://nfe.fazenda.sp.gov.br/ws/nfeconsultaprotocolo4.asmx"

                Case ServicosNFe.EnviarCartaCorrecao
                    Return "https://nfe.fazenda.sp.gov.br/ws/nferecepcaoevento4.asmx"

                Case Else
                    Return String.Empty


            End Select


        End Function

        ''' <summary>
        ''' Mutates the passed TNFe directly. It sets versao from VersaoServicoLote, reduces the IE
        ''' and IEST values through NFUtilitarios.SomenteNumeros, and fixes tpAmb to the current
        ''' mode.
        ''' </summary>
        Protected Overrides Sub DefinirInformacoesParticularesDoEstadoParaNFe(ByRef NFe As TNFe)

            Try

                NFe.infNFe.versaoSpecified = True
                NFe.infNFe.versao = VersaoServicoLote

                ' The IsNot Nothing test comes first, and AndAlso stops the Specified flag from
                ' being read on a missing emit or dest. A TNFe without those blocks passes through
                ' unchanged.
                If NFe.infNFe.emit IsNot Nothing AndAlso NFe.infNFe.emit.IESpecified Then NFe.infNFe.emit.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IE)
                If NFe.infNFe.emit IsNot Nothing AndAlso NFe.infNFe.emit.IESTSpecified Then NFe.infNFe.emit.IEST = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IEST)

                If NFe.infNFe.dest IsNot Nothing AndAlso NFe.infNFe.dest.IESpecified Then NFe.infNFe.dest.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.dest.IE)

                ' EmHomologacao picks Homologacao_2, otherwise Producao_1. The Specified flag is
                ' set either way so tpAmb is serialized.
                If EmHomologacao Then

                    NFe.infNFe.ide.tpAmbSpecified = True
                    NFe.infNFe.ide.tpAmb = TAmb.Homologacao_2

                Else

                    NFe.infNFe.ide.tpAmbSpecified = True
                    NFe.infNFe.ide.tpAmb = TAmb.Producao_1

                End If


            Catch ex As Exception
                ' Rethrows unchanged with the stack trace kept; nothing is logged or wrapped.
                Throw


            End Try


        End Sub


    End Class

End Namespace
