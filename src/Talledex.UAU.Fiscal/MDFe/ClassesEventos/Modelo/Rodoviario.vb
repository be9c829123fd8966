' Assembles the road-modal block (rodo) of a manifesto from the manifesto record and several
' database lookups. RetornarEventoPreenchido first stores the given manifesto in the class field.
' It then builds the ANTT data, the traction vehicle and, for one rodado value, the trailer. Every
' helper reads that field rather than a parameter, so each sees the right manifesto only when
' reached through that entry point. Each lookup-backed helper returns Nothing when its query has
' no rows; otherwise it walks the recordset to EOF, building one element per row. Optional
' elements that are not filled are switched off through their Specified flags.
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Modal.Rodoviario
Imports Talledex.UAU.Fiscal.MDFe.Utils
Namespace MDFe.ClassesEventos.Modelo
    Public Class Rodoviario
        Inherits EventoMDFe

        ''' <summary>
        ''' Shared state for every helper below. It starts as a fresh record and is replaced on each
        ''' RetornarEventoPreenchido call, so a Friend helper called directly before that queries
        ''' with the fresh record's Empresa_me and Num_me.
        ''' </summary>
        Dim manifestoEletronico As Repositorio.ManifestoEletronicoInfo = New Repositorio.ManifestoEletronicoInfo()

        Public Sub New()

        End Sub
        Public Overrides ReadOnly Property TipoEvento As Eventos.Base.InfoEventoMDFe
            Get
                Throw New NotImplementedException
            End Get
        End Property

        Public Overrides Function RetornarEventoPreenchido(manifesto As Repositorio.ManifestoEletronicoInfo) As Object
            Try
                Dim eventoModal As New rodo(True)

                ' Must happen before any helper runs, since InfANTT, VeiculoTracao and
                ' VeiculoReboque all read this field instead of the parameter.
                manifestoEletronico = manifesto

                eventoModal.infANTT = InfANTT()
                eventoModal.veicTracao = VeiculoTracao()
                ' The trailer and seal groups default to off; veicReboqueSpecified is turned back
                ' on only in the branch below.
                eventoModal.veicReboqueSpecified = False
                MDFeUtil.PreencherValor(eventoModal, "codAgPorto", manifestoEletronico.CodAgendPorto_me)
                eventoModal.lacRodoSpecified = False
                ' Only a TipoRodado_me of exactly "03" adds the trailer; any other value,
                ' including Nothing, leaves veicReboque unset.
                If manifesto.TipoRodado_me = "03" Then
                    eventoModal.veicReboque = VeiculoReboque()
                    eventoModal.veicReboqueSpecified = True
                End If
                Return eventoModal
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Builds the ANTT group from the manifesto's RNTRC plus three lookups. infPag is always
        ''' left Nothing, and each of infCIOT, valePed and infContratante may be Nothing when its
        ''' query returns no rows.
        ''' </summary>
        Private Function InfANTT() As rodoInfANTT
            Try
                Dim infoANTT As New rodoInfANTT(True)
                MDFeUtil.PreencherValor(infoANTT, "RNTRC", manifestoEletronico.RNTRC_me)
                infoANTT.infCIOT = DadosCIOT()
                infoANTT.valePed = DadosValePed()
                infoANTT.infContratante = DadosContratante()
                infoANTT.infPag = Nothing
                Return infoANTT
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Maps the manifesto's vehicle columns onto the traction vehicle. cInt is read through
        ''' GetValueColumn by column name while the others use typed properties, and the owner and
        ''' drivers come from their own queries.
        ''' </summary>
        Private Function VeiculoTracao() As rodoVeicTracao
            Try
                Dim tracao As New rodoVeicTracao(True)
                MDFeUtil.PreencherValor(tracao, "cInt", manifestoEletronico.GetValueColumn("CodigoInternoVeiculo_me"))
                MDFeUtil.PreencherValor(tracao, "placa", manifestoEletronico.PlacaVeiculo_me)
                MDFeUtil.PreencherValor(tracao, "RENAVAM", manifestoEletronico.RenavanVeiculo_me)
                MDFeUtil.PreencherValor(tracao, "tara", manifestoEletronico.TaraVeiculo_me)
                MDFeUtil.PreencherValor(tracao, "capKG", manifestoEletronico.CapacidadeKGVeiculo_me)
                MDFeUtil.PreencherValor(tracao, "capM3", manifestoEletronico.CapacidadeM3Veiculo_me)
                tracao.prop = DadosProprietario()
                tracao.condutor = DadosCondutor()
                ' tpRod and tpCar are copied as stored, without conversion, unlike UF, which goes
                ' through ConverteUF.
                tracao.tpRod = manifestoEletronico.TipoRodado_me
                tracao.tpCar = manifestoEletronico.TipoCarroceria_me
                tracao.UF = MDFeUtil.ConverteUF(manifestoEletronico.UFVeiculo_me)
                Return tracao
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Returns owner data only when the lookup has a row and its ProprietarioNaoEhEmitente_me
        ''' flag is True; otherwise it returns Nothing, so no owner group is emitted.
        ''' </summary>
        Friend Function DadosProprietario() As rodoVeicTracaoProp
            Try
                Dim propTab = (New GerMDFEletronico().BuscarProprietario(manifestoEletronico.Empresa_me, manifestoEletronico.Num_me))
                If propTab.RecordCount = 0 Then
                    Return Nothing
                End If
                If propTab.Fields("ProprietarioNaoEhEmitente_me").Value = True Then
                    Dim prop As New rodoVeicTracaoProp(True)
                    ' A tipo_pes of 1 puts the cpf_pes document into CNPJ and allows IE and UF;
                    ' any other value puts the same column into CPF and disables both.
                    If propTab.Fields("tipo_pes").Value = 1 Then
                        prop.CNPJ = propTab.Fields("cpf_pes").Value
                        ' IE and its UF are sent together: a blank inscrest_pes turns off both
                        ' Specified flags.
                        If propTab.Fields("inscrest_pes").Value <> "" Then
                            prop.IE = propTab.Fields("inscrest_pes").Value
                            prop.UF = MDFeUtil.ConverteUFIBGE(propTab.Fields("UF_pend").Value)
                        Else
                            prop.IESpecified = False
                            prop.UFSpecified = False
                        End If
                    Else
                        prop.CPF = propTab.Fields("cpf_pes").Value
                        prop.IESpecified = False
                        prop.UFSpecified = False
                    End If
                    MDFeUtil.PreencherValor(prop, "RNTRC", manifestoEletronico.GetValueColumn("RNTRCProprietario_me"))
                    MDFeUtil.PreencherValor(prop, "xNome", propTab.Fields("nome_pes").Value)
                    ' tpProp comes from the manifesto, not from the owner lookup row.
                    prop.tpProp = manifestoEletronico.TipoProprietario_me

                    Return prop
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Produces one condutor per row of BuscarCondutores, taking xNome and CPF from nome_pes
        ''' and cpf_pes; a RecordCount of 0 gives Nothing rather than an empty array.
        ''' </summary>
        Friend Function DadosCondutor() As rodoVeicTracaoCondutor()
            Try
                Dim condutorTab = (New GerMDFEletronico().BuscarCondutores(manifestoEletronico.Empresa_me, manifestoEletronico.Num_me))
                If condutorTab.RecordCount = 0 Then
                    Return Nothing
                End If
                Dim listaCondutores = New List(Of rodoVeicTracaoCondutor)
                ' MoveNext at the end of each pass is what advances the recordset toward EOF;
                ' without it this loop would never end.
                While condutorTab.EOF = False
                    Dim condutor As New rodoVeicTracaoCondutor(True)
                    MDFeUtil.PreencherValor(condutor, "xNome", condutorTab.Fields("nome_pes").Value)
                    MDFeUtil.PreencherValor(condutor, "CPF", condutorTab.Fields("cpf_pes").Value)
                    listaCondutores.Add(condutor)
                    condutorTab.MoveNext()
                End While
                Return listaCondutores.ToArray()
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Produces one CIOT entry per row; a TipoDocumento_meciot of 1 routes Documento_meciot
        ''' into CNPJ, and any other value routes it into CPF.
        ''' </summary>
        Friend Function DadosCIOT() As rodoInfANTTInfCIOT()
            Try
                Dim ciotTab = (New GerMDFEletronico().BuscarCIOT(manifestoEletronico.Empresa_me, manifestoEletronico.Num_me))
                If ciotTab.RecordCount = 0 Then
                    Return Nothing
                End If
                Dim listaCIOTs = New List(Of rodoInfANTTInfCIOT)
                While ciotTab.EOF = False
                    Dim ciot As New rodoInfANTTInfCIOT(True)
                    MDFeUtil.PreencherValor(ciot, "CIOT", ciotTab.Fields("CodigoCIOT_meciot").Value)
                    If ciotTab.Fields("TipoDocumento_meciot").Value = 1 Then
                        ciot.CNPJ = ciotTab.Fields("Documento_meciot").Value
                    Else
                        ciot.CPF = ciotTab.Fields("Documento_meciot").Value
                    End If
                    listaCIOTs.Add(ciot)
                    ciotTab.MoveNext()
                End While

                Return listaCIOTs.ToArray()
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Returns Nothing for the whole vale-pedágio group when BuscarValePedagio has no rows.
        ''' Otherwise the disp list comes from DadosValePedDisp, which runs the same lookup again.
        ''' </summary>
        Friend Function DadosValePed() As rodoInfANTTValePed
            Try
                Dim valePedTab = (New GerMDFEletronico().BuscarValePedagio(manifestoEletronico.Empresa_me, manifestoEletronico.Num_me))
                If valePedTab.RecordCount = 0 Then
                    Return Nothing
                End If
                Dim valePed As New rodoInfANTTValePed(True)
                valePed.disp = DadosValePedDisp()
                ' The category is compared by value to Nothing, so a default value counts as
                ' absent and categCombVeicSpecified is turned off.
                If manifestoEletronico.CategoriaCombVeicular_me <> Nothing Then
                    valePed.categCombVeic = MDFeUtil.ConverteTipoCategoriaCombVeicular(manifestoEletronico.CategoriaCombVeicular_me)
                Else
                    valePed.categCombVeicSpecified = False
                End If
                Return valePed
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Builds one disp entry per vale-pedágio row: the supplier CNPJ, the payer document
        ''' (routed to CNPJPg when TipoDocPagador_mevp is 1, else to CPFPg), the receipt number, the
        ''' amount and the type.
        ''' </summary>
        Friend Function DadosValePedDisp() As rodoInfANTTValePedDisp()
            Try
                Dim valePedDispTab = (New GerMDFEletronico().BuscarValePedagio(manifestoEletronico.Empresa_me, manifestoEletronico.Num_me))
                If valePedDispTab.RecordCount = 0 Then
                    Return Nothing
                End If
                Dim listaValePedDisp = New List(Of rodoInfANTTValePedDisp)
                While valePedDispTab.EOF = False
                    Dim valePedDisp As New rodoInfANTTValePedDisp(True)
                    MDFeUtil.PreencherValor(valePedDisp, "CNPJForn", valePedDispTab.Fields("CNPJForn_mevp").Value)
                    If valePedDispTab.Fields("TipoDocPagador_mevp").Value = 1 Then
                        valePedDisp.CNPJPg = valePedDispTab.Fields("DocumentoPagador_mevp").Value
                    Else
                        valePedDisp.CPFPg = valePedDispTab.Fields("DocumentoPagador_mevp").Value
                    End If
                    MDFeUtil.PreencherValor(valePedDisp, "nCompra", valePedDispTab.Fields("NumeroComprovante_mevp").Value)
                    valePedDisp.vValePed = MDFeUtil.FormatarNumeroPadrao(valePedDispTab.Fields("ValorValePedagio_mevp").Value, "0.00")
                    valePedDisp.tpValePed = MDFeUtil.ConverteTipoValePed(valePedDispTab.Fields("TipoValePedagio_mevp").Value)
                    listaValePedDisp.Add(valePedDisp)
                    valePedDispTab.MoveNext()
                End While
                Return listaValePedDisp.ToArray()
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Produces one contratante per row of BuscarContratantes. Here xNome is assigned directly
        ''' rather than through PreencherValor, and a tipo_pes of 1 sends cpf_pes to CNPJ, else to
        ''' CPF.
        ''' </summary>
        Friend Function DadosContratante() As rodoInfANTTInfContratante()
            Try
                Dim contratanteTab = (New GerMDFEletronico().BuscarContratantes(manifestoEletronico.Empresa_me, manifestoEletronico.Num_me))
                If contratanteTab.RecordCount = 0 Then
                    Return Nothing
                End If
                Dim listaContratante = New List(Of rodoInfANTTInfContratante)
                While contratanteTab.EOF = False
                    Dim contratante As New rodoInfANTTInfContratante(True)
                    contratante.xNome = contratanteTab.Fields("nome_pes").Value
                    If contratanteTab.Fields("tipo_pes").Value = 1 Then
                        contratante.CNPJ = contratanteTab.Fields("cpf_pes").Value
                    Else
                        contratante.CPF = contratanteTab.Fields("cpf_pes").Value
                    End If
                    listaContratante.Add(contratante)
                    contratanteTab.MoveNext()
                End While
                Return listaContratante.ToArray()
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Mirrors VeiculoTracao for the trailer columns but sets no owner, drivers or tpRod; it is
        ''' reached only when TipoRodado_me is "03".
        ''' </summary>
        Private Function VeiculoReboque() As rodoVeicReboque
            Try
                Dim reboque As New rodoVeicReboque(True)
                MDFeUtil.PreencherValor(reboque, "cInt", manifestoEletronico.GetValueColumn("CodigoInternoVeiculoReboque_me"))
                MDFeUtil.PreencherValor(reboque, "placa", manifestoEletronico.PlacaVeiculoReboque_me)
                MDFeUtil.PreencherValor(reboque, "RENAVAM", manifestoEletronico.RenavanVeiculoReboque_me)
                MDFeUtil.PreencherValor(reboque, "tara", manifestoEletronico.TaraVeiculoReboque_me)
                MDFeUtil.PreencherValor(reboque, "capKG", manifestoEletronico.CapacidadeKGVeiculoReboque_me)
                MDFeUtil.PreencherValor(reboque, "capM3", manifestoEletronico.CapacidadeM3VeiculoReboque_me)
                reboque.tpCar = manifestoEletronico.TipoCarroceriaReboque_me
                reboque.UF = MDFeUtil.ConverteUF(manifestoEletronico.UFVeiculoReboque_me)
                Return reboque
            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class
End Namespace
