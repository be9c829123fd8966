' Fills an RTF sales-contract template for one proposal. The template bytes are loaded into the
' shared editor rtfDocEditar, and each fill step replaces markers written as $#NAME#$ with
' database values, so the text PreencheContratoVendaProp returns is the editor's RTF after all
' steps. People and product blocks are filled first: SubstituirDadosPessoasEProdutos fills each
' role's template text in its own editor and puts it in place of the role marker, and re-adds the
' marker while more records follow, so a list grows one block per record. Company, obra and
' proposal passes then scan the whole document, including text those blocks brought in, and tables
' tagged tblParcelas, tblParcelasDet and tblComissao receive one row of values per installment or
' commission. NumeroToExtenso and its helpers spell amounts in Portuguese words. Option Compare
' Text makes the string equality tests and the Select Case on field names and keys here
' case-insensitive.
Option Compare Text

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.BL
Imports Talledex.UAU.Utils
Imports Talledex.UAU.VENDAS
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Comp.ModeloVenda
Imports Talledex.UAU.Comp.Boletos
Imports Talledex.UAU.WUI.RtfEditor
Imports Talledex.UAU.Comp.Vendas
Imports System.IO
Imports Talledex.UAU.WUI.Utilitarios
Imports Talledex.UAU.BL.Vendas

''' <summary>
''' The working document lives in the rtfDocEditar field, so a fill on one instance must finish
''' before another starts on the same instance, and RetirarTagRTF reuses that same editor and
''' replaces whatever it holds.
''' </summary>
Public Class ContratoVenda
    Implements IDisposable

    ''' <summary>
    ''' Roles as they appear in column 0 of VetTabPesMens; PreencheDadosPessoas picks the lookup
    ''' query, the block key and the name marker from these values, and DeveRepetirTag matches
    ''' against them.
    ''' </summary>
    Private Enum Enum_TipoClienteVenda
        ClienteTitular = 0
        ClienteNaoTitular = 1
        Avalista = 2
        Vendedor = 3
        ConjugeTitular = 4
        ConjugeNaoTitular = 5
        Proprietario = 6
        Depositario = 7
        ConjugeProprietario = 8
        ConjugeDepositario = 9
        ConjugeAvalista = 10
    End Enum

    ''' <summary>
    ''' Every marker is a field name or block key wrapped in these two strings, for example
    ''' $#CLIENTE_TITULAR#$ or $#NOME_TITULAR#$; each fill method builds its search text this way,
    ''' so a marker in the template must spell the recordset field name or block key it stands for.
    ''' </summary>
    Private Const AbreCampo As String = "$#"
    Private Const FechaCampo As String = "#$"

    ''' <summary>
    ''' Tags of the template tables that PreencheParcelasContrato and PreencheComissaoContrato look
    ''' up with RetornaTodasTabelas; the row read at index 1 of each such table holds the header
    ''' texts that decide which value each column receives.
    ''' </summary>
    Private Const IdentificadorTabParc As String = "tblParcelas"
    Private Const IdentificadorTabParcDet As String = "tblParcelasDet"
    Private Const IdentificadorTabComissao As String = "tblComissao"

    ''' <summary>
    ''' Set through the constructor that takes AmbienteDllVendas or through the property; the
    ''' parameterless constructor leaves it Nothing, and both the valor columns of the installment
    ''' tables and PreencherDadosRelatorioCorFin reach CalculoVendas through it.
    ''' </summary>
    Private AmbienteValue As AmbienteDllVendas


    Public Property Ambiente() As AmbienteDllVendas
        Get
            Return AmbienteValue
        End Get
        Set(ByVal Value As AmbienteDllVendas)
            AmbienteValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Only stores the environment; the ByRef parameter is never written back to the caller.
    ''' </summary>
    Public Sub New(ByRef AmbienteDll As AmbienteDllVendas)
        Try
            Ambiente = AmbienteDll

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Leaves Ambiente unset: PreencheContratoVendaProp still runs, but any installment table with
    ''' a valor or valor extenso column, and PreencherDadosRelatorioCorFin, need Ambiente assigned
    ''' first.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Loads the template bytes into rtfDocEditar and returns its RTF text; with preencherDocumento
    ''' False the template comes back as loaded, with no marker touched. preencheVazio makes every
    ''' step also write markers whose values are empty and, at the end, strips leftover people
    ''' markers, the product marker and the catch-all pattern, so the result carries no
    ''' placeholders; without it, empty values leave their markers in place for the reader to see.
    ''' </summary>
    Function PreencheContratoVendaProp(ByVal streamRtf() As Byte, ByVal preencherDocumento As Boolean, _
    ByVal empresa As Short, ByVal obra As String, ByVal numProposta As Integer, ByVal preencheVazio As Boolean, ByVal numContrato As Integer)

        Dim oAssistenteDocumentos As New GerAssistenteDocumentos()

        Dim streamEntrada As MemoryStream
        streamEntrada = New MemoryStream(streamRtf)
        Try
            rtfDocEditar.CarregaDocumento(streamEntrada, ".rtf")

            If preencherDocumento = False Then
                PreencheContratoVendaProp = rtfDocEditar.RTFText
                Exit Function
            End If

            ' In VetTabPesMens, column 0 holds the role as an Enum_TipoClienteVenda value, column
            ' 1 the people's tipo_pes, compared with GerAssistenteDocumentos.TipoCliente.Titular
            ' (0), and column 2 holds the role's template text. In VetTabPrdMens, column 0 holds the product, column 2 the
            ' value matched with CodPerson_Itv, and column 3 the template text.
            Dim VetTabPesMens(,) As String
            ' Both arrays are read for the same proposal and contract; VetTabPrdMens is passed to
            ' the people step too, because owner and depositary roles are looked up once per
            ' product row.
            VetTabPesMens = oAssistenteDocumentos.RetornaVetPesMensProp(empresa, numProposta, obra, numContrato)
            Dim VetTabPrdMens(,) As String
            VetTabPrdMens = oAssistenteDocumentos.RetornaVetProdMensProp(numProposta, obra, numContrato)

            ' The order matters: people and product blocks insert template text that can itself
            ' hold company, obra or proposal markers, and those are filled only because
            ' PreencheDadosEmpresa, PreencheDadosObra and PreencheDadosProposta scan the whole
            ' document afterwards.
            PreencheData(empresa)
            PreencheDadosPessoas(empresa, obra, numProposta, VetTabPrdMens, VetTabPesMens, preencheVazio)
            PreencheDadosProduto(empresa, obra, numProposta, VetTabPrdMens, preencheVazio)
            PreencheDadosEmpresa(empresa, preencheVazio)
            PreencheDadosObra(empresa, obra, preencheVazio)
            PreencheDadosProposta(empresa, obra, numProposta, preencheVazio)
            ' The table steps run whatever preencheVazio holds; every table found with a matching
            ' tag receives all rows of values for the proposal.
            PreencheParcelasContrato(empresa, obra, numProposta)
            PreencheComissaoContrato(empresa, obra, numProposta)
            ' Runs after every step so that the block markers re-added after repeated blocks, and
            ' the name markers each person re-appends, are removed only once every role and
            ' product has been processed.
            If preencheVazio Then
                LimparMarcadoresPessoas()
                rtfDocEditar.ReplaceALL("$#PRODUTO#$", "", False)
                ' The only ReplaceALL call here that passes True; it runs after every specific
                ' marker has been handled, so only text that no earlier step replaced is left for
                ' it.
                rtfDocEditar.ReplaceALL("$#*#$", "", True)
            End If

            PreencheContratoVendaProp = rtfDocEditar.RTFText
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Replaces &lt;DATA&gt; with the company's Cidade_emp value followed directly, with no
    ''' separator, by today's date in the .NET U format pattern; the field is read from the company
    ''' recordset's current row without an EOF check, so codigoEmpresa must find a company.
    ''' </summary>
    Private Sub PreencheData(ByVal codigoEmpresa As Integer)
        Dim oAssistente As New GerEmpresas
        Dim strValorCampo As String
        Try
            strValorCampo = CStr(DirectCast(oAssistente.ConsultarEmpresa(codigoEmpresa), UAUADODB.Recordset).Fields("Cidade_emp").Value) & Date.Today.ToString("U")
            rtfDocEditar.ReplaceALL("<DATA>", strValorCampo, False)
        Catch ex As Exception
            Throw ex
        Finally
            ' The company manager is released whether or not the lookup throws.
            oAssistente.Dispose()
            oAssistente = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Reports whether VetTabPesMens has another row for the same role whose column 1 is 1, which
    ''' the people step looks up with TipoPes.Juridica; for ClienteTitular with rows whose first two
    ''' cells are (0, 0) and (0, 1) it returns True, so the last individual holder keeps the marker
    ''' for the company holders that follow.
    ''' </summary>
    Private Function DeveRepetirTag(ByVal VetTabPesMens(,) As String, ByVal tipoCliente As Enum_TipoClienteVenda) As Boolean

        Dim I As Integer
        Dim retorno As Boolean = False

        For I = 0 To VetTabPesMens.GetUpperBound(0)
            ' The String cells are compared with numbers, so VB converts them to numbers first; a
            ' cell that is not numeric makes the comparison throw.
            If VetTabPesMens(I, 1) = 1 And VetTabPesMens(I, 0) = tipoCliente Then
                retorno = True
                Exit For
            End If
        Next

        DeveRepetirTag = retorno
    End Function
    ''' <summary>
    ''' Working document shared by every fill step: PreencheContratoVendaProp loads it, each step
    ''' edits it in place, and its RTFText is the result handed back.
    ''' </summary>
    Private rtfDocEditar As New Talledex.UAU.WUI.RtfEditor.RTFEditorAPI()
    ''' <summary>
    ''' Walks VetTabPesMens row by row; each row is one role, one person kind and its template text,
    ''' and for every person found the role marker is replaced by the filled template and, while
    ''' more persons follow, re-added after it. The name marker $#NOME_...#$ is always replaced by
    ''' the person's name, a line break and the marker again, so names pile up in record order and
    ''' that marker stays until LimparMarcadoresPessoas removes it under preencheVazio.
    ''' </summary>
    Private Sub PreencheDadosPessoas(ByVal empresa As Long, ByVal obra As String, ByVal proposta As Long, ByVal VetTabPrdMens(,) As String, _
    ByVal VetTabPesMens(,) As String, ByVal preencheVazio As Boolean)

        Dim oAssistente As New GerAssistenteDocumentos()
        Dim I As Integer
        Dim oVendas As New UAUADODB.Recordset()
        Dim oPessoas As New UAUADODB.Recordset()
        Try
            For I = 0 To VetTabPesMens.GetUpperBound(0)
                ' Column 1 chooses the person kind: equal to TipoCliente.Titular means
                ' TipoPes.Fisica and anything else TipoPes.Juridica, so one role can appear in two
                ' rows, one for each kind, and each row runs its own query.
                Select Case VetTabPesMens(I, 0)

                    Case Enum_TipoClienteVenda.ClienteTitular
                        If VetTabPesMens(I, 1) = GerAssistenteDocumentos.TipoCliente.Titular Then
                            ' Individuals and companies are read as separate lists; DeveRepetirTag
                            ' later decides whether the last individual must leave the block
                            ' marker for a company row of the same role.
                            oVendas = oAssistente.ConsultarClienteProp(proposta, Talledex.UAU.Comp.GerAssistenteDocumentos.TipoPes.Fisica, GerAssistenteDocumentos.TipoCliente.Titular).DefaultView

                        Else
                            oVendas = oAssistente.ConsultarClienteProp(proposta, Talledex.UAU.Comp.GerAssistenteDocumentos.TipoPes.Juridica, GerAssistenteDocumentos.TipoCliente.Titular).DefaultView

                        End If

                        While Not oVendas.EOF
                            Dim sTexto As String
                            ' The holder's share is sent as an extra column expression aliased
                            ' %_venda, which SubstituirDadosPessoasEProdutos formats with the
                            ' Standard pattern when the template holds $#%_venda#$.
                            sTexto = Str(Format(oVendas.Fields("PorcTitular_CVen").Value, "Standard")) & " AS [%_venda]"

                            ' ConsultaPessoas receives the client code, its tipo_pes and the extra
                            ' column text; the recordset it returns is the only source the
                            ' template is filled from.
                            oPessoas = oAssistente.ConsultaPessoas(oVendas.Fields("Cliente_CVen").Value, oVendas.Fields("Tipo_pes").Value, sTexto)
                            If Not oPessoas.EOF Then
                                ' Individuals (tipo_pes 0) are named by Nome and every other kind
                                ' by Razao.
                                rtfDocEditar.ReplaceALL("$#NOME_TITULAR#$", oPessoas.Fields(IIf(oPessoas.Fields("tipo_pes").Value = 0, "Nome", "Razao")).Value & vbCr & AbreCampo & "NOME_TITULAR" & FechaCampo, False)
                                Dim strTexto As String
                                strTexto = VetTabPesMens(I, 2)
                                Dim blnRepetirTag As Boolean
                                If VetTabPesMens(I, 1) = GerAssistenteDocumentos.TipoCliente.Titular Then
                                    ' The result is passed as ultimoRegistro: True only at the
                                    ' last record when no company row for this role follows, and
                                    ' False otherwise, which puts the block marker back so the
                                    ' next person's block lands after this one. IIf evaluates both
                                    ' branches, so DeveRepetirTag runs on every pass.
                                    blnRepetirTag = IIf(oPessoas.AbsolutePosition = oPessoas.RecordCount, Not DeveRepetirTag(VetTabPesMens, Enum_TipoClienteVenda.ClienteTitular), False)
                                Else
                                    blnRepetirTag = oPessoas.AbsolutePosition = oPessoas.RecordCount
                                End If
                                ' A role row with blank template text inserts nothing unless
                                ' preencheVazio, in which case the role marker is replaced by the
                                ' blank text.
                                If Trim(strTexto) <> "" Or preencheVazio Then
                                    SubstituirDadosPessoasEProdutos(oPessoas, "CLIENTE_TITULAR", strTexto, preencheVazio, blnRepetirTag)
                                End If
                            End If
                            ' Advances the sale's client list; the person recordset is replaced on
                            ' the next pass.
                            oVendas.MoveNext()
                        End While

                    Case Enum_TipoClienteVenda.ClienteNaoTitular
                        If VetTabPesMens(I, 1) = GerAssistenteDocumentos.TipoCliente.Titular Then
                            oVendas = oAssistente.ConsultarClienteProp(proposta, Talledex.UAU.Comp.GerAssistenteDocumentos.TipoPes.Fisica, GerAssistenteDocumentos.TipoCliente.NaoTitular).DefaultView
                        Else
                            oVendas = oAssistente.ConsultarClienteProp(proposta, Talledex.UAU.Comp.GerAssistenteDocumentos.TipoPes.Juridica, GerAssistenteDocumentos.TipoCliente.NaoTitular).DefaultView
                        End If
                        While Not oVendas.EOF
                            ' Non-holder clients are looked up with no extra column, so no share
                            ' percentage reaches their template.
                            oPessoas = oAssistente.ConsultaPessoas(oVendas.Fields("Cliente_CVen").Value, oVendas.Fields("Tipo_pes").Value, "")

                            If Not oPessoas.EOF Then
                                rtfDocEditar.ReplaceALL("$#NOME_NTITULAR#$", oPessoas.Fields(IIf(oPessoas.Fields("tipo_pes").Value = 0, "Nome", "Razao")).Value & vbCr & AbreCampo & "NOME_NTITULAR" & FechaCampo, False)
                                Dim strTexto As String
                                strTexto = VetTabPesMens(I, 2)
                                Dim blnRepetirTag As Boolean
                                If VetTabPesMens(I, 1) = GerAssistenteDocumentos.TipoCliente.Titular Then
                                    blnRepetirTag = IIf(oPessoas.AbsolutePosition = oPessoas.RecordCount, Not DeveRepetirTag(VetTabPesMens, Enum_TipoClienteVenda.ClienteNaoTitular), False)
                                Else
                                    blnRepetirTag = oPessoas.AbsolutePosition = oPessoas.RecordCount
                                End If

                                If Trim(strTexto) <> "" Or preencheVazio Then
                                    SubstituirDadosPessoasEProdutos(oPessoas, "CLIENTE_NTITULAR", strTexto, preencheVazio, blnRepetirTag)
                                End If
                            End If
                            oVendas.MoveNext()
                        End While

                    Case Enum_TipoClienteVenda.Avalista
                        If VetTabPesMens(I, 1) = GerAssistenteDocumentos.TipoCliente.Titular Then
                            oVendas = oAssistente.ConsultarClienteProp(proposta, Talledex.UAU.Comp.GerAssistenteDocumentos.TipoPes.Fisica, GerAssistenteDocumentos.TipoCliente.Avalista).DefaultView
                        Else
                            oVendas = oAssistente.ConsultarClienteProp(proposta, Talledex.UAU.Comp.GerAssistenteDocumentos.TipoPes.Juridica, GerAssistenteDocumentos.TipoCliente.Avalista).DefaultView
                        End If
                        While Not oVendas.EOF
                            oPessoas = oAssistente.ConsultaPessoas(oVendas.Fields("Cliente_CVen").Value, oVendas.Fields("Tipo_pes").Value, "")
                            If Not oPessoas.EOF Then
                                rtfDocEditar.ReplaceALL("$#NOME_AVALISTA#$", oPessoas.Fields(IIf(oPessoas.Fields("tipo_pes").Value = 0, "Nome", "Razao")).Value & vbCr & AbreCampo & "NOME_AVALISTA" & FechaCampo, False)
                                Dim strTexto As String
                                strTexto = VetTabPesMens(I, 2)
                                Dim blnRepetirTag As Boolean
                                If VetTabPesMens(I, 1) = GerAssistenteDocumentos.TipoCliente.Titular Then
                                    blnRepetirTag = IIf(oPessoas.AbsolutePosition = oPessoas.RecordCount, Not DeveRepetirTag(VetTabPesMens, Enum_TipoClienteVenda.Avalista), False)
                                Else
                                    blnRepetirTag = oPessoas.AbsolutePosition = oPessoas.RecordCount
                                End If

                                If Trim(strTexto) <> "" Or preencheVazio Then
                                    SubstituirDadosPessoasEProdutos(oPessoas, "AVALISTA", strTexto, preencheVazio, blnRepetirTag)
                                End If
                            End If

                            oVendas.MoveNext()
                        End While


                    Case Enum_TipoClienteVenda.Vendedor
                        ' Only the first seller row is used, and its name is written once with no
                        ' line break and no marker after it; VENDEDOR is also not among the keys
                        ' SubstituirDadosPessoasEProdutos repeats, so the seller block appears at
                        ' most once.
                        oVendas = oAssistente.ConsultarCodVendedorProp(proposta).DefaultView
                        If Not oVendas.EOF Then
                            oPessoas = oAssistente.ConsultaPessoas(oVendas.Fields("Vendedor_Ven").Value, oVendas.Fields("Tipo_pes").Value, "")
                            If Not oPessoas.EOF Then

                                rtfDocEditar.ReplaceALL("$#NOME_VENDEDOR#$", oPessoas.Fields(IIf(oPessoas.Fields("tipo_pes").Value = 0, "Nome", "Razao")).Value, False)
                                Dim strTexto As String
                                strTexto = VetTabPesMens(I, 2)

                                If Trim(strTexto) <> "" Or preencheVazio Then
                                    SubstituirDadosPessoasEProdutos(oPessoas, "VENDEDOR", strTexto, preencheVazio, oPessoas.AbsolutePosition = oPessoas.RecordCount)
                                End If
                            End If
                        End If
                    ' Holder spouses are always looked up with TipoPes.Fisica, whatever
                    ' column 1 holds. Spouse names come from Nome only.
                    Case Enum_TipoClienteVenda.ConjugeTitular
                        oVendas = oAssistente.ConsultarClienteProp(proposta, Talledex.UAU.Comp.GerAssistenteDocumentos.TipoPes.Fisica, GerAssistenteDocumentos.TipoCliente.Titular).DefaultView
                        While Not oVendas.EOF
                            ' The spouse is read through ConsultarConjuge by the holder's client
                            ' code, and the spouse recordset itself goes to the filler, so only
                            ' the spouse's fields can fill this template.
                            oPessoas = oAssistente.ConsultarConjuge(oVendas.Fields("Cliente_CVen").Value).DefaultView
                            If Not oPessoas.EOF Then
                                rtfDocEditar.ReplaceALL("$#NOME_CONJUGE_TITULAR#$", oPessoas.Fields("Nome").Value & vbCr & AbreCampo & "NOME_CONJUGE_TITULAR" & FechaCampo, False)
                                Dim strTexto As String
                                strTexto = VetTabPesMens(I, 2)

                                If Trim(strTexto) <> "" Or preencheVazio Then
                                    SubstituirDadosPessoasEProdutos(oPessoas, "CONJUGE_TITULAR", strTexto, preencheVazio, oPessoas.AbsolutePosition = oPessoas.RecordCount)
                                End If
                            End If

                            oVendas.MoveNext()
                        End While

                    Case Enum_TipoClienteVenda.ConjugeNaoTitular
                        ' Non-holder spouses are filled only when column 1 equals
                        ' GerAssistenteDocumentos.TipoCliente.Titular. Otherwise this role gets no
                        ' data and its marker stays.
                        If VetTabPesMens(I, 1) = GerAssistenteDocumentos.TipoCliente.Titular Then
                            oVendas = oAssistente.ConsultarClienteProp(proposta, Talledex.UAU.Comp.GerAssistenteDocumentos.TipoPes.Fisica, GerAssistenteDocumentos.TipoCliente.NaoTitular).DefaultView
                            While Not oVendas.EOF
                                oPessoas = oAssistente.ConsultarConjuge(oVendas.Fields("Cliente_CVen").Value).DefaultView
                                If Not oPessoas.EOF Then
                                    rtfDocEditar.ReplaceALL("$#NOME_CONJUGE_NTITULAR#$", oPessoas.Fields("Nome").Value & vbCr & AbreCampo & "NOME_CONJUGE_NTITULAR" & FechaCampo, False)
                                    Dim strTexto As String
                                    strTexto = VetTabPesMens(I, 2)

                                    If Trim(strTexto) <> "" Or preencheVazio Then
                                        SubstituirDadosPessoasEProdutos(oPessoas, "CONJUGE_NTITULAR", strTexto, preencheVazio, oPessoas.AbsolutePosition = oPessoas.RecordCount)
                                    End If
                                End If
                                oVendas.MoveNext()
                            End While
                        End If

                    Case Enum_TipoClienteVenda.Proprietario
                        ' Owners are looked up once per row of VetTabPrdMens, by its product
                        ' (column 0) and column 2 value, so the owner block is filled once for
                        ' each owner found under each product.
                        Dim III As Integer
                        For III = 0 To VetTabPrdMens.GetUpperBound(0)
                            If VetTabPesMens(I, 1) = GerAssistenteDocumentos.TipoCliente.Titular Then
                                oVendas = oAssistente.ConsultarClienteProprietarioProp(empresa, proposta, VetTabPrdMens(III, 0), VetTabPrdMens(III, 2), GerAssistenteDocumentos.TipoPes.Fisica).DefaultView
                            Else
                                oVendas = oAssistente.ConsultarClienteProprietarioProp(empresa, proposta, VetTabPrdMens(III, 0), VetTabPrdMens(III, 2), GerAssistenteDocumentos.TipoPes.Juridica).DefaultView
                            End If
                            While Not oVendas.EOF
                                Dim sTexto As String
                                ' Each owner's share of the unit goes in as the %_do_imovel
                                ' column.
                                sTexto = Str(Format(oVendas.Fields("PorcImovel_unp").Value, "Standard")) & " AS [%_do_imovel]"

                                oPessoas = oAssistente.ConsultaPessoas(oVendas.Fields("Cliente_Ven").Value, oVendas.Fields("Tipo_pes").Value, sTexto)
                                If Not oPessoas.EOF Then
                                    rtfDocEditar.ReplaceALL("$#NOME_PROPRIETARIO#$", oPessoas.Fields(IIf(oPessoas.Fields("tipo_pes").Value = 0, "Nome", "Razao")).Value & vbCr & AbreCampo & "NOME_PROPRIETARIO" & FechaCampo, False)
                                    Dim strTexto As String
                                    strTexto = VetTabPesMens(I, 2)
                                    Dim blnRepetirTag As Boolean
                                    If VetTabPesMens(I, 1) = GerAssistenteDocumentos.TipoCliente.Titular Then
                                        blnRepetirTag = IIf(oPessoas.AbsolutePosition = oPessoas.RecordCount, Not DeveRepetirTag(VetTabPesMens, Enum_TipoClienteVenda.Proprietario), False)
                                    Else
                                        blnRepetirTag = oPessoas.AbsolutePosition = oPessoas.RecordCount
                                    End If
                                    If Trim(strTexto) <> "" Or preencheVazio Then
                                        SubstituirDadosPessoasEProdutos(oPessoas, "PROPRIETARIO", strTexto, preencheVazio, blnRepetirTag)
                                    End If
                                End If
                                oVendas.MoveNext()
                            End While
                        Next

                    Case Enum_TipoClienteVenda.Depositario
                        Dim III As Integer
                        For III = 0 To VetTabPrdMens.GetUpperBound(0)
                            If VetTabPesMens(I, 1) = GerAssistenteDocumentos.TipoCliente.Titular Then
                                oVendas = oAssistente.ConsultarClienteDepositarioProp(empresa, proposta, VetTabPrdMens(III, 0), VetTabPrdMens(III, 2), GerAssistenteDocumentos.TipoPes.Fisica).DefaultView
                            Else
                                oVendas = oAssistente.ConsultarClienteDepositarioProp(empresa, proposta, VetTabPrdMens(III, 0), VetTabPrdMens(III, 2), GerAssistenteDocumentos.TipoPes.Juridica).DefaultView
                            End If
                            While Not oVendas.EOF
                                Dim sTexto As String
                                ' Depositaries receive two extra columns, %_do_repasse and
                                ' Tipo_repasse, both passed through Format with the Standard
                                ' pattern before being put into the query text.
                                sTexto = Str(Format(oVendas.Fields("PorcDeposito_und").Value, "Standard")) & " AS [%_do_repasse]" & ", " & _
                                Str(Format(oVendas.Fields("TipoRepasse_und").Value, "Standard")) & " AS [Tipo_repasse]"
                                oPessoas = oAssistente.ConsultaPessoas(oVendas.Fields("Cliente_Ven").Value, oVendas.Fields("Tipo_pes").Value, sTexto)
                                If Not oPessoas.EOF Then

                                    rtfDocEditar.ReplaceALL("$#NOME_DEPOSITARIO#$", oPessoas.Fields(IIf(oPessoas.Fields("tipo_pes").Value = 0, "Nome", "Razao")).Value & vbCr & AbreCampo & "NOME_DEPOSITARIO" & FechaCampo, False)
                                    Dim strTexto As String
                                    strTexto = VetTabPesMens(I, 2)
                                    Dim blnRepetirTag As Boolean
                                    If VetTabPesMens(I, 1) = GerAssistenteDocumentos.TipoCliente.Titular Then
                                        blnRepetirTag = IIf(oPessoas.AbsolutePosition = oPessoas.RecordCount, Not DeveRepetirTag(VetTabPesMens, Enum_TipoClienteVenda.Depositario), False)
                                    Else
                                        blnRepetirTag = oPessoas.AbsolutePosition = oPessoas.RecordCount
                                    End If
                                    If Trim(strTexto) <> "" Or preencheVazio Then
                                        SubstituirDadosPessoasEProdutos(oPessoas, "DEPOSITARIO", strTexto, preencheVazio, blnRepetirTag)
                                    End If
                                End If
                                oVendas.MoveNext()
                            End While
                        Next

                    Case Enum_TipoClienteVenda.ConjugeProprietario
                        Dim III As Integer

                        For III = 0 To VetTabPrdMens.GetUpperBound(0)
                            ' Owner spouses are always looked up as TipoPes.Fisica, one query per
                            ' product row.
                            oVendas = oAssistente.ConsultarClienteProprietarioProp(empresa, proposta, VetTabPrdMens(III, 0), VetTabPrdMens(III, 2), GerAssistenteDocumentos.TipoPes.Fisica).DefaultView
                            While Not oVendas.EOF
                                oPessoas = oAssistente.ConsultarConjuge(oVendas.Fields("Cliente_Ven").Value).DefaultView
                                If Not oPessoas.EOF Then
                                    rtfDocEditar.ReplaceALL("$#NOME_CONJUGE_PROPRIETARIO#$", oPessoas.Fields("Nome").Value & vbCr & AbreCampo & "NOME_CONJUGE_PROPRIETARIO" & FechaCampo, False)
                                    Dim strTexto As String
                                    strTexto = VetTabPesMens(I, 2)

                                    If Trim(strTexto) <> "" Or preencheVazio Then
                                        SubstituirDadosPessoasEProdutos(oPessoas, "CONJUGE_PROPRIETARIO", strTexto, preencheVazio, oPessoas.AbsolutePosition = oPessoas.RecordCount)
                                    End If
                                End If
                                oVendas.MoveNext()

                            End While

                        Next

                    Case Enum_TipoClienteVenda.ConjugeDepositario

                        Dim III As Integer
                        For III = 0 To VetTabPrdMens.GetUpperBound(0)

                            oVendas = oAssistente.ConsultarClienteDepositarioProp(empresa, proposta, VetTabPrdMens(III, 0), VetTabPrdMens(III, 2), GerAssistenteDocumentos.TipoPes.Fisica).DefaultView
                            While Not oVendas.EOF

                                oPessoas = oAssistente.ConsultarConjuge(oVendas.Fields("Cliente_Ven").Value).DefaultView
                                If Not oPessoas.EOF Then
                                    rtfDocEditar.ReplaceALL("$#NOME_CONJUGE_DEPOSITARIO#$", oPessoas.Fields("Nome").Value & vbCr & AbreCampo & "NOME_CONJUGE_DEPOSITARIO" & FechaCampo, False)
                                    Dim strTexto As String
                                    strTexto = VetTabPesMens(I, 2)
                                    If Trim(strTexto) <> "" Or preencheVazio Then
                                        SubstituirDadosPessoasEProdutos(oPessoas, "CONJUGE_DEPOSITARIO", strTexto, preencheVazio, oPessoas.AbsolutePosition = oPessoas.RecordCount)
                                    End If
                                End If
                                oVendas.MoveNext()

                            End While

                        Next

                    Case Enum_TipoClienteVenda.ConjugeAvalista
                        ' As with non-holder spouses, nothing is filled unless column 1 equals
                        ' GerAssistenteDocumentos.TipoCliente.Titular.
                        If VetTabPesMens(I, 1) = GerAssistenteDocumentos.TipoCliente.Titular Then
                            oVendas = oAssistente.ConsultarClienteProp(proposta, Talledex.UAU.Comp.GerAssistenteDocumentos.TipoPes.Fisica, GerAssistenteDocumentos.TipoCliente.Avalista).DefaultView
                            While Not oVendas.EOF
                                oPessoas = oAssistente.ConsultarConjuge(oVendas.Fields("Cliente_Ven").Value).DefaultView
                                If Not oPessoas.EOF Then
                                    rtfDocEditar.ReplaceALL("$#NOME_CONJUGE_AVALISTA#$", oPessoas.Fields("Nome").Value & vbCr & AbreCampo & "NOME_CONJUGE_AVALISTA" & FechaCampo, False)
                                    Dim strTexto As String
                                    strTexto = VetTabPesMens(I, 2)


                                    If Trim(strTexto) <> "" Or preencheVazio Then
                                        SubstituirDadosPessoasEProdutos(oPessoas, "CONJUGE_AVALISTA", strTexto, preencheVazio, oPessoas.AbsolutePosition = oPessoas.RecordCount)
                                    End If
                                End If
                                oVendas.MoveNext()

                            End While
                        End If
                End Select
            Next

        Catch ex As Exception
            Throw ex
        Finally
            ' The document helper is released even when a lookup throws.
            oAssistente.Dispose()
            oAssistente = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Fills $#PRODUTO#$ once per item of the proposal, each time with the template text
    ''' VetTabPrdMens holds for that product and personalization code; the marker is re-added after
    ''' every item except the last, so items stack in order. When the document has no $#PRODUTO#$
    ''' marker the method does nothing.
    ''' </summary>
    Private Sub PreencheDadosProduto(ByVal empresa As Long, ByVal obra As String, ByVal proposta As Long, ByVal VetTabPrdMens(,) As String, ByVal preencheVazio As Boolean)
        Dim oAssistente As New GerAssistenteDocumentos()
        Dim III As Integer
        Dim oVendas As New UAUADODB.Recordset
        Dim oPessoas As New UAUADODB.Recordset
        Dim sex As String
        sex = String.Empty

        Try
            'SE NAO ACHOU A TAG, SAI FORA
            If rtfDocEditar.SelecionarProximo("$#PRODUTO#$") = -1 Then
                Exit Sub
            End If

            ' Each personalization row is one product item, identified by Produto_Itv and
            ' CodPerson_Itv.
            oVendas = oAssistente.ConsultarPersonalizacoesProp(empresa, proposta).DefaultView
            ' A proposal with no items stops the whole fill with an exception before any product
            ' text is written.
            If oVendas.EOF Then
                Throw New Exception(vbNewLine & "A venda nº " & proposta & " da Empresa " & empresa & " da Obra " & obra & " não possui um produto." & vbNewLine & " Portanto, a venda não foi adicionada no documento. " & vbNewLine & "Entre em contato com o suporte")
            End If
            While Not oVendas.EOF
                For III = 0 To VetTabPrdMens.GetUpperBound(0)
                    ' Product codes are compared after trimming both sides, and column 2 is
                    ' converted with CDbl to match the numeric CodPerson_Itv; a column 2 that is
                    ' not numeric makes this throw.
                    If Trim(VetTabPrdMens(III, 0)) = Trim(oVendas.Fields("Produto_Itv").Value) And CDbl(VetTabPrdMens(III, 2)) = oVendas.Fields("CodPerson_Itv").Value Then
                        sex = VetTabPrdMens(III, 3)
                        Exit For
                    End If
                Next
                ' The item's fields come from a separate query by product and personalization
                ' code; ultimoRegistro uses the item list's own position, so only the last item
                ' drops the marker.
                oPessoas = oAssistente.ConsultarProdutosComPersonProp(empresa, proposta, oVendas.Fields("Produto_Itv").Value, oVendas.Fields("CodPerson_Itv").Value).DefaultView
                SubstituirDadosPessoasEProdutos(oPessoas, "PRODUTO", sex, preencheVazio, oVendas.AbsolutePosition = oVendas.RecordCount)

                oVendas.MoveNext()
            End While

        Catch ex As Exception
            Throw ex
        Finally
            oAssistente.Dispose()
            oAssistente = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Writes every field of the company row to the marker named after that field, so a column
    ''' added to the company query becomes a usable marker with no change here; CNPJ_EMPRESA is
    ''' masked as CPF or CNPJ according to TIPOINSC_EMPRESA.
    ''' </summary>
    Private Sub PreencheDadosEmpresa(ByVal empresa As Integer, ByVal preencheVazio As Boolean)
        Dim I As Integer
        Dim valCampoFormatado As String
        Dim oEmpresa As New Talledex.UAU.Repositorio.Empresas
        Dim oAssistente As New GerAssistenteDocumentos()
        Try
            oEmpresa = oAssistente.ConsultarEmpresa(empresa)
            ' Fields.Count bounds the loop, and every value is read from the current row only.
            For I = 0 To CInt(DirectCast(oEmpresa.DefaultView, UAUADODB.RecordsetClass).Fields.Count) - 1

                If UCase(DirectCast(oEmpresa.DefaultView, UAUADODB.RecordsetClass).Fields(I).Name) = "CNPJ_EMPRESA" Then
                    ' Val turns an empty or missing TIPOINSC_EMPRESA into 0, which selects the CPF
                    ' mask.
                    valCampoFormatado = FormataCpfCnpj(DirectCast(oEmpresa.DefaultView, UAUADODB.RecordsetClass).Fields(I).Value & "", Val(DirectCast(oEmpresa.DefaultView, UAUADODB.RecordsetClass).Fields("TIPOINSC_EMPRESA").Value & ""))
                Else
                    valCampoFormatado = DirectCast(oEmpresa.DefaultView, UAUADODB.RecordsetClass).Fields(I).Value & ""
                End If


                ' Empty values leave their markers unless preencheVazio, so the final cleanup can
                ' still handle them.
                If valCampoFormatado <> "" Or preencheVazio Then
                    rtfDocEditar.ReplaceALL(AbreCampo & DirectCast(oEmpresa.DefaultView, UAUADODB.RecordsetClass).Fields(I).Name & FechaCampo, Trim(valCampoFormatado), False)
                End If
            Next
        Catch ex As Exception
            oAssistente.Dispose()
            oAssistente = Nothing
            oEmpresa.Dispose()
            oEmpresa = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Same field-by-field pass as the company step, over the obra row, with no special formatting;
    ''' values are trimmed before insertion.
    ''' </summary>
    Private Sub PreencheDadosObra(ByVal empresa As Integer, ByVal obra As String, ByVal preencheVazio As Boolean)
        Dim I As Integer
        Dim valCampoFormatado As String
        Dim oObra As New Talledex.UAU.Repositorio.Obras
        Dim oAssistente As New GerAssistenteDocumentos()
        Try
            oObra = oAssistente.ConsultarObra(empresa, obra)
            For I = 0 To CInt(DirectCast(oObra.DefaultView, UAUADODB.RecordsetClass).Fields.Count) - 1
                valCampoFormatado = DirectCast(oObra.DefaultView, UAUADODB.RecordsetClass).Fields(I).Value & ""
                If valCampoFormatado <> "" Or preencheVazio Then
                    rtfDocEditar.ReplaceALL(AbreCampo & DirectCast(oObra.DefaultView, UAUADODB.RecordsetClass).Fields(I).Name & FechaCampo, Trim(valCampoFormatado), False)
                End If
            Next
        Catch ex As Exception
            Throw ex
        Finally
            oAssistente.Dispose()
            oAssistente = Nothing
            oObra.Dispose()
            oObra = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Writes each proposal field to the marker named after it, choosing the format by field name;
    ''' the Select runs on the upper-cased name, so template markers keep the field's own spelling
    ''' while the cases here are written in capitals.
    ''' </summary>
    Private Sub PreencheDadosProposta(ByVal empresa As Integer, ByVal obra As String, ByVal proposta As Integer, ByVal preencheVazio As Boolean)
        Dim oVendas As New UAUADODB.Recordset()
        Dim valCampoFormatado As String
        Dim I As Integer
        Dim valDecimal As Double
        Dim strTexto As String = String.Empty

        Dim campo As String
        Dim oAssistente As New GerAssistenteDocumentos
        Try
            oVendas = oAssistente.ConsultarPropostaVenda(proposta).DefaultView

            For I = 0 To CInt(oVendas.Fields.Count) - 1
                valCampoFormatado = ""
                campo = UCase(oVendas.Fields(I).Name)
                Select Case campo
                    Case "VALORTOT_VENDA", "ACRESCIMO_VENDA", "DESCONTO_VENDA", "VALOR_LIQUIDO"
                        ' Standard gives thousands separators and two decimals in the current
                        ' culture, so 1234.5 becomes 1,234.50 under an English culture.
                        valCampoFormatado = Format(oVendas.Fields(I).Value, "standard")

                    Case "VALORTOTCJUROS_VENDA", "LIQUIDOCJUROS"
                        valDecimal = oVendas.Fields(I).Value
                        valCampoFormatado = Format(valDecimal, "standard")

                    Case "EXTENSO_VALORTOTCJUROS", "EXTENSO_LIQUIDOCJUROS"
                        valDecimal = oVendas.Fields(I).Value
                        ' Amounts in words come from NumeroToExtenso, so 12.30 gives Doze Reais e
                        ' Trinta centavos.
                        strTexto = NumeroToExtenso(CDec(valDecimal))
                        valCampoFormatado = strTexto

                    Case "TOT_EXTENSO", "EXTENSO_LIQUIDO", "EXTENSO_COMISSAO"
                        ' The value passes through Format with an empty pattern and CDbl before
                        ' CDec, so a string or a numeric field both reach NumeroToExtenso as a
                        ' Decimal.
                        strTexto = NumeroToExtenso(CDec(CDbl(Format(oVendas.Fields(I).Value, ""))))
                        valCampoFormatado = strTexto

                    Case "MULTA_VENDA", "JUROS_VENDA"
                        ' Rates are shown as stored, followed by a space and a percent sign, not
                        ' multiplied by 100: a stored 2 shows as 2 %.
                        valCampoFormatado = Trim(oVendas.Fields(I).Value) & " %"

                    Case "REAJUSTE_VENDA", "RESIDUO_VENDA", ""
                        If oVendas.Fields(I).Value = 0 Then
                            strTexto = "Não"
                        ElseIf oVendas.Fields(I).Value = 1 Then
                            strTexto = "Sim"
                        End If
                        valCampoFormatado = strTexto

                    Case "CORRECAO_NEGATIVA_ZERADA", "JUROS_POR_ATRASO_MENSAL", "INDICE_CRESCENTE", "CORRECAOATRASO_PERSON"
                        ' These flags are tested as Booleans, so any nonzero value reads as Sim.
                        If oVendas.Fields(I).Value Then
                            strTexto = "Sim"
                        Else
                            strTexto = "Não"
                        End If
                        valCampoFormatado = strTexto
                    Case "DATA_VENDA_EXTENSO", "DATAINICONTRATO_VENDA_EXTENSO", "DATAFIMCONTRATO_VENDA_EXTENSO", _
                         "DATA_DO_DIA_EXTENSO"

                        ' Empty dates stay empty and keep their marker unless preencheVazio;
                        ' others are written in the culture's long date format.
                        If oVendas.Fields(I).Value & "" <> "" Then
                            valCampoFormatado = FormatDateTime(oVendas.Fields(I).Value, DateFormat.LongDate)
                        End If
                    Case Else

                        valCampoFormatado = oVendas.Fields(I).Value & ""
                End Select

                If valCampoFormatado <> "" Or preencheVazio Then
                    ' The marker is built from the field's own name, not from the upper-cased copy
                    ' held in campo.
                    rtfDocEditar.ReplaceALL(AbreCampo & oVendas.Fields(I).Name & FechaCampo, valCampoFormatado, False)
                End If
            Next I

            ' These two markers are blanked explicitly under preencheVazio, whether or not the
            ' proposal row supplied them.
            If preencheVazio Then
                rtfDocEditar.ReplaceALL("$#CONTRATO_FINANCIAMENTO#$", String.Empty, False)
                rtfDocEditar.ReplaceALL("$#TIPO_FIANCA#$", String.Empty, False)
            End If

        Catch ex As Exception
            Throw ex
        Finally
            oAssistente.Dispose()
            oAssistente = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' For every table tagged tblParcelas, and then every one tagged tblParcelasDet, reads the
    ''' header texts at row index 1, builds every value for the proposal in header order, and
    ''' inserts them at that same row; a template with neither tag leaves the document unchanged.
    ''' </summary>
    Private Sub PreencheParcelasContrato(ByVal empresa As Integer, ByVal obra As String, ByVal proposta As Integer)
        Dim dadosTabela As New Vb6MultiValores
        Dim dadosParcelas As New Vb6MultiValores
        Dim itensTab As New Vb6MultiValores
        Dim itensParcsDet As New Vb6MultiValores
        Try

            ' Both table lists are gathered before any table is filled.
            itensTab = rtfDocEditar.RetornaTodasTabelas(IdentificadorTabParc)
            itensParcsDet = rtfDocEditar.RetornaTodasTabelas(IdentificadorTabParcDet)
            Dim I As Integer
            For I = 0 To itensTab.ItemCount - 1
                dadosTabela = rtfDocEditar.RetornaDadosDeUmaLinha(itensTab.RetornaItem(I), 1)
                dadosParcelas = RetornaParcelasResInserir(empresa, obra, proposta, dadosTabela)
                ' The flat value list goes back to the same table and row index the headers were
                ' read from.
                rtfDocEditar.InserirDadosTabela(itensTab.RetornaItem(I), 1, dadosParcelas)
            Next
            dadosTabela = Nothing
            dadosParcelas = Nothing

            For I = 0 To itensParcsDet.ItemCount - 1
                dadosTabela = rtfDocEditar.RetornaDadosDeUmaLinha(itensParcsDet.RetornaItem(I), 1)
                dadosParcelas = RetornaParcelasDetInserir(empresa, obra, proposta, dadosTabela)
                rtfDocEditar.InserirDadosTabela(itensParcsDet.RetornaItem(I), 1, dadosParcelas)
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same table pass as the installments, for tables tagged tblComissao, with values from
    ''' RetornaComissoesInserir.
    ''' </summary>
    Private Sub PreencheComissaoContrato(ByVal empresa As Integer, ByVal obra As String, ByVal proposta As Integer)
        Dim dadosTabela As New Vb6MultiValores
        Dim dadosComissao As New Vb6MultiValores
        Dim itensTab As New Vb6MultiValores
        Try

            itensTab = rtfDocEditar.RetornaTodasTabelas(IdentificadorTabComissao)
            Dim I As Integer
            For I = 0 To itensTab.ItemCount - 1
                dadosTabela = rtfDocEditar.RetornaDadosDeUmaLinha(itensTab.RetornaItem(I), 1)
                dadosComissao = RetornaComissoesInserir(empresa, obra, proposta, dadosTabela)
                rtfDocEditar.InserirDadosTabela(itensTab.RetornaItem(I), 1, dadosComissao)
            Next
            dadosTabela = Nothing
            dadosComissao = Nothing


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Blanks the role block markers and the name markers that the people step keeps re-adding
    ''' after each person; the seller's markers are not in these lists, since the people step never
    ''' re-adds them.
    ''' </summary>
    Private Sub LimparMarcadoresPessoas()
        Try
            Dim i As Integer = 0
            Dim campo As String
            Do
                campo = AbreCampo & Choose(i, "CLIENTE_TITULAR", "CLIENTE_NTITULAR", "AVALISTA", "CONJUGE_TITULAR", "CONJUGE_NTITULAR",
                 "PROPRIETARIO", "DEPOSITARIO", "CONJUGE_PROPRIETARIO", "CONJUGE_DEPOSITARIO", "CONJUGE_AVALISTA") & FechaCampo
                rtfDocEditar.ReplaceALL(campo, "", False)
                i = i + 1
            Loop While i <= 10

            i = 1
            Do
                campo = AbreCampo & Choose(i, "NOME_TITULAR", "NOME_CONJUGE_TITULAR", "NOME_NTITULAR", _
                "NOME_CONJUGE_NTITULAR", "NOME_AVALISTA", "NOME_PROPRIETARIO", "NOME_DEPOSITARIO", _
                "NOME_CONJUGE_PROPRIETARIO", "NOME_CONJUGE_DEPOSITARIO", "NOME_CONJUGE_AVALISTA") & FechaCampo
                rtfDocEditar.ReplaceALL(campo, "", False)
                i = i + 1
            Loop While i <= 10

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the cell values for a summary installment table: for each installment row of the
    ''' proposal and each header in oCamposAlterar one value is appended, so the result is
    ''' row-major. With 3 rows and headers Principal and Juros it holds 6 values in the order
    ''' principal 1, juros 1, principal 2, juros 2, principal 3, juros 3.
    ''' </summary>
    Private Function RetornaParcelasResInserir(ByVal empresa As Integer, ByVal obra As String, ByVal proposta As Integer, ByVal oCamposAlterar As Vb6MultiValores) As Vb6MultiValores
        Dim assDoc As GerAssistenteDocumentos = New GerAssistenteDocumentos
        Dim gModeloVenda As GerModeloVenda = New GerModeloVenda
        Dim gTipoVenc As GerTipoVencimento = New GerTipoVencimento
        Dim dest As Byte
        Dim dataTemp As String = String.Empty
        Dim rs As UAUADODB.Recordset
        Dim lng As Long
        Dim i As Integer

        Dim boleto As New GerBoleto
        Dim itens As New Vb6MultiValores

        Try
            ' rs tem que ter todos os campos que serao acessados abaixo
            rs = assDoc.ConsultarParcelasResumidasProp(proposta).DefaultView

            While Not rs.EOF
                ' The holiday setting for empresa and obra is what ProximaData receives when end
                ' dates are projected below.
                dest = gModeloVenda.RetornarConfiguracaoFeriado(empresa, obra)

                For lng = 0 To oCamposAlterar.ItemCount() - 1
                    ' Headers are matched after passing through RemoverCRLFMensagem and LCase, so
                    ' the letter case typed in the template does not matter.
                    Select Case LCase(boleto.RemoverCRLFMensagem(oCamposAlterar.RetornaItem(lng), False))
                        Case "principal extenso"
                            ' The value is formatted with Standard and converted back with CDec
                            ' before being spelled, so it is spelled at two decimals.
                            dataTemp = NumeroToExtenso(CDec(Format(rs.Fields("Principal Extenso").Value, "standard")))
                            itens.AdicionarValor(dataTemp)

                        Case "principal"
                            itens.AdicionarValor(Format(rs.Fields("Principal").Value, "standard"))

                        Case "juros"
                            ' The percent format multiplies by 100: a stored 0.0125 shows as
                            ' 1.25%.
                            itens.AdicionarValor(Format(rs.Fields("Juros").Value, "0.#####%"))

                        Case "valor"
                            ' The amount shown is Valor plus what CalculaTotJuros returns for this
                            ' row's NumParam_Vlp, which requires Ambiente; valor extenso spells
                            ' the same sum in words.
                            itens.AdicionarValor(Format(CDbl(rs.Fields("Valor").Value) + (Me.Ambiente.VendasWorkspace.CalculoVendas.CalculaTotJuros(obra, proposta, empresa, 0, rs.Fields("NumParam_Vlp").Value, 0, 2)), "Standard"))
                        Case "valor extenso"
                            dataTemp = NumeroToExtenso(CDec(Format(CDbl(rs.Fields("Valor").Value) + (Me.Ambiente.VendasWorkspace.CalculoVendas.CalculaTotJuros(obra, proposta, empresa, 0, rs.Fields("NumParam_Vlp").Value, 0, 2)), "standard")))
                            itens.AdicionarValor(dataTemp)

                        Case "vlr. total grupo"
                            itens.AdicionarValor(Format(CDbl(rs.Fields("Vlr. Total Grupo").Value), "Standard"))

                        Case "dt. fim parcela"
                            ' The end date is projected forward: starting from Dt. fim parcela,
                            ' ProximaData is applied Nº parc. minus 1 times with the row's
                            ' due-date type from cod_tv, so a row with 3 installments advances two
                            ' steps and a row with 1 keeps the stored date.
                            dataTemp = FormatDateTime(CDate(rs.Fields("Dt. fim parcela").Value), DateFormat.ShortDate)
                            For i = 1 To CInt(Val(rs.Fields("Nº parc.").Value) - 1)

                                Dim oArgumentosTipoVencimento As New Talledex.UAU.Repositorio.TipoVencInfo()

                                oArgumentosTipoVencimento = gTipoVenc.ConsultarTipoVencimentoPorChave(CStr(rs.Fields("cod_tv").Value)).GetInfoData

                                dataTemp = _
                                    gTipoVenc.ProximaData(CDate(dataTemp), oArgumentosTipoVencimento, _
                                    CBool(IIf(Val(rs.Fields("Nº Parc.").Value) = 1, True, False)), dest, empresa, obra)

                            Next


                            ' The projected date is stored as a Date value, not as the short-date
                            ' string built above.
                            itens.AdicionarValor(CDate(dataTemp))

                        Case Else
                            ' Any other header must be the name of a field in the summary query;
                            ' its raw value is inserted unformatted.
                            itens.AdicionarValor(rs.Fields(boleto.RemoverCRLFMensagem(oCamposAlterar.RetornaItem(lng), False)).Value)

                    End Select
                Next
                rs.MoveNext()
            End While

            RetornaParcelasResInserir = itens

            Exit Function
        Catch ex As Exception
            Throw ex
        Finally
            ' Every helper is released in Finally, so a row that throws still frees them.
            assDoc.Dispose()
            assDoc = Nothing
            gModeloVenda = Nothing
            gTipoVenc.Dispose()
            gTipoVenc = Nothing
            boleto = Nothing
        End Try


    End Function
    ''' <summary>
    ''' Same row-major layout as the installment tables, over the commission rows: each row gives
    ''' one value per header.
    ''' </summary>
    Private Function RetornaComissoesInserir(ByVal Empresa As Long, ByVal Obra As String, ByVal proposta As Long, ByVal oCamposAlterar As Vb6MultiValores) As Vb6MultiValores
        Dim assDoc As New GerAssistenteDocumentos
        Dim gModeloVenda As New Talledex.UAU.Comp.GerModeloVenda
        Dim gTipoVenc As New GerTipoVencimento
        Dim boleto As New GerBoleto
        Dim dest As Byte
        Dim dataTemp As String = String.Empty
        Dim recVendas As UAUADODB.Recordset
        Dim i As Long
        Dim itens As New Vb6MultiValores
        Try

            recVendas = assDoc.ConsultarComissaoProp(Empresa, Obra, proposta).DefaultView

            While Not recVendas.EOF
                dest = gModeloVenda.RetornarConfiguracaoFeriado(Empresa, Obra)

                For i = 0 To oCamposAlterar.ItemCount() - 1
                    Select Case LCase(boleto.RemoverCRLFMensagem(oCamposAlterar.RetornaItem(i), False))
                        Case "tipo"
                            ' Tipo 1 is shown as 1-Indireto, and every other value, 0 included, as
                            ' 0-Direto.
                            If recVendas.Fields("Tipo").Value = 1 Then
                                itens.AdicionarValor("1-Indireto")
                            Else
                                itens.AdicionarValor("0-Direto")
                            End If

                        Case "valor"
                            itens.AdicionarValor(Format(CDbl(recVendas.Fields("Valor").Value), "standard"))

                        Case Else
                            itens.AdicionarValor(recVendas.Fields(boleto.RemoverCRLFMensagem(oCamposAlterar.RetornaItem(i), False)).Value)

                    End Select
                Next
                recVendas.MoveNext()
            End While
            RetornaComissoesInserir = itens
        Catch ex As Exception
            Throw ex
        Finally
            assDoc.Dispose()
            assDoc = Nothing
            gModeloVenda = Nothing
            gTipoVenc.Dispose()
            gTipoVenc = Nothing
            boleto = Nothing
        End Try


    End Function
    ''' <summary>
    ''' Detailed-installment counterpart of RetornaParcelasResInserir: same header matching and
    ''' row-major output, with valor adding CalculaTotJuros for this row's Nº Parc. and
    ''' NumParcGer_prc, and no end-date projection.
    ''' </summary>
    Private Function RetornaParcelasDetInserir(ByVal empresa As Integer, ByVal obra As String, ByVal proposta As Integer, ByVal oCamposAlterar As Vb6MultiValores) As Vb6MultiValores

        Dim assDoc As New GerAssistenteDocumentos()
        Dim gModeloVenda As New GerModeloVenda
        Dim gTipoVenc As New GerTipoVencimento()
        Dim dataTemp As String = String.Empty
        Dim rs As UAUADODB.Recordset
        Dim lng As Long
        Dim itens As Vb6MultiValores = New Vb6MultiValores()

        Dim boleto As New GerBoleto

        Try

            ' rs tem que ter todos os campos que serao acessados abaixo
            rs = assDoc.ConsultarParcelasDetalhadasProp(proposta).DefaultView

            While Not rs.EOF
                gModeloVenda.RetornarConfiguracaoFeriado(empresa, obra)

                For lng = 0 To oCamposAlterar.ItemCount() - 1
                    Select Case LCase(boleto.RemoverCRLFMensagem(oCamposAlterar.RetornaItem(lng), False))

                        Case "principal extenso"
                            dataTemp = NumeroToExtenso(CDec(Format(rs.Fields("Principal Extenso").Value, "standard")))
                            itens.AdicionarValor(dataTemp)

                        Case "principal"
                            itens.AdicionarValor(Format(rs.Fields("Principal").Value, "standard"))

                        Case "juros"
                            itens.AdicionarValor(Format(rs.Fields("Juros").Value, "0.#####%"))
                        Case "valor"
                            itens.AdicionarValor(Format(CDbl(rs.Fields("Valor").Value) + (Me.Ambiente.VendasWorkspace.CalculoVendas.CalculaTotJuros(obra, proposta, empresa, rs.Fields("Nº Parc.").Value, rs.Fields("NumParcGer_prc").Value, 1, 2)), "standard"))
                        Case "valor extenso"
                            dataTemp = NumeroToExtenso(CDec(Format(CDbl(rs.Fields("Valor").Value) + (Me.Ambiente.VendasWorkspace.CalculoVendas.CalculaTotJuros(obra, proposta, empresa, rs.Fields("Nº Parc.").Value, rs.Fields("NumParcGer_prc").Value, 1, 2)), "standard")))
                            itens.AdicionarValor(dataTemp)

                        Case Else
                            itens.AdicionarValor(rs.Fields(boleto.RemoverCRLFMensagem(oCamposAlterar.RetornaItem(lng), False)).Value)
                    End Select
                Next
                rs.MoveNext()
            End While

            RetornaParcelasDetInserir = itens

            Exit Function
        Catch ex As Exception
            Throw ex
        Finally
            assDoc.Dispose()
            assDoc = Nothing
            gModeloVenda = Nothing
            gTipoVenc.Dispose()
            gTipoVenc = Nothing
            boleto = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Applies a CPF mask for Tipo 0 and a CNPJ mask for 1 or 2; any other Tipo keeps the CPF mask
    ''' the provider is created with. Blank input returns an empty string, and 12345678901 with Tipo
    ''' 0 becomes 123.456.789-01.
    ''' </summary>
    Private Function FormataCpfCnpj(ByVal CpfCnpj As String, ByVal Tipo As Byte) As String
        Dim strCampoFormatado As String = String.Empty
        Try
            If Trim(CpfCnpj) = "" Then
                FormataCpfCnpj = ""
                Exit Function
            End If
            Dim MaskProvider As New System.ComponentModel.MaskedTextProvider("000\.000\.000-00")
            Select Case Tipo
                Case 0
                    'CPF
                    MaskProvider = New System.ComponentModel.MaskedTextProvider("000\.000\.000-00")
                Case 1, 2
                    'CNPJ
                    MaskProvider = New System.ComponentModel.MaskedTextProvider("00\.000\.00000/00")

            End Select
            MaskProvider.Set(CpfCnpj)
            strCampoFormatado = MaskProvider.ToString
        Catch ex As Exception
            Throw ex
        End Try

        FormataCpfCnpj = strCampoFormatado

    End Function

    ''' <summary>
    ''' Fills one role or product template from one record and places it in the document: the
    ''' template is loaded into its own editor, each field marker found in it is replaced with a
    ''' formatted value, and the result replaces $#chave#$ in rtfDocEditar. Markers for fields the
    ''' record lacks stay in the text for the document-wide passes or the final cleanup.
    ''' </summary>
    Private Sub SubstituirDadosPessoasEProdutos(ByVal dados As UAUADODB.Recordset, _
    ByVal chave As String, ByVal textoNaoFormatado As String, ByVal preencheVazio As Boolean,
    ByVal ultimoRegistro As Boolean)

        Dim strCampoFormatado As String = String.Empty
        Dim i As Integer
        ' A separate editor keeps the per-record replacements inside this template text, so
        ' markers with the same names elsewhere in the document are left alone here.
        Dim clsRTFDocEditor As New Talledex.UAU.WUI.RtfEditor.RTFEditorAPI

        Try
            Dim blnPularLinha As Boolean = False
            clsRTFDocEditor.RTFText = textoNaoFormatado
            For i = 0 To CInt((dados.Fields.Count)) - 1
                ' Empty values are skipped unless preencheVazio, and a field is formatted only
                ' when the template's plain text holds its marker.
                If dados.Fields(i).Value & "" <> "" Or preencheVazio Then
                    If InStr(1, clsRTFDocEditor.Text, AbreCampo & dados.Fields(i).Name & FechaCampo, CompareMethod.Text) <> 0 Then
                        Select Case LCase(dados.Fields(i).Name)
                            ' Marital status codes 0 to 6 map to fixed labels, so a stored 2 gives
                            ' CASADO.
                            Case "est_civil"
                                Dim valCampo As Object
                                valCampo = dados.Fields(i).Value & ""
                                If valCampo = 0 Then
                                    strCampoFormatado = "SEPARADO"
                                ElseIf valCampo = 1 Then
                                    strCampoFormatado = "SOLTEIRO"
                                ElseIf valCampo = 2 Then
                                    strCampoFormatado = "CASADO"
                                ElseIf valCampo = 3 Then
                                    strCampoFormatado = "DESQUITADO"
                                ElseIf valCampo = 4 Then
                                    strCampoFormatado = "VIUVO"
                                ElseIf valCampo = 5 Then
                                    strCampoFormatado = "DIVORCIADO"
                                ElseIf valCampo = 6 Then
                                    strCampoFormatado = "OUTROS"
                                End If
                                clsRTFDocEditor.ReplaceALL(AbreCampo & dados.Fields(i).Name & FechaCampo, strCampoFormatado, False)

                            Case "cpf", "cnpj"
                                strCampoFormatado = ""
                                If (dados.Fields(i).Value & "" <> "") Then
                                    ' The mask follows the record's tipo_pes, tipo_pes 0 giving
                                    ' the CPF mask and 1 or 2 the CNPJ mask, so any record with a
                                    ' cpf or cnpj value must also carry tipo_pes.
                                    strCampoFormatado = FormataCpfCnpj(dados.Fields(i).Value, dados.Fields("tipo_pes").Value)
                                End If
                                clsRTFDocEditor.ReplaceALL(AbreCampo & dados.Fields(i).Name & FechaCampo, strCampoFormatado, False)

                            Case "end_proprio", "reter_1_aluguel"
                                If dados.Fields(i).Value & "" <> "" Then
                                    ' Zero shows as Não and any other value as Sim.
                                    strCampoFormatado = IIf(dados.Fields(i).Value = 0, "Não", "Sim")
                                Else
                                    strCampoFormatado = ""
                                End If
                                clsRTFDocEditor.ReplaceALL(AbreCampo & dados.Fields(i).Name & FechaCampo, strCampoFormatado, False)

                            Case "regime_casamento"
                                strCampoFormatado = ""
                                If (dados.Fields(i).Value & "" <> "") Then
                                    Dim valRegimeCasamento As Object
                                    valRegimeCasamento = dados.Fields(i).Value & ""

                                    If valRegimeCasamento = 0 Then
                                        strCampoFormatado = "Comunhão Parcial de Bens"

                                    ElseIf valRegimeCasamento = 1 Then
                                        strCampoFormatado = "Comunhão Total de Bens"

                                    ElseIf valRegimeCasamento = 2 Then
                                        strCampoFormatado = "Separação Total de Bens"

                                    End If
                                End If
                                clsRTFDocEditor.ReplaceALL(AbreCampo & dados.Fields(i).Name & FechaCampo, strCampoFormatado, False)

                            ' These amount and percentage fields, including the %_venda,
                            ' %_do_imovel and %_do_repasse columns added by the people step, all
                            ' get the Standard two-decimal format.
                            Case "%_venda", "%_do_imovel", "%_do_repasse", "%_retencao_do_1_aluguel", _
                            "taxa_administracao", "valor", "valor_condominio", "com_renda"
                                strCampoFormatado = ""
                                If (dados.Fields(i).Value & "" <> "") Then
                                    strCampoFormatado = (Format(dados.Fields(i).Value, "Standard"))
                                End If
                                clsRTFDocEditor.ReplaceALL(AbreCampo & dados.Fields(i).Name & FechaCampo, strCampoFormatado, False)

                            Case "dtnascimento_extenso", "nascimento_extenso", "doc_data_extenso", _
                            "data_exp_extenso", "fundacao_extenso", "bloco_data_entrega_extenso", _
                            "bloco_data_fim_extenso", "bloco_data_inicio_extenso", "data_captacao_extenso", "data_final_captacao_extenso"
                                ' Values that are not dates, empty ones included, become empty
                                ' text.
                                If (IsDate(dados.Fields(i).Value)) Then
                                    strCampoFormatado = FormatDateTime(dados.Fields(i).Value, DateFormat.LongDate)
                                Else
                                    strCampoFormatado = ""
                                End If
                                clsRTFDocEditor.ReplaceALL(AbreCampo & dados.Fields(i).Name & FechaCampo, strCampoFormatado, False)

                            Case "tipo_do_contrato"
                                Dim valTipoDoContrato As Object
                                strCampoFormatado = ""
                                If (dados.Fields(i).Value & "" <> "") Then
                                    valTipoDoContrato = dados.Fields(i).Value
                                    If valTipoDoContrato = 0 Then
                                        strCampoFormatado = "venda"
                                    ElseIf valTipoDoContrato = 1 Then
                                        strCampoFormatado = "aluguel"
                                    ElseIf valTipoDoContrato = 2 Then
                                        strCampoFormatado = "aluguel garantido"
                                    ElseIf valTipoDoContrato = 4 Then
                                        strCampoFormatado = "revenda"
                                    End If
                                End If

                                clsRTFDocEditor.ReplaceALL(AbreCampo & dados.Fields(i).Name & FechaCampo, strCampoFormatado, False)

                            Case "tipo_imovel"
                                Dim valTipoImovel As Object
                                strCampoFormatado = ""
                                If (dados.Fields(i).Value & "" <> "") Then
                                    valTipoImovel = dados.Fields(i).Value
                                    If valTipoImovel = 0 Then
                                        strCampoFormatado = "urbano"
                                    ElseIf valTipoImovel = 1 Then
                                        strCampoFormatado = "rural"

                                    End If
                                End If

                                clsRTFDocEditor.ReplaceALL(AbreCampo & dados.Fields(i).Name & FechaCampo, strCampoFormatado, False)


                            Case "cep_unidade", "cep", "com_cep"
                                If (dados.Fields(i).Value & "" <> "") Then
                                    ' The code is parsed as an integer and shown with a hyphen
                                    ' before its last three digits, so 30130010 becomes 30130-010;
                                    ' a value holding letters or a hyphen makes Integer.Parse
                                    ' throw, which ends the whole fill.
                                    strCampoFormatado = String.Format("{0:#####-###}", Integer.Parse(dados.Fields(i).Value))
                                Else
                                    strCampoFormatado = ""
                                End If
                                clsRTFDocEditor.ReplaceALL(AbreCampo & dados.Fields(i).Name & FechaCampo, strCampoFormatado, False)

                            Case "orgao_exp"
                                ' Issuing body and its state are joined with a hyphen, so the
                                ' record must also have a uf_orgao_exp field.
                                strCampoFormatado = dados.Fields(i).Value & "-" & dados.Fields("uf_orgao_exp").Value & ""
                                clsRTFDocEditor.ReplaceALL(AbreCampo & dados.Fields(i).Name & FechaCampo, strCampoFormatado, False)

                            Case "sexo"
                                strCampoFormatado = ""
                                If (dados.Fields(i).Value & "" <> "") Then
                                    Dim valSexo As Object = dados.Fields(i).Value
                                    If valSexo = 0 Then
                                        strCampoFormatado = "Masculino"

                                    ElseIf valSexo = 1 Then
                                        strCampoFormatado = "Feminino"

                                    End If
                                End If
                                clsRTFDocEditor.ReplaceALL(AbreCampo & dados.Fields(i).Name & FechaCampo, strCampoFormatado, False)

                            Case Else
                                ' Any other field is inserted as stored, with a missing value
                                ' becoming empty text.
                                clsRTFDocEditor.ReplaceALL(AbreCampo & dados.Fields(i).Name & FechaCampo, dados.Fields(i).Value & "", False)
                        End Select
                    End If
                End If
            Next

            ' Role and product blocks keep their marker after every record but the last, so the
            ' next record's block follows; VENDEDOR is not listed and never keeps it.
            Select Case chave
                Case "CLIENTE_TITULAR", "CONJUGE_TITULAR", "CLIENTE_NTITULAR", "CONJUGE_NTITULAR", _
                 "AVALISTA", "PROPRIETARIO", "CONJUGE_PROPRIETARIO", "DEPOSITARIO", "CONJUGE_DEPOSITARIO", _
                "PRODUTO"
                    If Not ultimoRegistro Then
                        blnPularLinha = True
                    Else
                        blnPularLinha = False
                    End If
            End Select

            ' The filled template is read back as RTF, and its content decides below whether it is
            ' inserted as a document or as text.
            textoNaoFormatado = clsRTFDocEditor.RTFText

            ' Templates stored as RTF are inserted as a document through ReplaceTextoPorDocRTF,
            ' which receives blnPularLinha to put the marker back; plain text goes through
            ' ReplaceALL, with two line breaks and the marker appended when more records follow.
            If Not String.IsNullOrEmpty(textoNaoFormatado.Trim) AndAlso textoNaoFormatado.Contains("{\rtf1\deff0") Then
                ' necessário para não ser alterado o texto rtf
                rtfDocEditar.ReplaceTextoPorDocRTF(AbreCampo & chave & FechaCampo, textoNaoFormatado, blnPularLinha)
            Else
                If blnPularLinha Then
                    textoNaoFormatado = textoNaoFormatado + vbCr & vbCr & "$#" & chave & FechaCampo
                End If
                rtfDocEditar.ReplaceALL(AbreCampo & chave & FechaCampo, textoNaoFormatado, False)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Works on rtfDocEditar, so a call replaces this instance's working document; use it only when
    ''' no fill is running on the same object.
    ''' </summary>
    Public Function RetirarTagRTF(strTexto As String) As String
        Try
            rtfDocEditar.RTFText = strTexto
            Return rtfDocEditar.Text
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Spells an amount in Brazilian reais: cents are the rounded hundredths of the fraction,
    ''' spelled by getDecimal, and the whole part is spelled by getInteger. 12.30 gives Doze Reais e
    ''' Trinta centavos, 1 gives Um Real, 0.50 gives Cinquenta centavos, and any exception yields an
    ''' empty string.
    ''' </summary>
    Public Function NumeroToExtenso(ByVal number As Decimal) As String

        Try
            Dim getTotalDecimal As Integer
            ' Zero is answered first, because getInteger spells 0 as an empty string.
            If number = 0 Then
                NumeroToExtenso = "Zero Reais"
            Else
                ' CInt rounds a tie to the nearest even number, so 12.125 keeps 12 cents.
                getTotalDecimal = CInt((number - Int(number)) * 100)
                number = Int(number)

                If getTotalDecimal > 0 Then
                    'um - Centavos
                    If number = 1 Then
                        NumeroToExtenso = "Um Real e " & getDecimal(getTotalDecimal) & "centavos"
                        'A - Centavos
                    ElseIf number = 0 Then
                        NumeroToExtenso = getDecimal(getTotalDecimal) & "centavos"
                    Else
                        NumeroToExtenso = getInteger(number) + "Reais e " + getDecimal(getTotalDecimal) & "centavos"
                    End If
                Else
                    If number = 1 Then
                        'um
                        NumeroToExtenso = "Um Real"
                    Else
                        NumeroToExtenso = getInteger(number) + "Reais"
                    End If
                End If
            End If

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Spells 1 to 99 for the cents part, each word followed by a space; 0 and values above 99 give
    ''' an empty string.
    ''' </summary>
    Public Function getDecimal(ByVal number As Byte) As String

        Try
            Select Case number
                Case 0
                    getDecimal = ""
                Case 1 To 19
                    getDecimal = Choose(number, "Um", "Dois", "Três", "Quatro", "Cinco", "Seis", "Sete", "Oito", "Nove", "Dez", "Onze", "Doze", "Treze", "Quatorze", "Quinze", "Dezesseis", "Dezessete", "Dezoito", "Dezenove") + " "
                Case 20 To 99
                    Dim dezenas() As String = {"Vinte", "Trinta", "Quarenta", "Cinquenta", "Sessenta", "Setenta", "Oitenta", "Noventa"}
                    If (number Mod 10 = 0) Then
                        ' number \ 10 - 2 maps 20 to index 0 (Vinte) and 90 to index 7 (Noventa).
                        getDecimal = dezenas(number \ 10 - 2) + " "
                    Else
                        getDecimal = dezenas(number \ 10 - 2) + " e " + getDecimal(CByte(number Mod 10)) + " "
                    End If
                Case Else
                    getDecimal = ""
            End Select

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Spells a whole number recursively by splitting off billions, millions, thousands and
    ''' hundreds; the pieces for 1 to 99 end with a space so callers can append the next word
    ''' directly. 2050 gives Dois Mil e Cinquenta, 1500 gives Mil, Quinhentos, and negative input
    ''' gets a leading minus sign.
    ''' </summary>
    Public Function getInteger(ByVal number As Decimal) As String

        Try
            number = Int(number)

            Select Case number
                Case Is < 0
                    getInteger = "-" & getInteger(-number)
                Case Is = 0
                    getInteger = ""
                Case 1 To 19
                    getInteger = Choose(number, "Um", "Dois", "Três", "Quatro", "Cinco", "Seis", "Sete", "Oito", "Nove", "Dez", "Onze", "Doze", "Treze", "Quatorze", "Quinze", "Dezesseis", "Dezessete", "Dezoito", "Dezenove") + " "
                Case 20 To 99
                    Dim dezenas() As String = {"Vinte", "Trinta", "Quarenta", "Cinquenta", "Sessenta", "Setenta", "Oitenta", "Noventa"}
                    If (number Mod 10 = 0) Then
                        getInteger = dezenas(number \ 10 - 2) + " "
                    Else
                        getInteger = dezenas(number \ 10 - 2) + " e " + getInteger(number Mod 10)
                    End If
                Case Is = 100
                    getInteger = "Cem"
                Case 101 To 999
                    Dim centenas() As String = {"Cento", "Duzentos", "Trezentos", "Quatrocentos", "Quinhentos", "Seiscentos", "Setecentos", "Oitocentos", "Novecentos"}
                    If (number Mod 100 = 0) Then
                        getInteger = centenas(number \ 100 - 1) + " "
                    Else
                        ' number \ 100 - 1 maps 101 to 199 to Cento and 900 to 999 to Novecentos;
                        ' exactly 100 is answered above as Cem.
                        getInteger = centenas(number \ 100 - 1) + " e " + getInteger(number Mod 100)
                    End If
                Case 1000 To 1999
                    Dim quantidade As Decimal
                    quantidade = CDec(number Mod 1000)
                    If (quantidade = 0) Then
                        getInteger = "Mil"
                    ElseIf (quantidade <= 100) Then
                        getInteger = "Mil e " + getInteger(number Mod 1000)
                    Else
                        getInteger = "Mil, " + getInteger(number Mod 1000)
                    End If

                Case 2000 To 999999
                    Dim quantidade As Decimal
                    quantidade = CDec(number Mod 1000)
                    If (quantidade = 0) Then
                        ' Thousands are spelled by recursing on number \ 1000, so 35000 gives
                        ' Trinta e Cinco Mil.
                        getInteger = getInteger(CDec(CLng(number) \ 1000)) & "Mil"
                    ElseIf (quantidade <= 100) Then
                        getInteger = getInteger(CDec(CLng(number) \ 1000)) & "Mil e " + getInteger(number Mod 1000)
                    Else
                        getInteger = getInteger(CDec(CLng(number) \ 1000)) & "Mil, " + getInteger(number Mod 1000)
                    End If
                ' Millions and billions follow the thousands pattern, with singular words up to
                ' 1,999,999 and 1,999,999,999 and plural words above.
                Case 1000000 To 1999999
                    Dim quantidade As Decimal
                    quantidade = CDec(number Mod 1000000)
                    If (quantidade = 0) Then
                        getInteger = "Um Milhão"
                    ElseIf (quantidade <= 100) Then
                        getInteger = getInteger(CDec(CLng(number) \ 1000000)) + "Milhão e " + getInteger(number Mod 1000000)
                    Else
                        getInteger = getInteger(CDec(CLng(number) \ 1000000)) + "Milhão, " + getInteger(number Mod 1000000)
                    End If
                Case 2000000 To 999999999
                    Dim quantidade As Decimal
                    quantidade = CDec(number Mod 1000000)
                    If (quantidade = 0) Then
                        getInteger = getInteger(CDec(CLng(number) \ 1000000)) + " Milhões"
                    ElseIf (quantidade <= 100) Then
                        getInteger = getInteger(CDec(CLng(number) \ 1000000)) + "Milhões e " + getInteger(number Mod 1000000)
                    Else
                        getInteger = getInteger(CDec(CLng(number) \ 1000000)) + "Milhões, " + getInteger(number Mod 1000000)
                    End If
                Case 1000000000 To 1999999999
                    Dim quantidade As Decimal
                    quantidade = CDec(number Mod 1000000000)
                    If (quantidade = 0) Then
                        getInteger = "Um Bilhão"
                    ElseIf (quantidade <= 100) Then
                        getInteger = getInteger(CDec(CLng(number) \ 1000000000)) + "Bilhão e " + getInteger(number Mod 1000000000)
                    Else
                        getInteger = getInteger(CDec(CLng(number) \ 1000000000)) + "Bilhão, " + getInteger(number Mod 1000000000)
                    End If
                Case Else
                    Dim quantidade As Decimal
                    quantidade = CDec(number Mod 1000000000)
                    If (quantidade = 0) Then
                        getInteger = getInteger(CDec(CLng(number) \ 1000000000)) + " Bilhões"
                    ElseIf (quantidade <= 100) Then
                        getInteger = getInteger(CDec(CLng(number) \ 1000000000)) + "Bilhões e " + getInteger(number Mod 1000000000)
                    Else
                        getInteger = getInteger(CDec(CLng(number) \ 1000000000)) + "Bilhões, " + getInteger(number Mod 1000000000)
                    End If
            End Select
        Catch ex As Exception
            getInteger = ""
        End Try
    End Function

    ''' <summary>
    ''' Appends rtfNovo to rtfAtual in a separate editor and returns the combined RTF, leaving
    ''' rtfDocEditar untouched, so several filled contracts can be merged one after another.
    ''' </summary>
    Public Function AdicionarContrato(rtfAtual As String, rtfNovo As String) As String
        Dim clsRtf As New RTFEditorAPI
        clsRtf.RTFText = rtfAtual
        clsRtf.RTFText = clsRtf.AdicionarDocumentoRTF(rtfNovo)
        Return clsRtf.RTFText
    End Function

    ''' <summary>
    ''' Passes straight through to CalculoVendas.PreencherDadosRelatorioCorFin on Ambiente;
    ''' bytTipoIndice and rsRel are ByRef, so whatever that call writes to them reaches the caller.
    ''' </summary>
    Public Function PreencherDadosRelatorioCorFin(ByVal lngEmpresa As Long, ByVal strObra As String, ByVal lngVenda As Long, ByRef bytTipoIndice As Byte, ByVal dtmDataCalculo As Date, ByVal dtmDataDaVenda As Date, ByVal strDataFinanciamento As String, ByVal dblValorPreFinanciamento As Double, ByRef rsRel As ADODB.Recordset) As Boolean
        Try
            Return Me.Ambiente.VendasWorkspace.CalculoVendas.PreencherDadosRelatorioCorFin(lngEmpresa, strObra, lngVenda, bytTipoIndice, dtmDataCalculo, dtmDataDaVenda, strDataFinanciamento, dblValorPreFinanciamento, rsRel)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Only sets disposedValue; neither branch releases anything.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Read only by Dispose(Boolean), which sets it on the first call.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' Runs Dispose(True) and then GC.SuppressFinalize.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
