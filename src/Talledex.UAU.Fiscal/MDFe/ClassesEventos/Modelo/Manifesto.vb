' Builds the complete MDF-e document object for a manifest. RetornarEventoPreenchido wraps the
' infMDFe from RetornaObjeto in a TMDFe and adds a supplementary block with a QR code URL.
' RetornaObjeto takes each section from a ManifestoInfo built from the record, version and
' environment, while GetModal supplies the road modal as XML.
Imports Talledex.UAU.Fiscal.MDFe.ClassesEventos.Modelo.Info
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.TiposGerais
Imports Talledex.UAU.Fiscal.MDFe.Eventos.Base
Imports Talledex.UAU.Repositorio

Namespace MDFe.ClassesEventos.Modelo
    Partial Public Class Manifesto
        Inherits EventoMDFe

        Public Overrides ReadOnly Property TipoEvento As Eventos.Base.InfoEventoMDFe
            Get
                Return New Eventos.Base.Evento().Manifesto
            End Get
        End Property

        Public Overrides Function RetornarEventoPreenchido(manifesto As ManifestoEletronicoInfo) As Object
            Try

                Dim retorno As New TMDFe(True)
                retorno.infMDFe = Me.RetornaObjeto(manifesto)
                retorno.infMDFeSuplSpecified = True
                retorno.infMDFeSupl = New TMDFeInfMDFeSupl(True)
                ' Key and environment fill {0} and {1}; for example key K and environment 2 give a
                ' URL ending in chMDFe=K&tpAmb=2, inside the CDATA wrapper.
                retorno.infMDFeSupl.qrCodMDFe = String.Format("<![CDATA[https://dfe-portal.svrs.rs.gov.br/mdfe/qrCode?chMDFe={0}&tpAmb={1}]]>", manifesto.ChaveMDFe_me, manifesto.TipoAmbiente_me)
                Return retorno

            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function RetornaObjeto(info As ManifestoEletronicoInfo) As TMDFeInfMDFe
            Try


                Dim objInfo = New ManifestoInfo(info, Me.GetVersao, ObterTipoAmbiente(info))

                ' Id is "MDFe" followed by the access key, and versao is the same GetVersao value
                ' given to ManifestoInfo; seg, lacres, autXML, infAdic and infRespTec are set to
                ' Nothing.
                Return New TMDFeInfMDFe(True) With {.ide = objInfo.IdentificacaoEvento(), .emit = objInfo.Emitente(),
                                                .infModal = Me.GetModal(info), .infDoc = objInfo.MunicipiosDescarga(),
                                                .seg = Nothing, .tot = objInfo.Totalizadores(), .lacres = Nothing,
                                                .autXML = Nothing, .infAdic = Nothing, .infRespTec = Nothing,
                                                .infProdPred = objInfo.BuscarDadosProdPredominante(),
                                                 .versao = Me.GetVersao, .Id = String.Concat("MDFe", info.ChaveMDFe_me)}
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function GetModal(info As ManifestoEletronicoInfo) As TMDFeInfMDFeInfModal
            Dim modal As New Rodoviario
            ' The road modal's filled event is assigned to xx first; the next line takes the root
            ' element of its DocumentoXML as the Any content, together with the modal's version.
            modal.xx = modal.RetornarEventoPreenchido(info)

            Return New TMDFeInfMDFeInfModal(True) With {.Any = modal.DocumentoXML.DocumentElement, .versaoModal = modal.GetVersao}

        End Function

    End Class
End Namespace
