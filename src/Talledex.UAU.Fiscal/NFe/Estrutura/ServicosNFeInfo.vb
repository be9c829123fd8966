' Packages one outgoing NF-e request so it can be carried around as a single value. Each shared
' factory builds a new holder and fills exactly one of four service slots: lot transmission, lot
' receipt query, cancellation or single-note query. The slot is filled with an info object built
' from a recordset and the caller's flags. The other three slots stay Nothing, so callers read
' only the property that matches the factory they called.
Imports Talledex.UAU

Namespace NFe.Estrutura

    ''' <summary>
    ''' Keeps this type out of COM type libraries, so only .NET callers can reach it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ServicosNFeInfo

#Region "Construtor"

        ''' <summary>
        ''' Being private, this constructor makes the shared factories the only way to get an
        ''' instance from outside the class. Each factory leaves exactly one service slot set,
        ''' although the public setters can still change that afterwards.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Forwards the lot recordset, layout version, the list of serialized notes, the XML
        ''' namespace and the file-saving flag to LoteNFeInfo unchanged. The result exposes only
        ''' ServicoTransmissaoLote.
        ''' </summary>
        Public Shared Function CriarServicoTransmissaoLote(ByVal oLoteNfe As UAUADODB.Recordset, _
                                                           ByVal VersaoNFe As Classes.Serializar.TVerNFe, _
                                                           ByVal ListasNFe As List(Of Classes.Serializar.TNFe), _
                                                           ByVal NomeNameSpace As String, _
                                                           ByVal GravarArquivos As Boolean) As ServicosNFeInfo
            ' The Catch only re-raises and the Finally is empty, so this block behaves as if
            ' absent: any exception from the LoteNFeInfo constructor reaches the caller as is.
            Try

                ' The object initializer runs the constructor before assigning the property. If
                ' LoteNFeInfo throws, no holder is created or returned.
                Return New ServicosNFeInfo With {.ServicoTransmissaoLote = New LoteNFeInfo(oLoteNfe, _
                                                                                           VersaoNFe, _
                                                                                           ListasNFe, _
                                                                                           NomeNameSpace, _
                                                                                           GravarArquivos)}

            Catch ex As Exception
                ' A bare Throw keeps the original stack trace, unlike Throw ex.
                Throw
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Takes TpAmbiente instead of a list of notes. All five arguments go to ConsultarLoteInfo
        ''' in the same order, and the result exposes only ServicoConsultaReciboLote.
        ''' </summary>
        Public Shared Function CriarServicoConsultaReciboLote(ByVal oLoteNfe As UAUADODB.Recordset, _
                                                              ByVal VersaoNFe As Classes.Serializar.TVerNFe, _
                                                              ByVal TpAmbiente As Boolean, _
                                                              ByVal NomeNameSpace As String, _
                                                              ByVal GravarArquivos As Boolean) As ServicosNFeInfo
            ' Same pass-through error handling as the transmission factory.
            Try

                Return New ServicosNFeInfo With {.ServicoConsultaReciboLote = New ConsultarLoteInfo(oLoteNfe, _
                                                                                                    VersaoNFe, _
                                                                                                    TpAmbiente, _
                                                                                                    NomeNameSpace, _
                                                                                                    GravarArquivos)}

            Catch ex As Exception
                ' Rethrows unchanged, preserving the stack trace.
                Throw
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Gera o XML a ser enviado para o cancelamento de notas fiscais.
        ''' </summary>
        ''' <param name="oNotaFiscal">Nota fiscal a ser cancelada</param>
        ''' <param name="MotivoCancelamento">Motivoo do cancelamento</param>
        ''' <param name="TpAmbiente">True=> Homologação ou False=> Produção</param>
        ''' <param name="VersaoNFe">Versão da Nota fiscal (1.0)</param>
        ''' <param name="NomeNameSpace">Namespace a ser utilizado</param>
        ''' <param name="GravarArquivos">Gravar (True ou False)</param>
        ''' <returns>Estrutura com o objeto para envio do Cancelamento.</returns>
        Public Shared Function CriarServicoCancelamentoNFe(ByVal oNotaFiscal As UAUADODB.Recordset, _
                                                           ByVal MotivoCancelamento As String, _
                                                           ByVal TpAmbiente As Boolean, _
                                                           ByVal VersaoNFe As Classes.Serializar.TVerNFe, _
                                                           ByVal VersaoEvento As Classes.Serializar.TVerNFe, _
                                                           ByVal NomeNameSpace As String, _
                                                           ByVal GravarArquivos As Boolean, _
                                                           ByVal UsaSequenciaEvento As Boolean) As Object
            ' The declared return type is Object, so callers must cast to ServicosNFeInfo before
            ' reading ServicoCancelamentoNFe. Note that TpAmbiente comes before VersaoNFe here,
            ' the reverse of the receipt query factory, so positional calls must follow this
            ' order.
            Try

                ' Both the note version and the separate event version are passed, along with
                ' UsaSequenciaEvento. All eight values reach CancelarNFeInfo in the order declared
                ' above.
                Return New ServicosNFeInfo With {.ServicoCancelamentoNFe = New CancelarNFeInfo(oNotaFiscal, _
                                                                                               MotivoCancelamento, _
                                                                                               TpAmbiente, _
                                                                                               VersaoNFe, _
                                                                                               VersaoEvento, _
                                                                                               NomeNameSpace, _
                                                                                               GravarArquivos, _
                                                                                               UsaSequenciaEvento)}


            Catch ex As Exception
                ' Re-raises whatever the CancelarNFeInfo constructor threw, with its trace intact.
                Throw
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Gera o XML a ser enviado para a consulta de notas fiscais.
        ''' </summary>
        ''' <param name="oNotaFiscal">Nota fiscal a ser consultada</param>
        ''' <param name="TpAmbiente">True=> Homologação ou False=> Produção</param>
        ''' <param name="VersaoNFe">Versão da Nota fiscal (1.0)</param>
        ''' <param name="NomeNameSpace">Namespace a ser utilizado</param>
        ''' <param name="GravarArquivos">Gravar (True ou False)</param>
        ''' <returns>Estrutura com o objeto para envio da Consulta.</returns>
        Public Shared Function CriarServicoConsultaNFe(ByVal oNotaFiscal As UAUADODB.Recordset, _
                                                       ByVal TpAmbiente As Boolean, _
                                                       ByVal VersaoNFe As Classes.Serializar.TVerNFe, _
                                                       ByVal NomeNameSpace As String, _
                                                       ByVal GravarArquivos As Boolean) As Object
            ' Same pass-through error handling as the other factories.
            Try

                ' Also returned as Object, so a cast is needed to reach ServicoConsultaNFe. Only
                ' that slot is set; the others remain Nothing.
                Return New ServicosNFeInfo With {.ServicoConsultaNFe = New ConsultarNFeInfo(oNotaFiscal, _
                                                                                            TpAmbiente, _
                                                                                            VersaoNFe, _
                                                                                            NomeNameSpace, _
                                                                                            GravarArquivos)}


            Catch ex As Exception
                ' Re-raises the original exception unchanged.
                Throw
            Finally
            End Try

        End Function

#End Region

#Region "Attributes"

        ''' <summary>
        ''' Backing store for the transmission slot. It is Nothing unless
        ''' CriarServicoTransmissaoLote or the property setter assigned it.
        ''' </summary>
        Dim _ServicoTransmissaoLote As LoteNFeInfo

        ''' <summary>
        ''' Set only by CriarServicoConsultaReciboLote or by direct assignment.
        ''' </summary>
        Dim _ServicoConsultaReciboLote As ConsultarLoteInfo

        ''' <summary>
        ''' Set only by CriarServicoCancelamentoNFe or by direct assignment.
        ''' </summary>
        Dim _ServicoCancelamentoNFe As CancelarNFeInfo

        ''' <summary>
        ''' Set only by CriarServicoConsultaNFe or by direct assignment.
        ''' </summary>
        Dim _ServicoConsultaNFe As ConsultarNFeInfo

#End Region

#Region "Propriedades"

        ''' <summary>
        ''' Plain accessor with no validation. Assigning here on an instance built by another
        ''' factory leaves more than one slot filled.
        ''' </summary>
        Public Property ServicoTransmissaoLote() As LoteNFeInfo
            Get
                Return (_ServicoTransmissaoLote)
            End Get
            Set(ByVal Value As LoteNFeInfo)
                _ServicoTransmissaoLote = Value
            End Set
        End Property

        ''' <summary>
        ''' Reads Nothing on instances built by any factory other than
        ''' CriarServicoConsultaReciboLote.
        ''' </summary>
        Public Property ServicoConsultaReciboLote() As ConsultarLoteInfo
            Get
                Return (_ServicoConsultaReciboLote)
            End Get
            Set(ByVal Value As ConsultarLoteInfo)
                _ServicoConsultaReciboLote = Value
            End Set
        End Property

        ''' <summary>
        ''' Reads Nothing unless the cancellation factory built this instance or a caller assigned
        ''' it.
        ''' </summary>
        Public Property ServicoCancelamentoNFe() As CancelarNFeInfo
            Get
                Return (_ServicoCancelamentoNFe)
            End Get
            Set(ByVal Value As CancelarNFeInfo)
                _ServicoCancelamentoNFe = Value
            End Set
        End Property

        ''' <summary>
        ''' Reads Nothing unless the single-note query factory built this instance or a caller
        ''' assigned it.
        ''' </summary>
        Public Property ServicoConsultaNFe() As ConsultarNFeInfo
            Get
                Return (_ServicoConsultaNFe)
            End Get
            Set(ByVal Value As ConsultarNFeInfo)
                _ServicoConsultaNFe = Value
            End Set
        End Property

#End Region

    End Class

End Namespace
