' Supplies the Rio Grande do Sul specifics for the NFe base class. Two lookup methods map each
' ServicosNFe value to a web service address, one for the homologation environment and one for
' production. An overridden hook adjusts a TNFe in place before use. The constructor passes the
' mode and UF to BaseNfe and also keeps the UF here. Services not matched return an empty string.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Fiscal.NFe.Estados

Namespace NFe.Estados
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class RioGrandeSul
        Inherits BaseNfe

        ''' <summary>
        ''' Holds the UF given to the constructor, in addition to the copy passed to the base class.
        ''' </summary>
        Private UFEstado As TCodUfIBGE

        'Construtor da Classe.
        Public Sub New(ModoHomologacao As Boolean, UF As TCodUfIBGE)

            ' The base constructor runs first, so EmHomologacao and VersaoServicoLote come from
            ' BaseNfe.
            MyBase.New(ModoHomologacao, UF)

            UFEstado = UF

        End Sub

        ''' <summary>
        ''' CancelarNFe and EnviarCartaCorrecao resolve to the same recepcaoevento4 address.
        ''' </summary>
        Public Overrides Function UrlHomologacao(Servico As ServicosNFe) As String

            Select Case Servico

                Case ServicosNFe.EnviarLote
                    Return "https://nfe-homologacao.sefazrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao4.asmx"

                Case ServicosNFe.ConsultarReciboLote
                    Return "https://nfe-homologacao.sefazrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao4.asmx"

                Case ServicosNFe.CancelarNFe
                    Return "https://nfe-homologacao.sefazrs.rs.gov.br/ws/recepcaoevento/recepcaoevento4.asmx"

                Case ServicosNFe.ConsultarNFe
                    Return "https://nfe-homologacao.sefazrs.rs.gov.br/ws/NfeConsulta/NfeConsulta4.asmx"

                Case ServicosNFe.EnviarCartaCorrecao
                    Return "https://nfe-homologacao.sefazrs.rs.gov.br/ws/recepcaoevento/recepcaoevento4.asmx"

                ' Unlisted services get String.Empty rather than an exception, so a caller sees an
                ' empty address.
                Case Else
                    Return String.Empty

            End Select


        End Function

        ''' <summary>
        ''' Same paths as UrlHomologacao on the production host.
        ''' </summary>
        Public Overrides Function UrlProducao(Servico As ServicosNFe) As String

            Select Case Servico

                Case ServicosNFe.EnviarLote
                    Return "https://nfe.sefazrs.rs.gov.br/ws/NfeAutorizacao/NFeAutorizacao4.asmx"

                Case ServicosNFe.ConsultarReciboLote
                    Return "https://nfe.sefazrs.rs.gov.br/ws/NfeRetAutorizacao/NFeRetAutorizacao4.asmx"

                Case ServicosNFe.CancelarNFe
                    Return "https://nfe.sefazrs.rs.gov.br/ws/recepcaoevento/recepcaoevento4.asmx"

                Case ServicosNFe.ConsultarNFe
                    Return "https://nfe.sefazrs.rs.gov.br/ws/NfeConsulta/NfeConsulta4.asmx"

                Case ServicosNFe.EnviarCartaCorrecao
                    Return "https://nfe.sefazrs.rs.gov.br/ws/recepcaoevento/recepcaoevento4.asmx"

                Case Else
                    Return String.Empty




            End Select


        End Function

        ''' <summary>
        ''' Works on the caller's TNFe through ByRef. It stamps the version, passes the IE fields
        ''' through NFUtilitarios.SomenteNumeros and sets tpAmb from the mode.
        ''' </summary>
        Protected Overrides Sub DefinirInformacoesParticularesDoEstadoParaNFe(ByRef NFe As TNFe)

            Try

                NFe.infNFe.versaoSpecified = True
                NFe.infNFe.versao = VersaoServicoLote

                ' emit and dest are dereferenced with no Nothing check here, so both must be
                ' present. Each field is rewritten only when its Specified flag is set.
                If NFe.infNFe.emit.IESpecified Then NFe.infNFe.emit.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IE)
                If NFe.infNFe.emit.IESTSpecified Then NFe.infNFe.emit.IEST = NFUtilitarios.SomenteNumeros(NFe.infNFe.emit.IEST)

                If NFe.infNFe.dest.IESpecified Then NFe.infNFe.dest.IE = NFUtilitarios.SomenteNumeros(NFe.infNFe.dest.IE)

                ' tpAmbSpecified is set on both branches so the serializer emits tpAmb whichever
                ' environment is chosen.
                If EmHomologacao Then

                    NFe.infNFe.ide.tpAmbSpecified = True
                    NFe.infNFe.ide.tpAmb = TAmb.Homologacao_2

                Else

                    NFe.infNFe.ide.tpAmbSpecified = True
                    NFe.infNFe.ide.tpAmb = TAmb.Producao_1

                End If


            Catch ex As Exception
                ' A bare Throw rethrows with the original stack trace; the Catch adds no handling.
                Throw


            End Try


        End Sub

    End Class


End Namespace
