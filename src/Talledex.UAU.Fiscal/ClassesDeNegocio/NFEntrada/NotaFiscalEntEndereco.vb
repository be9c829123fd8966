' Holds the business objects for three parts of an incoming fiscal note: its addresses, its
' electronic-note data and its transport data. Each class extends a repository Info type and keeps
' the values being edited. PreencherInfo copies those values into a fresh Info, turning empty
' strings or null backing fields into column nulls, and hands it to a repository entity to insert,
' alter or delete. Each Validar collects every failure into one ResultadoExecucao instead of
' stopping at the first one. No Salvar calls Validar, so the caller must validate before saving.
Imports System.Reflection
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.Validacoes
Imports UAUADODB

Namespace ClassesDeNegocio.NFEntrada
    ''' <summary>
    ''' One address row of an incoming note, keyed by Empresa_nfee and NumNfe_nfee, with Tipo_nfee
    ''' choosing whether it is the sender, the recipient or the bookkeeping company.
    ''' </summary>
    Public Class NotaFiscalEntEndereco
        Inherits Repositorio.NotasFiscaisEntEnderecoInfo

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property UFFornecedor As String
        ''' <summary>
        ''' Read only by the IBGE checks in Validar; PreencherInfo does not copy it, so it is never
        ''' stored with the address row.
        ''' </summary>
        Public Property CodIBGE As String

        ''' <summary>
        ''' Always inserts and never checks for an existing row, unlike NotaFiscalEntEletr.Salvar,
        ''' which chooses between insert and alter.
        ''' </summary>
        Public Sub Salvar()
            Dim entidade As New Repositorio.NotasFiscaisEntEndereco
            Dim memInfo As New Repositorio.NotasFiscaisEntEnderecoInfo
            Try
                ' The Info created on the line above is discarded and replaced by the one
                ' PreencherInfo builds.
                memInfo = PreencherInfo()
                entidade.Insert(memInfo)
            Catch ex As Exception
                ' A bare Throw rethrows the exception with its original stack trace intact.
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' The WHERE clause filters only on company and note number, not on Tipo_nfee. All address
        ''' rows of the note are therefore deleted together. For example, if company 3, note 150 has
        ''' both a sender row and a recipient row, both are removed.
        ''' </summary>
        Public Sub Excluir()
            Dim _repositorio As New Repositorio.NotasFiscaisEntEndereco
            Dim comando As New StringBuilder
            Try
                comando.Append("DELETE FROM NotasFiscaisEntEndereco")
                ' The numeric key values are concatenated straight into the SQL text, and
                ' ExecuteSql receives Nothing for parameters.
                comando.AppendFormat(" WHERE Empresa_nfee = " & Empresa_nfee)
                comando.AppendFormat(" AND NumNfe_nfee = " & NumNfe_nfee)
                _repositorio.ExecuteSql(comando.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds a new Info for Insert. Key and Tipo_nfee are copied unconditionally. Optional
        ''' numeric columns are tested through their private backing fields, and optional strings
        ''' through IsNullOrEmpty, so an empty string is stored as a column null. For example,
        ''' Compl_nfee = "" becomes a null Compl_nfee.
        ''' </summary>
        Private Function PreencherInfo() As Repositorio.NotasFiscaisEntEnderecoInfo
            Dim memInfo As New NotasFiscaisEntEnderecoInfo
            Try
                memInfo.Empresa_nfee = Me.Empresa_nfee
                memInfo.NumNfe_nfee = Me.NumNfe_nfee
                memInfo.Tipo_nfee = Me.Tipo_nfee
                ' Checks the backing field instead of reading the property, so a column that was
                ' never set is carried over as null rather than read through its getter.
                If IsColumnNullBase(Me.ColumnNames.NumBrrLogBrr_nfee) Then
                    memInfo.SetColumnNull(memInfo.ColumnNames.NumBrrLogBrr_nfee)
                Else
                    memInfo.NumBrrLogBrr_nfee = Me.NumBrrLogBrr_nfee
                End If
                If IsColumnNullBase(Me.ColumnNames.NumLogrLogBrr_nfee) Then
                    memInfo.SetColumnNull(memInfo.ColumnNames.NumLogrLogBrr_nfee)
                Else
                    memInfo.NumLogrLogBrr_nfee = Me.NumLogrLogBrr_nfee
                End If
                ' String columns are judged only by IsNullOrEmpty; a value holding only spaces is
                ' still copied as text.
                If String.IsNullOrEmpty(Me.NumEnd_nfee) Then
                    memInfo.SetColumnNull(memInfo.ColumnNames.NumEnd_nfee)
                Else
                    memInfo.NumEnd_nfee = Me.NumEnd_nfee
                End If
                If String.IsNullOrEmpty(Me.Compl_nfee) Then
                    memInfo.SetColumnNull(memInfo.ColumnNames.Compl_nfee)
                Else
                    memInfo.Compl_nfee = Me.Compl_nfee
                End If
                If String.IsNullOrEmpty(Me.CNPJ_Nfee) Then
                    memInfo.SetColumnNull(memInfo.ColumnNames.CNPJ_Nfee)
                Else
                    memInfo.CNPJ_Nfee = Me.CNPJ_Nfee
                End If
                If String.IsNullOrEmpty(Me.InscrEst_Nfee) Then
                    memInfo.SetColumnNull(memInfo.ColumnNames.InscrEst_Nfee)
                Else
                    memInfo.InscrEst_Nfee = Me.InscrEst_Nfee
                End If
                If String.IsNullOrEmpty(Me.InscrMunic_Nfee) Then
                    memInfo.SetColumnNull(memInfo.ColumnNames.InscrMunic_Nfee)
                Else
                    memInfo.InscrMunic_Nfee = Me.InscrMunic_Nfee
                End If
                ' TipoPes_Nfee goes through the backing-field test, as the two address-link
                ' columns above do.
                If IsColumnNullBase(Me.ColumnNames.TipoPes_Nfee) Then
                    memInfo.SetColumnNull(memInfo.ColumnNames.TipoPes_Nfee)
                Else
                    memInfo.TipoPes_Nfee = Me.TipoPes_Nfee
                End If
                Return memInfo
            Catch ex As Exception
                Throw
            End Try

        End Function
        ''' <summary>
        ''' Runs only the checks for the current Tipo_nfee. Each failed check adds a message and
        ''' clears Sucesso, and later checks still run, so the user sees every problem at once. A
        ''' Tipo_nfee outside the three handled cases returns success with no messages.
        ''' </summary>
        Public Function Validar(especieNF As String, tipoNF As Short, NFEletronica As Boolean, emissaoPropria As Boolean) As ResultadoExecucao
            Dim resultado As New ResultadoExecucao
            Dim validador As New ValidacoesNotaFiscal
            Dim numLogr As String
            Dim numBrrLogr As String

            Try
                ' Starts as success so that only failing checks change the outcome.
                resultado.Sucesso = True

                Select Case Tipo_nfee
                    Case GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente
                        'CNPJ remetente é válido para espécie NF?
                        If Not validador.CNPJValidoParaEspecieDiferenteDeOutros(especieNF, CNPJ_Nfee, TipoPes_Nfee) Then
                            resultado.AddMensagem("O CNPJ/CPF [" & CNPJ_Nfee & "] do remetente é inválido!")
                            resultado.Sucesso = False
                        End If
                        ' Null link columns become "" before they are passed to
                        ' ExisteEnderecoRemetente, which takes strings.
                        If IsColumnNullBase(Me.ColumnNames.NumLogrLogBrr_nfee) Then numLogr = "" Else numLogr = Me.NumLogrLogBrr_nfee
                        If IsColumnNullBase(Me.ColumnNames.NumBrrLogBrr_nfee) Then numBrrLogr = "" Else numBrrLogr = Me.NumBrrLogBrr_nfee

                        If Not validador.ExisteEnderecoRemetente(numBrrLogr, numLogr, NFEletronica, CodIBGE) Then
                            resultado.AddMensagem("O endereço do remetente (fornecedor) foi digitado no cadastro de pessoas," & vbCrLf &
                                                  " para gravar o documento fiscal deverá selecionar o endereço clicando no botão ''Consultar endereços do CEP''" & vbCrLf &
                                                  " no folder ''Dados gerais'' da nota, preenchendo os dados do endereço corretamente!" & vbCrLf &
                                                  vbCrLf &
                                                  "Observação*: Poderá alterar no cadastro de pessoas o endereço do remetente," & vbCrLf &
                                                  " selecionando o endereço no botão ''Consultar endereços do CEP'' facilitando" & vbCrLf &
                                                  " ao inserir novas notas fiscais para o mesmo." & vbCrLf &
                                                  "Observação**: Para notas eletrônicas é necessário também que no cadastro de cidades, exista" & vbCrLf &
                                                  " o código do IBGE para o município do endereço.")
                            resultado.Sucesso = False
                        End If

                        ' Requires the IBGE code only for species NF, CT or CF of type Entrada or
                        ' Servico, on an electronic note that is not own emission. For example,
                        ' "NF", Entrada, electronic, emissaoPropria False: a missing code fails.
                        Select Case especieNF
                            Case "NF", "CT", "CF"
                                Select Case tipoNF
                                    Case TipoNotaFiscal.Entrada, TipoNotaFiscal.Servico
                                        ' Not binds tighter than And, so this reads as (Not
                                        ' emissaoPropria) And NFEletronica.
                                        If Not emissaoPropria And NFEletronica Then
                                            If Not validador.FoiInformadoIBGEParaNotaEletronica(CodIBGE) Then
                                                resultado.AddMensagem("ATENÇÃO:" & vbCrLf & vbCrLf &
                                                                        "Não foi localizado o código do IBGE do município da remetente (fornecedor) na tabela de municípios." & vbCrLf &
                                                                        "Para notas fiscais eletrônicas é obrigatório o código do IBGE do município para a validação da chave de acesso da NF-e." & vbCrLf &
                                                                        "Atualize no cadastro de município o código do IBGE para cadastrar/atualizar a nota fiscal.")
                                                resultado.Sucesso = False
                                            End If
                                        End If

                                End Select
                        End Select

                        ' Presence is checked separately from the validity check above, so an
                        ' empty CNPJ can produce both messages.
                        If Not validador.FoiInformadoCNPJ(CNPJ_Nfee) Then
                            resultado.AddMensagem("O CNPJ do remetente é obrigatório!")
                            resultado.Sucesso = False
                        End If

                    Case GerNotaFiscalEntrada.TipoEnderecoEntrada.Destinatario
                        ' The validity check below still runs when the CNPJ is empty.
                        If String.IsNullOrEmpty(Me.CNPJ_Nfee) Then
                            resultado.AddMensagem("O CNPJ do destinatário é obrigatório!")
                            resultado.Sucesso = False
                        End If

                        ' Using disposes the GerProspect as soon as the single validation call
                        ' returns.
                        Using GerProspect As New Comp.GerProspect
                            If Not GerProspect.ValidaCPF_CNPJ(Me.CNPJ_Nfee, Me.TipoPes_Nfee) Then
                                resultado.AddMensagem("O CNPJ do destinatário é inválido!")
                                resultado.Sucesso = False
                            End If
                        End Using

                    ' Any electronic note needs the bookkeeping company's IBGE code, whatever its
                    ' species or type.
                    Case GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao
                        If NFEletronica Then
                            If Not validador.FoiInformadoIBGEParaNotaEletronica(CodIBGE) Then
                                resultado.AddMensagem("ATENÇÃO:" & vbCrLf & vbCrLf &
                                    "Não foi localizado o código do IBGE do município da empresa de escrituração na tabela de municípios." & vbCrLf &
                                    "Para notas fiscais eletrônicas é obrigatório o código do IBGE do município para o preenchimento da natureza da operação e regime de tributação da nota fiscal." & vbCrLf &
                                    "Atualize no cadastro de município o código do IBGE para cadastrar a nota fiscal.")
                                resultado.Sucesso = False
                            End If
                        End If

                        Select Case especieNF
                            Case "NF", "CT", "CF"
                                Select Case tipoNF
                                    Case TipoNotaFiscal.Entrada, TipoNotaFiscal.Servico
                                        ' This overlaps the check above. An own-emission
                                        ' electronic NF of type Entrada with no IBGE code fails
                                        ' both checks and gets two messages for the same missing
                                        ' code.
                                        If emissaoPropria And NFEletronica Then
                                            If Not validador.FoiInformadoIBGEParaNotaEletronica(CodIBGE) Then
                                                resultado.AddMensagem("Realize a pesquisa do endereço da empresa de escrituração. Se o procedimento já foi realizado verifique o cadastro de endereço. " &
                                                    "O código do IBGE da empresa de escrituração é obrigatório para emissão da NF-e.")
                                                resultado.Sucesso = False
                                            End If
                                        End If
                                End Select
                        End Select

                        If String.IsNullOrEmpty(Me.CNPJ_Nfee) Then
                            resultado.AddMensagem("O CNPJ da empresa de escrituração é obrigatório!")
                            resultado.Sucesso = False
                        End If

                        Using GerProspect As New Comp.GerProspect
                            If Not GerProspect.ValidaCPF_CNPJ(Me.CNPJ_Nfee, Me.TipoPes_Nfee) Then
                                resultado.AddMensagem("O CNPJ [" & CNPJ_Nfee & "] da empresa de escrituração é inválido!")
                                resultado.Sucesso = False
                            End If
                        End Using

                        ' Requires the address-link column only for type Entrada, not Servico, and
                        ' only when the note is both electronic and own emission. Example:
                        ' Entrada, electronic, own emission, NumLogrLogBrr_nfee null, so the check
                        ' fails.
                        If IsColumnNullBase(Me.ColumnNames.NumLogrLogBrr_nfee) And NFEletronica And tipoNF = TipoNotaFiscal.Entrada And emissaoPropria Then
                            resultado.AddMensagem("O endereço da empresa de escrituração foi digitado no cadastro de empresas," & vbCrLf &
                                                "é necessário confirmar o endereço da empresa de escrituração para nota fiscal eletrônica, " & vbCrLf &
                                                "clicando no botão 'Consultar endereços do CEP'" & vbCrLf &
                                                "no folder ''Endereços'' da nota, preenchendo os dados do endereço corretamente!" & vbCrLf &
                                                "Observação*: Poderá alterar no cadastro de empresas o endereço da empresa de escrituração," & vbCrLf &
                                                "selecionando o endereço no botão 'Consultar endereços do CEP' facilitando ao inserir novas notas fiscais para o mesmo. ")
                            resultado.Sucesso = False
                        End If

                End Select

                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Writes the private field "_" &amp; columnName declared on the direct base type,
        ''' bypassing the property. An Int64 field is set to 0, because CType(Nothing, Int64) is 0;
        ''' any other field receives Nothing. An unknown column name leaves f as Nothing and raises
        ''' NullReferenceException.
        ''' </summary>
        Public Sub SetColumnNullBase(ByVal columnName As String)
            Dim f As FieldInfo = Me.GetType.BaseType().GetField("_" & columnName, BindingFlags.NonPublic Or BindingFlags.Instance)

            If f.FieldType.Name = "Int64" Then
                f.SetValue(Me, CType(Nothing, Int64))
            Else
                f.SetValue(Me, Nothing)
            End If
        End Sub

        ''' <summary>
        ''' Reads the same private base field. It returns True only when the boxed value is Nothing,
        ''' which happens for a null reference or for a Nullable with no value. A plain value-type
        ''' field always boxes to a non-Nothing value, so it returns False for those. It works only
        ''' when the runtime type derives directly from the Info class.
        ''' </summary>
        Public Function IsColumnNullBase(ByVal columnName As String) As Boolean
            Dim f As FieldInfo = Me.GetType.BaseType().GetField("_" & columnName, BindingFlags.NonPublic Or BindingFlags.Instance)

            If IsNothing(f.GetValue(Me)) Then
                Return True
            Else
                Return False
            End If
        End Function

    End Class

    ''' <summary>
    ''' Electronic-note data for one incoming note, one row per company and note number.
    ''' </summary>
    Public Class NotaFiscalEntEletr
        Inherits Repositorio.NotaFiscalEntEletInfo

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Does not fill Me. It returns a new repository entity loaded with the rows matching both
        ''' keys, combined with AND.
        ''' </summary>
        Public Function Consultar(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As NotaFiscalEntElet
            Dim entidade As New Repositorio.NotaFiscalEntElet
            entidade.Where.Empresa_nfee.Value = CodigoEmpresa
            entidade.Where.NumNfe_nfee.Value = NumeroNF
            entidade.Query.Load("AND")
            Return entidade
        End Function

        ''' <summary>
        ''' Loads by primary key first, so a note without an electronic row makes this a no-op
        ''' instead of an error.
        ''' </summary>
        Public Sub Excluir()
            Dim entidade As New Repositorio.NotaFiscalEntElet
            Dim memInfo As New Repositorio.NotaFiscalEntEletInfo
            Try
                If entidade.LoadByPrimaryKey(Me.Empresa_nfee, Me.NumNfe_nfee) Then
                    memInfo = entidade.GetInfoData()
                    entidade.Delete(memInfo)
                End If
            Catch ex As Exception
                ' Throw ex rethrows the exception with its stack trace restarted at this line.
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Acts as an upsert. LoadByPrimaryKey decides whether the row is new (Insert) or already
        ''' stored (Alter), so calling it twice for the same note updates the row instead of
        ''' duplicating it.
        ''' </summary>
        Public Sub Salvar()
            Dim entidade As New Repositorio.NotaFiscalEntElet
            Dim memInfo As New Repositorio.NotaFiscalEntEletInfo
            Try
                memInfo = PreencherInfo()
                'Se o registro não existir na tabela de eletrônicas
                If Not entidade.LoadByPrimaryKey(memInfo.Empresa_nfee, memInfo.NumNfe_nfee) Then
                    'Insere novo registro na tabela de eletrônica
                    entidade.Insert(memInfo)
                Else
                    'Atualiza o registro na tabela de eletrônicas
                    entidade.Alter(memInfo)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The nature of operation is required only for species NF, CT or CF of type Entrada or
        ''' Servico. FoiInformadoNaturezaOperacao receives emissaoPropria and decides how that flag
        ''' affects the requirement.
        ''' </summary>
        Public Function Validar(ByVal especieNF As String, ByVal tipoNF As Short, emissaoPropria As Boolean) As ResultadoExecucao
            Dim resultado As New ResultadoExecucao
            Dim validador As New ValidacoesNotaFiscal

            Try
                resultado.Sucesso = True

                Select Case especieNF
                    Case "NF", "CT", "CF"
                        Select Case tipoNF
                            Case TipoNotaFiscal.Entrada, TipoNotaFiscal.Servico
                                If Not validador.FoiInformadoNaturezaOperacao(Me.NaturezaOperacaoNFe_nfee, emissaoPropria) Then
                                    resultado.AddMensagem("Informe a natureza da operação.")
                                    resultado.Sucesso = False
                                End If
                        End Select
                End Select
                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same reflection rule as the address class: Int64 fields become 0, other fields become
        ''' Nothing, and an unknown name raises NullReferenceException.
        ''' </summary>
        Public Sub SetColumnNullBase(ByVal columnName As String)
            Dim f As FieldInfo = Me.GetType.BaseType().GetField("_" & columnName, BindingFlags.NonPublic Or BindingFlags.Instance)

            If f.FieldType.Name = "Int64" Then
                f.SetValue(Me, CType(Nothing, Int64))
            Else
                f.SetValue(Me, Nothing)
            End If
        End Sub

        ''' <summary>
        ''' Keys, Situacao_nfee and CRT_nfee are copied as they are. Only the nature of operation
        ''' becomes a column null when it is empty.
        ''' </summary>
        Private Function PreencherInfo() As NotaFiscalEntEletInfo
            Dim memInfo As New NotaFiscalEntEletInfo
            Try
                memInfo.Empresa_nfee = Me.Empresa_nfee
                memInfo.NumNfe_nfee = Me.NumNfe_nfee

                If String.IsNullOrEmpty(Me.NaturezaOperacaoNFe_nfee) Then
                    memInfo.SetColumnNull(Me.ColumnNames.NaturezaOperacaoNFe_nfee)
                Else
                    memInfo.NaturezaOperacaoNFe_nfee = Me.NaturezaOperacaoNFe_nfee
                End If

                memInfo.Situacao_nfee = Me.Situacao_nfee
                memInfo.CRT_nfee = Me.CRT_nfee

                Return memInfo
            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class

    ''' <summary>
    ''' Transport data of one incoming note, keyed by Empresa_nfet and NumNfe_nfet.
    ''' </summary>
    Public Class NotaFiscalEntTransporte
        Inherits Repositorio.NotasFiscaisEntTransporteInfo

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Like NotaFiscalEntEletr.Consultar, this returns a loaded repository entity and leaves Me
        ''' untouched.
        ''' </summary>
        Public Function Consultar(ByVal empresa As Integer, ByVal numNF As Integer) As NotasFiscaisEntTransporte
            Dim entidade As New NotasFiscaisEntTransporte
            entidade.Where.Empresa_nfet.Value = empresa
            entidade.Where.NumNfe_nfet.Value = numNF
            entidade.Query.Load("AND")
            Return entidade
        End Function

        ''' <summary>
        ''' Deletes using this instance's own keys. If no row is found, nothing happens.
        ''' </summary>
        Public Sub Excluir()
            Dim entidade As New NotasFiscaisEntTransporte
            Dim memInfo As New NotasFiscaisEntTransporteInfo
            Try
                If entidade.LoadByPrimaryKey(Me.Empresa_nfet, Me.NumNfe_nfet) Then
                    memInfo = entidade.GetInfoData()
                    entidade.Delete(memInfo)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Deletes by explicit keys. CShort narrows the company code to a Short, so a value above
        ''' 32767, such as 40000, raises OverflowException, which is rethrown.
        ''' </summary>
        Public Sub Excluir(ByVal CodigoEmpresa As Integer, ByVal NumeroNota As Integer)
            Dim entidade As New NotasFiscaisEntTransporte
            Dim memInfo As New NotasFiscaisEntTransporteInfo
            Try
                If entidade.LoadByPrimaryKey(CShort(CodigoEmpresa), NumeroNota) Then
                    memInfo = entidade.GetInfoData()
                    entidade.Delete(memInfo)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Insert only, with no existence check. This differs from the upsert in
        ''' NotaFiscalEntEletr.Salvar.
        ''' </summary>
        Public Sub Salvar()
            Dim entidade As New NotasFiscaisEntTransporte
            Dim memInfo As New NotasFiscaisEntTransporteInfo
            Try
                memInfo = PreencherInfo()
                entidade.Insert(memInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Freight, quantity and both weights are always copied. Optional strings become column
        ''' nulls when they are empty, and CodPes_nfet is tested through its backing field.
        ''' </summary>
        Private Function PreencherInfo() As NotasFiscaisEntTransporteInfo
            Dim memInfo As New NotasFiscaisEntTransporteInfo

            Try
                memInfo.Empresa_nfet = Me.Empresa_nfet
                memInfo.NumNfe_nfet = Me.NumNfe_nfet
                memInfo.Frete_nfet = Me.Frete_nfet

                If String.IsNullOrEmpty(Me.Placa_nfet) Then
                    memInfo.SetColumnNull(memInfo.ColumnNames.Placa_nfet)
                Else
                    memInfo.Placa_nfet = Me.Placa_nfet
                End If

                If String.IsNullOrEmpty(Me.UfPlaca_nfet) Then
                    memInfo.SetColumnNull(memInfo.ColumnNames.UfPlaca_nfet)
                Else
                    memInfo.UfPlaca_nfet = Me.UfPlaca_nfet
                End If

                memInfo.Qtde_nfet = Me.Qtde_nfet
                If String.IsNullOrEmpty(Me.Especie_nfet) Then
                    memInfo.SetColumnNull(memInfo.ColumnNames.Especie_nfet)
                Else
                    memInfo.Especie_nfet = Me.Especie_nfet
                End If

                If String.IsNullOrEmpty(Me.Marca_nfet) Then
                    memInfo.SetColumnNull(memInfo.ColumnNames.Marca_nfet)
                Else
                    memInfo.Marca_nfet = Me.Marca_nfet
                End If

                If String.IsNullOrEmpty(Me.Numero_nfet) Then
                    memInfo.SetColumnNull(memInfo.ColumnNames.Numero_nfet)
                Else
                    memInfo.Numero_nfet = Me.Numero_nfet
                End If

                memInfo.PesoBruto_nfet = Me.PesoBruto_nfet
                memInfo.PesoLiquido_nfet = Me.PesoLiquido_nfet

                ' The carrier code is carried over as null when its backing field holds no value.
                If IsColumnNullBase(Me.ColumnNames.CodPes_nfet) Then
                    memInfo.SetColumnNull(memInfo.ColumnNames.CodPes_nfet)
                Else
                    memInfo.CodPes_nfet = Me.CodPes_nfet
                End If
                Return memInfo
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Checks the keys and the numeric amounts only; the optional text fields are not validated
        ''' here. As elsewhere, every failure is collected before returning.
        ''' </summary>
        Public Function Validar() As ResultadoExecucao
            Dim resultado As New ResultadoExecucao
            Dim validador As New ValidacoesNotaFiscal

            Try
                resultado.Sucesso = True

                ' Zero counts as missing as well as negative values. Empresa_nfet = 0 fails here.
                If Me.Empresa_nfet <= 0 Then
                    resultado.AddMensagem("A Empresa de escrituração da nota fiscal não foi informada.")
                    resultado.Sucesso = False
                End If

                If Me.NumNfe_nfet <= 0 Then
                    resultado.AddMensagem("O número da nota fiscal não foi informado.")
                    resultado.Sucesso = False
                End If

                ' The message is added when ValorNegativo returns False. The same test is applied
                ' to both weights below.
                If Not validador.ValorNegativo(Me.Qtde_nfet) Then
                    resultado.AddMensagem("A quantidade a ser transportada não poderá ser menor que zero.")
                    resultado.Sucesso = False
                End If

                If Not validador.ValorNegativo(Me.PesoBruto_nfet) Then
                    resultado.AddMensagem("O peso bruto a ser transportado não poderá ser menor que zero.")
                    resultado.Sucesso = False
                End If

                If Not validador.ValorNegativo(Me.PesoLiquido_nfet) Then
                    resultado.AddMensagem("O peso líquido a ser transportado não poderá ser menor que zero.")
                    resultado.Sucesso = False
                End If

                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same reflection rule as the other classes: Int64 fields become 0, other fields become
        ''' Nothing.
        ''' </summary>
        Public Sub SetColumnNullBase(ByVal columnName As String)
            Dim f As FieldInfo = Me.GetType.BaseType().GetField("_" & columnName, BindingFlags.NonPublic Or BindingFlags.Instance)

            If f.FieldType.Name = "Int64" Then
                f.SetValue(Me, CType(Nothing, Int64))
            Else
                f.SetValue(Me, Nothing)
            End If
        End Sub

        ''' <summary>
        ''' Returns True only for a backing field holding Nothing. PreencherInfo relies on it to
        ''' decide whether CodPes_nfet is saved as null.
        ''' </summary>
        Public Function IsColumnNullBase(ByVal columnName As String) As Boolean
            Dim f As FieldInfo = Me.GetType.BaseType().GetField("_" & columnName, BindingFlags.NonPublic Or BindingFlags.Instance)

            If IsNothing(f.GetValue(Me)) Then
                Return True
            Else
                Return False
            End If
        End Function

    End Class
End Namespace
