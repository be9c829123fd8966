' Builds one NF-e item, the det element, from the current row of an ADO recordset into a
' TNFeInfNFeDet object that callers read through RetornaItemNFe. The constructor runs a
' pre-validation first and returns early with NFeValida False if it fails. Otherwise it registers
' tag-to-column mappings in the DicionarioNotaFiscal instance and loads product data. Unless the
' purpose code is 5 or 6, it then loads the ICMS, destination-state ICMS, IPI, PIS and COFINS
' groups, picking a schema subtype from the CST or CSOSN code. IBS/CBS, IS and item-total groups
' are added only on request. Finally ConfiguraTagXMLVisivel derives the parent "Specified" flags
' from the child flags the loaders set, and CarregarParticularidadesItensNFe applies per-CST
' adjustments that read those flags, so this order of calls must be kept.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Repositorio
Imports System.Globalization
Imports Talledex.UAU.Fiscal.NFe
Imports System.Xml
Imports System.Text
Namespace NFe.Estrutura
<System.Runtime.InteropServices.ComVisible(False)>
Public Class ItensNotaFiscal

    ''' <summary>
    ''' The item under construction. Every loader writes into it, and it is created before
    ''' validation, so RetornaItemNFe never returns Nothing, even for a rejected row.
    ''' </summary>
    Private ItemSchema As TNFeInfNFeDet
    ''' <summary>
    ''' Purpose code read in the constructor, with 0 standing for a null column.
    ''' </summary>
    Private FinalidadeNFe As Integer

    ''' <summary>
    ''' Registers, per tag name, the mapping from an XML element to a recordset column in the shared
    ''' dictionary instance. Each tag is registered only once per instance, guarded by DicionarioTagConcluido.
    ''' The letter codes and the trailing flag are read by DicionarioNotaFiscal.
    ''' </summary>
    Private Sub CarregarDicionarioTagICMS()
        Dim objDicionario As DicionarioNotaFiscal
        ' Comes from the same accessor every loader below uses, so the mappings registered here
        ' are the ones CarregarCamposDaTagNFeComDadosDoSistema applies later.
        objDicionario = DicionarioNotaFiscal.GetInstanceDicionarioNFe()
        Dim nomeTag As String = ""

        ' The det map only maps nItem, filled into ItemSchema itself by
        ' CarregarGruposDetalhamentoProduto.
        nomeTag = "det"
        If objDicionario.DicionarioTagConcluido(nomeTag) = False Then
            objDicionario.AddDicionario(nomeTag, "T", "nItem", "Num_infp", False)
            objDicionario.DicionarioTagConcluido(nomeTag) = True
        End If

        nomeTag = "prod"
        ' prod is the only tag passed to RemoverDicionario before its completion check. The other
        ' tags keep whatever an earlier call already registered under the same guard.
        objDicionario.RemoverDicionario(nomeTag)
        If objDicionario.DicionarioTagConcluido(nomeTag) = False Then
            objDicionario.AddDicionario(nomeTag, "T", "cProd", "NumProd_infp", True)
            objDicionario.AddDicionario(nomeTag, "T", "cEAN", "CodigoEAN_infp", True)
            objDicionario.AddDicionario(nomeTag, "T", "xProd", "DescrProd_infp", True)
            'NCM opcional na devolução
            objDicionario.AddDicionario(nomeTag, "T", "NCM", "NCM_infp", False)
            objDicionario.AddDicionario(nomeTag, "T", "EXTIPI", "ExTIPI_infp", False)
            objDicionario.AddDicionario(nomeTag, "E", "CFOP", "CFOP_infp", False)
            objDicionario.AddDicionario(nomeTag, "T", "uCom", "Unid_infp", False)
            objDicionario.AddDicionario(nomeTag, "Q", "qCom", "Qtde_infp", False)
            ' vUnCom and vUnTrib are the only entries here that pass the extra argument 10.
            objDicionario.AddDicionario(nomeTag, "V", "vUnCom", "ValUnit_infp", False, 10)
            objDicionario.AddDicionario(nomeTag, "V", "vProd", "ValTotProd_infp", False)
            ' The tax-unit fields cEANTrib, uTrib, qTrib and vUnTrib read the same columns as
            ' their commercial counterparts, so both sets always carry equal values.
            objDicionario.AddDicionario(nomeTag, "T", "cEANTrib", "CodigoEAN_infp", True)
            objDicionario.AddDicionario(nomeTag, "T", "uTrib", "Unid_infp", False)
            objDicionario.AddDicionario(nomeTag, "Q", "qTrib", "Qtde_infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "vUnTrib", "ValUnit_infp", False, 10)
            objDicionario.AddDicionario(nomeTag, "V", "vFrete", "ValFrete_infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "vSeg", "ValSeguro_infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "vDesc", "ValDesconto_infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "vOutro", "ValDespAcess_infp", False)
            objDicionario.AddDicionario(nomeTag, "T", "CEST", "CEST_infp", False)
            objDicionario.AddDicionario(nomeTag, "T", "cBenef", "CodigoTbfi_infp", False)
            objDicionario.DicionarioTagConcluido(nomeTag) = True
        End If

        nomeTag = "ICMS"
        If objDicionario.DicionarioTagConcluido(nomeTag) = False Then
            ' One ICMS map serves every CST and CSOSN subtype. It is applied to whichever subtype
            ' object CarregarGrupoImpostoICMS creates, so entries the chosen subtype lacks
            ' presumably just go unused.
            objDicionario.AddDicionario(nomeTag, "E", "orig", "OrigemProduto", False)
            objDicionario.AddDicionario(nomeTag, "E", "CST", "St_infpCst", False)
            objDicionario.AddDicionario(nomeTag, "E", "CSOSN", "CSOSN", False)
            objDicionario.AddDicionario(nomeTag, "E", "modBC", "ModalidadeBaseICMS_infp", False)
            objDicionario.AddDicionario(nomeTag, "Q", "pRedBC", "PorcReduc_Infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "vBC", "ValTotBaseICMS_infp", True)
            objDicionario.AddDicionario(nomeTag, "V", "pICMS", "PorcICMS_Infp", True)
            objDicionario.AddDicionario(nomeTag, "V", "vICMS", "ValTotICMS_infp", True)
            objDicionario.AddDicionario(nomeTag, "E", "modBCST", "ModalidadeBaseICMSSub_infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "pMVAST", "PorcMargemICMSSub_infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "pRedBCST", "PorcReducICMSSub_infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "vBCST", "ValBaseICMSSub_infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "pICMSST", "PorcICMSSub_infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "vICMSST", "ValICMSSub_infp", False)
            objDicionario.AddDicionario(nomeTag, "E", "motDesICMS", "MotivoDesoneracaoICMS_infp", False)
            ' The retained-ST fields reuse the columns of the ST base, rate and value registered
            ' just above.
            objDicionario.AddDicionario(nomeTag, "V", "vBCSTRet", "ValBaseICMSSub_infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "pST", "PorcICMSSub_infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "vICMSSTRet", "ValICMSSub_infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "pCredSN", "PorcCreditoSimplesNacional", False)
            objDicionario.AddDicionario(nomeTag, "V", "vCredICMSSN", "ValCreditoSimplesNacional", False)
            objDicionario.DicionarioTagConcluido(nomeTag) = True
        End If

        nomeTag = "ICMSUFDest"
        If objDicionario.DicionarioTagConcluido(nomeTag) = False Then
            objDicionario.AddDicionario(nomeTag, "V", "vBCUFDest", "ValBaseICMSUFDest_infp", True)
            ' Several ICMSUFDest entries use a column whose name equals the XML element name.
            objDicionario.AddDicionario(nomeTag, "V", "pFCPUFDest", "pFCPUFDest", True)
            objDicionario.AddDicionario(nomeTag, "V", "pICMSUFDest", "PorcICMSUFDest_infp", True)
            ' pICMSInter is mapped here, but CarregarParticularidadesItensNFe later overwrites it
            ' with the rounded column value cast to the schema enum.
            objDicionario.AddDicionario(nomeTag, "E", "pICMSInter", "PorcICMSInter_infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "pICMSInterPart", "pICMSInterPart", True)
            objDicionario.AddDicionario(nomeTag, "V", "vFCPUFDest", "vFCPUFDest", True)
            objDicionario.AddDicionario(nomeTag, "V", "vICMSUFDest", "ValICMSUFDest_infp", True)
            objDicionario.AddDicionario(nomeTag, "V", "vICMSUFRemet", "vICMSUFRemet", True)
            objDicionario.DicionarioTagConcluido(nomeTag) = True
        End If

        nomeTag = "IPI"
        If objDicionario.DicionarioTagConcluido(nomeTag) = False Then
            ' CST and vBC appear under IPI, PIS and COFINS with different columns. The map is
            ' keyed by tag name, so the same element name resolves to a different column per tax
            ' group.
            objDicionario.AddDicionario(nomeTag, "E", "CST", "StIPI_infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "vBC", "ValTotBaseIPI_infp", True)
            objDicionario.AddDicionario(nomeTag, "V", "pIPI", "PorcIPI_Infp", True)
            objDicionario.AddDicionario(nomeTag, "V", "vIPI", "ValTotIPI_infp", True)
            objDicionario.DicionarioTagConcluido(nomeTag) = True
        End If

        nomeTag = "PIS"
        If objDicionario.DicionarioTagConcluido(nomeTag) = False Then
            objDicionario.AddDicionario(nomeTag, "E", "CST", "CSTPis_infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "vBC", "ValBasePisDebito_infp", True)
            objDicionario.AddDicionario(nomeTag, "V", "pPIS", "PorcPisDebito_infp", True)
            objDicionario.AddDicionario(nomeTag, "V", "vPIS", "ValPisDebito_infp", True)
            objDicionario.DicionarioTagConcluido(nomeTag) = True
        End If

        nomeTag = "COFINS"
        If objDicionario.DicionarioTagConcluido(nomeTag) = False Then
            objDicionario.AddDicionario(nomeTag, "E", "CST", "CSTCofins_infp", False)
            objDicionario.AddDicionario(nomeTag, "V", "vBC", "ValBaseCofinsDebito_infp", True)
            objDicionario.AddDicionario(nomeTag, "V", "pCOFINS", "PorcCofinsDebito_infp", True)
            objDicionario.AddDicionario(nomeTag, "V", "vCOFINS", "ValCofinsDebito_infp", True)
            objDicionario.DicionarioTagConcluido(nomeTag) = True
        End If

        objDicionario = Nothing
    End Sub

#Region " Construtor "
    ''' <summary>
    ''' Fills ItemSchema from the current recordset row. enviarCamposReforma switches the IBS/CBS,
    ''' IS and item-total groups on, and also decides whether ConfiguraTagXMLVisivel lets them
    ''' through.
    ''' </summary>
    Public Sub New(ByVal rsNotaFiscal As UAUADODB.Recordset, Optional ByVal enviarCamposReforma As Boolean = False)
        Try
            ItemSchema = New TNFeInfNFeDet
            ' A failed pre-validation leaves ItemSchema as a bare new object and
            ' MensagemPendencias filled, and no loader runs.
            If PreValidacaoNfe(rsNotaFiscal) = False Then
                _NFeValida = False
                Exit Sub
            End If
            ' The mappings must be registered before any CarregarCamposDaTagNFeComDadosDoSistema
            ' call below.
            CarregarDicionarioTagICMS()
            CarregarGruposDetalhamentoProduto(rsNotaFiscal)
            ' A null purpose becomes 0, which falls outside 5 and 6, so the legacy tax groups are
            ' loaded.
            Dim finalidade As Integer = If(IsDBNull(rsNotaFiscal.Fields("FinalidadeNFe_nfe").Value), 0, CInt(rsNotaFiscal.Fields("FinalidadeNFe_nfe").Value))
            FinalidadeNFe = finalidade
            ' For purpose 5 or 6, only det and prod data are loaded, plus the reform groups if
            ' requested. The ICMS, IPI, PIS and COFINS flags keep the values of the fresh schema
            ' object.
            If finalidade <> 5 AndAlso finalidade <> 6 Then
                CarregarGrupoImpostoICMS(rsNotaFiscal)
                CarregarGrupoImpostoICMSDifal(rsNotaFiscal)
                CarregarGrupoImpostoIPI(rsNotaFiscal)
                CarregarGrupoImpostoPIS(rsNotaFiscal)
                CarregarGrupoImpostoCOFINS(rsNotaFiscal)
            End If

            If enviarCamposReforma Then
                CarregarGrupoImpostoIBSCBS(rsNotaFiscal)
                CarregarGrupoImpostoIS(rsNotaFiscal)
                CarregarValorTotalItem(rsNotaFiscal)
            End If

            ' Must follow every loader, because it derives the imposto-level flags from the group
            ' flags they set.
            ConfiguraTagXMLVisivel(enviarCamposReforma)
            ' Runs last because it reads IPISpecified, ICMSUFDestSpecified and ICMSElementName,
            ' all set by the steps above.
            CarregarParticularidadesItensNFe(rsNotaFiscal)

            _NFeValida = True
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace. No NFeValida value is observable when
            ' construction throws.
            Throw
        End Try
    End Sub
#End Region

#Region " Validações "

    ''' <summary>
    ''' True only when the constructor reaches its end. False when pre-validation fails.
    ''' </summary>
    Private _NFeValida As Boolean
    Public ReadOnly Property NFeValida() As Boolean
        Get
            Return _NFeValida
        End Get
    End Property

    ''' <summary>
    ''' Appended with &amp;= rather than assigned, so text already present is kept. Concatenating
    ''' onto an initial Nothing yields just the new text.
    ''' </summary>
    Private _MensagemPendencias As String
    Public Property MensagemPendencias() As String
        Get
            Return _MensagemPendencias
        End Get
        Set(ByVal value As String)
            _MensagemPendencias = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Returns the object the constructor filled. Check NFeValida first, since a rejected row
    ''' leaves it unpopulated.
    ''' </summary>
    Public Function RetornaItemNFe() As TNFeInfNFeDet
        Return ItemSchema
    End Function

    ''' <summary>
    ''' The only check made applies when the destination-state ICMS base is positive.
    ''' PorcICMSInter_infp, converted with Convert.ToInt32, must equal one of the integer values of
    ''' the pICMSInter schema enum. Convert.ToInt32 rounds to even, so 4.5 becomes 4 and 7.00
    ''' becomes 7.
    ''' </summary>
    Protected Function PreValidacaoNfe(ByVal rsNotaFiscal As UAUADODB.Recordset) As Boolean
        Try
            Dim sbMensagem As New StringBuilder

            ' Despite its name, this variable holds the destination-state ICMS base. That is the
            ' same value that gates CarregarGrupoImpostoICMSDifal, so the rate is validated
            ' exactly when that group will be loaded.
            Dim porcITCMSInter = NFUtilitarios.ParaDecimal(rsNotaFiscal.Fields("ValBaseICMSUFDest_infp").Value)
            If porcITCMSInter > 0 Then
                ' Collects the enum members as integers. They are used both for the membership
                ' test and for the list of expected values in the message.
                Dim valoresPICMSInter As Integer() = [Enum].GetValues(GetType(TNFeInfNFeDetImpostoICMSUFDestPICMSInter)).Cast(Of Integer).ToArray()
                If Not valoresPICMSInter.Contains(Convert.ToInt32(NFUtilitarios.ParaDecimal(rsNotaFiscal.Fields("PorcICMSInter_infp").Value))) Then
                    ' The message shows the offending rate, the product code and description, and
                    ' the accepted values joined by " - ".
                    sbMensagem.AppendLine($"O valor [ {NFUtilitarios.Formatar(rsNotaFiscal.Fields("PorcICMSInter_infp").Value, "###00", False)} ] não é válido para a porcentagem do ICMS interestadual " &
                             $"do item [ {rsNotaFiscal.Fields("NumProd_infp").Value} - {rsNotaFiscal.Fields("DescrProd_infp").Value} ]. " &
                             $"Os valores esperados são: [ {String.Join(" - ", valoresPICMSInter)} ].")
                End If
            End If

            ' With nothing pending, MensagemPendencias is left untouched.
            If sbMensagem.Length = 0 Then Return True

            ' Adds a header naming the company, note number and access key, then a blank line,
            ' then the item messages.
            MensagemPendencias &= $"A NF-e da empresa [ {rsNotaFiscal.Fields("Empresa_nf").Value} ] de Nº [ {rsNotaFiscal.Fields("NumNfAux_nf").Value} ] " &
                                   $"e chave [ {rsNotaFiscal.Fields("ChaveNFe_nfe").Value} ] possui as seguintes pendências:" & vbNewLine & vbNewLine &
                                   sbMensagem.ToString()

            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads det fields into ItemSchema and prod fields into ItemSchema.prod. The det result is
    ''' discarded. The prodSpecified set here is later recomputed by ConfiguraTagXMLVisivel.
    ''' </summary>
    Private Sub CarregarGruposDetalhamentoProduto(ByVal rsConsulta As UAUADODB.Recordset)
        Dim objDicionario As DicionarioNotaFiscal
        objDicionario = DicionarioNotaFiscal.GetInstanceDicionarioNFe()

        objDicionario.CarregarCamposDaTagNFeComDadosDoSistema("det", ItemSchema, rsConsulta)
        ItemSchema.prodSpecified = objDicionario.CarregarCamposDaTagNFeComDadosDoSistema("prod", ItemSchema.prod, rsConsulta)

        objDicionario = Nothing
    End Sub

    Private Sub CarregarGrupoImpostoICMSDifal(ByVal rsConsulta As UAUADODB.Recordset)
        Try
            ' With a base of zero or less, the group is not loaded and ICMSUFDestSpecified keeps
            ' its prior value. The flag is set at imposto level directly, and
            ' ConfiguraTagXMLVisivel only reads it.
            If NFUtilitarios.ParaDecimal(rsConsulta.Fields("ValBaseICMSUFDest_infp").Value) > 0 Then
                ItemSchema.imposto.ICMSUFDestSpecified = DicionarioNotaFiscal.GetInstanceDicionarioNFe().CarregarCamposDaTagNFeComDadosDoSistema("ICMSUFDest", ItemSchema.imposto.ICMSUFDest, rsConsulta)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the ICMS subtype from the CST when CRT_nfe is 3, and from the CSOSN otherwise. It
    ''' then fills the subtype through the ICMS map and attaches it to ItemSchema.
    ''' </summary>
    Private Sub CarregarGrupoImpostoICMS(ByVal rsConsulta As UAUADODB.Recordset)
        Try
            Dim tipoCST As Object = Nothing

            'Regime normal
            If rsConsulta.Fields("CRT_nfe").Value = 3 Then

                '-- Trecho que pode ser generalizado para todos os tipos de notas ----------------------
                'Classificação tributária e Descrição no site da receita.fazenda
                Select Case NFUtilitarios.ParaString(rsConsulta.Fields("St_infpCst").Value) 'CST ICMS
                    ' Each case both creates the subtype object and sets ICMSElementName, which
                    ' selects the element the object is written as. The two must always agree.
                    Case "00"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMS00
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS00

                    Case "02"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMS02
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS02

                    Case "10"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMS10
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS10

                    Case "20"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMS20
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS20

                    Case "30"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMS30
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS30

                    ' CSTs 40, 41 and 50 share the ICMS40 subtype.
                    Case "40", "41", "50"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMS40
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS40

                    Case "51"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMS51
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS51

                    Case "60"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMS60
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS60

                    Case "70"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMS70
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS70

                    Case "90"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMS90
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS90

                    ' An unlisted code leaves ICMSElementName unchanged and ends the method at the
                    ' Nothing check below, so ICMS is omitted from the item.
                    Case Else
                        tipoCST = Nothing
                End Select
            Else
                'Simples nacional
                Select Case NFUtilitarios.ParaString(rsConsulta.Fields("CSOSN").Value) 'CSOSN 
                    Case "101"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMSSN101
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMSSN101

                    Case "102"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMSSN102
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMSSN102

                    Case "201"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMSSN201
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMSSN201

                    Case "202"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMSSN202
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMSSN202

                    ' CSOSN 300 produces the same SN102 subtype and element name as CSOSN 102.
                    Case "300"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMSSN102
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMSSN102

                    Case "500"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMSSN500
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMSSN500

                    Case "900"
                        tipoCST = New TNFeInfNFeDetImpostoICMSICMSSN900
                        ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMSSN900

                    Case Else
                        tipoCST = Nothing
                End Select
            End If


            ' Reached with Nothing only from a Case Else, where no element name was set.
            If tipoCST Is Nothing Then Exit Sub

            ' The map's return value becomes ICMSSpecified, which ConfiguraTagXMLVisivel copies to
            ' imposto.ICMSSpecified.
            ItemSchema.imposto.ICMS.ICMSSpecified = DicionarioNotaFiscal.GetInstanceDicionarioNFe().CarregarCamposDaTagNFeComDadosDoSistema("ICMS", tipoCST, rsConsulta)

            ItemSchema.imposto.ICMS.ICMS = tipoCST
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' IPI CSTs 00, 49, 50 and 99 produce the taxed group (IPITrib). CSTs 01 to 04 and 51 to 55
    ''' produce the non-taxed group (IPINT). Any other code loads no IPI group.
    ''' </summary>
    Private Sub CarregarGrupoImpostoIPI(ByVal rsConsulta As UAUADODB.Recordset)
        Try
            Dim tipoCST As Object = Nothing

            Select Case NFUtilitarios.ParaString(rsConsulta.Fields("StIPI_infp").Value) 'Situacao substituição Ipi
                Case "00", _
                     "49", _
                     "50", _
                     "99"
                    tipoCST = New TIpiIPITrib()
                    ItemSchema.imposto.IPI.IPIElementName = ItemChoiceIPI.IPITrib
                Case "01", _
                     "02", _
                     "03", _
                     "04", _
                     "51", _
                     "52", _
                     "53", _
                     "54", _
                     "55"
                    tipoCST = New TIpiIPINT
                    ItemSchema.imposto.IPI.IPIElementName = ItemChoiceIPI.IPINT
                Case Else
                    tipoCST = Nothing
            End Select

            If tipoCST Is Nothing Then Exit Sub

            ' IPISpecified also gates the cEnq value set in CarregarParticularidadesItensNFe.
            ItemSchema.imposto.IPI.IPISpecified = DicionarioNotaFiscal.GetInstanceDicionarioNFe().CarregarCamposDaTagNFeComDadosDoSistema("IPI", tipoCST, rsConsulta)
            ItemSchema.imposto.IPI.IPI = tipoCST

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the PIS group from the CST.
    ''' </summary>
    Private Sub CarregarGrupoImpostoPIS(ByVal rsConsulta As UAUADODB.Recordset)
        Try
            Dim cstPis As String = NFUtilitarios.ParaString(rsConsulta.Fields("CSTPis_infp").Value) 'PIS

            ' Only CSTs 04, 06, 07, 08 and 09 are loaded with a zero PIS value. For example, CST
            ' "06" with value 0 still gets PISNT, while CST "01" with value 0 gets no PIS group at
            ' all.
            If cstPis <> "04" AndAlso cstPis <> "06" AndAlso cstPis <> "07" AndAlso cstPis <> "08" AndAlso cstPis <> "09" AndAlso NFUtilitarios.ParaDecimal(rsConsulta.Fields("ValPisDebito_infp").Value) = 0 Then
                Exit Sub
            End If

            Dim objDicionario As DicionarioNotaFiscal = DicionarioNotaFiscal.GetInstanceDicionarioNFe()

            Select Case cstPis
                Case "01", _
                     "02"
                    ' CSTs 01 and 02 load the rate-based PISAliq group.
                    ItemSchema.imposto.PIS.PISAliqSpecified = objDicionario.CarregarCamposDaTagNFeComDadosDoSistema("PIS", ItemSchema.imposto.PIS.PISAliq, rsConsulta)
                ' CST 03 passes the guard when it carries a value but loads no group. An unlisted
                ' CST such as "05" behaves the same way. In both cases PISSpecified ends False.
                Case "03"
                Case "04", _
                     "06", _
                     "07", _
                     "08", _
                     "09"
                    ' The non-taxed CSTs load PISNT, which is why they were let through the
                    ' zero-value guard.
                    ItemSchema.imposto.PIS.PISNTSpecified = objDicionario.CarregarCamposDaTagNFeComDadosDoSistema("PIS", ItemSchema.imposto.PIS.PISNT, rsConsulta)
                Case "49", _
                     "50", _
                     "51", _
                     "52", _
                     "53", _
                     "54", _
                     "55", _
                     "56", _
                     "60", _
                     "61", _
                     "62", _
                     "63", _
                     "64", _
                     "65", _
                     "66", _
                     "67", _
                     "70", _
                     "71", _
                     "72", _
                     "73", _
                     "74", _
                     "75", _
                     "98", _
                     "99"
                    ' The remaining listed CSTs load the general PISOutr group.
                    ItemSchema.imposto.PIS.PISOutrSpecified = objDicionario.CarregarCamposDaTagNFeComDadosDoSistema("PIS", ItemSchema.imposto.PIS.PISOutr, rsConsulta)
            End Select

            objDicionario = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors CarregarGrupoImpostoPIS with the COFINS columns: same zero-value guard, same CST
    ''' lists, same empty case for 03.
    ''' </summary>
    Private Sub CarregarGrupoImpostoCOFINS(ByVal rsConsulta As UAUADODB.Recordset)
        Try
            Dim cstCofins As String = NFUtilitarios.ParaString(rsConsulta.Fields("CSTCofins_infp").Value) 'CST COFINS

            ' For example, CST "01" with ValCofinsDebito_infp 0 loads nothing, while CST "04" with
            ' the same value loads COFINSNT.
            If cstCofins <> "04" AndAlso cstCofins <> "06" AndAlso cstCofins <> "07" AndAlso cstCofins <> "08" AndAlso cstCofins <> "09" AndAlso NFUtilitarios.ParaDecimal(rsConsulta.Fields("ValCofinsDebito_infp").Value) = 0 Then
                Exit Sub
            End If

            Dim objDicionario As DicionarioNotaFiscal = DicionarioNotaFiscal.GetInstanceDicionarioNFe()

            Select Case cstCofins
                Case "01", _
                     "02"
                    ItemSchema.imposto.COFINS.COFINSAliqSpecified = objDicionario.CarregarCamposDaTagNFeComDadosDoSistema("COFINS", ItemSchema.imposto.COFINS.COFINSAliq, rsConsulta)
                ' Loads no group, so COFINSSpecified ends False for CST 03.
                Case "03"
                Case "04", _
                     "06", _
                     "07", _
                     "08", _
                     "09"
                    ItemSchema.imposto.COFINS.COFINSNTSpecified = objDicionario.CarregarCamposDaTagNFeComDadosDoSistema("COFINS", ItemSchema.imposto.COFINS.COFINSNT, rsConsulta)
                Case "49", _
                     "50", _
                     "51", _
                     "52", _
                     "53", _
                     "54", _
                     "55", _
                     "56", _
                     "60", _
                     "61", _
                     "62", _
                     "63", _
                     "64", _
                     "65", _
                     "66", _
                     "67", _
                     "70", _
                     "71", _
                     "72", _
                     "73", _
                     "74", _
                     "75", _
                     "98", _
                     "99"
                    ItemSchema.imposto.COFINS.COFINSOutrSpecified = objDicionario.CarregarCamposDaTagNFeComDadosDoSistema("COFINS", ItemSchema.imposto.COFINS.COFINSOutr, rsConsulta)
            End Select

            objDicionario = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the IBS/CBS group directly, without the dictionary. CST and cClassTrib are always
    ''' written. The gIBSCBS subgroup, with UF, municipal and CBS parts, is written only when
    ''' DeveEnviarGrupoGIBSCBS allows it.
    ''' </summary>
    Private Sub CarregarGrupoImpostoIBSCBS(rsConsulta As UAUADODB.Recordset)
        Try
            Dim vIBSUF As Decimal = 0
            Dim vIBSMunicipio As Decimal = 0
            Dim vCBS As Decimal = 0

            ItemSchema.imposto.IBSCBS = New TTribNFe()
            ' Pads the CST to three digits, so "10" becomes "010". A null or empty column gives an
            ' empty string, which is still marked as specified.
            ItemSchema.imposto.IBSCBS.CST = If(Not IsDBNull(rsConsulta.Fields("STCBS_infp").Value) AndAlso Not String.IsNullOrEmpty(rsConsulta.Fields("STCBS_infp").Value.ToString()),
                                                 rsConsulta.Fields("STCBS_infp").Value.ToString().PadLeft(3, "0"c),
                                                 String.Empty)
            ItemSchema.imposto.IBSCBS.CSTSpecified = True
            ' Pads the classification to six digits, so "1" becomes "000001".
            ItemSchema.imposto.IBSCBS.cClassTrib = If(Not IsDBNull(rsConsulta.Fields("ClassTribCBS_infp").Value) AndAlso Not String.IsNullOrEmpty(rsConsulta.Fields("ClassTribCBS_infp").Value.ToString()),
                                                 rsConsulta.Fields("ClassTribCBS_infp").Value.ToString().PadLeft(6, "0"c),
                                                 String.Empty)
            ItemSchema.imposto.IBSCBS.cClassTribSpecified = True

            ' When taxation is not required, the group carries only CST and cClassTrib.
            If Not DeveEnviarGrupoGIBSCBS(rsConsulta) Then
                ItemSchema.imposto.IBSCBS.gIBSCBSSpecified = False
                ItemSchema.imposto.IBSCBSSpecified = True
                Exit Sub
            End If

            Dim cst As String = If(ItemSchema.imposto.IBSCBS.CST, String.Empty)
            ' Only CSTs 200 and 220 may carry the reduction (gRed) subgroups below.
            Dim cstAceitaGrupoTributRegular As Boolean = (cst = "200" OrElse cst = "220")

            ItemSchema.imposto.IBSCBS.gIBSCBS = New TCIBS()

            Dim vBC As Decimal = 0
            If Not IsDBNull(rsConsulta.Fields("ValBaseCBSIBS_infp").Value) Then
                vBC = NFUtilitarios.ParaDecimal(rsConsulta.Fields("ValBaseCBSIBS_infp").Value)
            End If

            vIBSUF = If(IsDBNull(rsConsulta.Fields("ValIBSUF_infp").Value), 0, NFUtilitarios.ParaDecimal(rsConsulta.Fields("ValIBSUF_infp").Value))
            vIBSMunicipio = If(IsDBNull(rsConsulta.Fields("ValIBSMunicipio_infp").Value), 0, NFUtilitarios.ParaDecimal(rsConsulta.Fields("ValIBSMunicipio_infp").Value))
            vCBS = If(IsDBNull(rsConsulta.Fields("ValCBS_infp").Value), 0, NFUtilitarios.ParaDecimal(rsConsulta.Fields("ValCBS_infp").Value))
            Dim pIBSUF As Decimal = If(IsDBNull(rsConsulta.Fields("PorcIBSUF_infp").Value), 0, NFUtilitarios.ParaDecimal(rsConsulta.Fields("PorcIBSUF_infp").Value))
            Dim pIBSMun As Decimal = If(IsDBNull(rsConsulta.Fields("PorcIBSMunicipio_infp").Value), 0, NFUtilitarios.ParaDecimal(rsConsulta.Fields("PorcIBSMunicipio_infp").Value))
            Dim pCBS As Decimal = If(IsDBNull(rsConsulta.Fields("PorcCBS_infp").Value), 0, NFUtilitarios.ParaDecimal(rsConsulta.Fields("PorcCBS_infp").Value))

            ' CST 550 forces all three rates to zero, but the tax values are still taken from
            ' their columns.
            If cst = "550" Then
                pIBSUF = 0
                pIBSMun = 0
                pCBS = 0
            End If

            ' Values are rounded to 2 places with Math.Round's default round-half-to-even, so
            ' 10.125 becomes 10.12 and 10.135 becomes 10.14. No format string is given, so 5 is
            ' written as "5".
            ItemSchema.imposto.IBSCBS.gIBSCBS.vBC = System.Math.Round(vBC, 2).ToString(CultureInfo.InvariantCulture)
            ItemSchema.imposto.IBSCBS.gIBSCBS.vBCSpecified = True

            ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSUF = New TgIBSUF()
            ' Rates are rounded to 4 places. Like the values, they are written without a fixed
            ' decimal count.
            ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSUF.pIBSUF = System.Math.Round(pIBSUF, 4).ToString(CultureInfo.InvariantCulture)
            ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSUF.pIBSUFSpecified = True

            Dim porcentReducaoIBS As Decimal = 0
            Dim porcIBSUFEfetiva As Decimal = 0
            ' A null reduction column counts as no reduction, and a zero one is also ignored by
            ' the test below.
            Dim existePorcentualReducaoIBS As Boolean = Not IsDBNull(rsConsulta.Fields("PorcentReducaoIBS_infp").Value)

            If existePorcentualReducaoIBS Then
                porcentReducaoIBS = NFUtilitarios.ParaDecimal(rsConsulta.Fields("PorcentReducaoIBS_infp").Value)
            End If

            If Not IsDBNull(rsConsulta.Fields("PorcIBSUFEfetiva_infp").Value) Then
                porcIBSUFEfetiva = NFUtilitarios.ParaDecimal(rsConsulta.Fields("PorcIBSUFEfetiva_infp").Value)
            End If

            ' pAliqEfet uses the "0.0000" format, unlike the other rates, so 17.5 is written as
            ' "17.5000". A null effective-rate column gives "0.0000".
            If existePorcentualReducaoIBS AndAlso porcentReducaoIBS > 0 AndAlso cstAceitaGrupoTributRegular Then
                ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSUF.gRed = New TRed()
                ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSUF.gRed.pRedAliq = System.Math.Round(porcentReducaoIBS, 4).ToString(CultureInfo.InvariantCulture)
                ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSUF.gRed.pRedAliqSpecified = True
                ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSUF.gRed.pAliqEfet = System.Math.Round(porcIBSUFEfetiva, 4).ToString("0.0000", CultureInfo.InvariantCulture)
                ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSUF.gRed.pAliqEfetSpecified = True
                ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSUF.gRedSpecified = True
            End If

            ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSUF.vIBSUF = System.Math.Round(vIBSUF, 2).ToString(CultureInfo.InvariantCulture)
            ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSUF.vIBSUFSpecified = True
            ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSUFSpecified = True

            ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSMun = New TgIBSMun()
            ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSMun.pIBSMun = System.Math.Round(pIBSMun, 4).ToString(CultureInfo.InvariantCulture)
            ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSMun.pIBSMunSpecified = True

            Dim porcIBSMunicipioEfetiva As Decimal = 0
            If Not IsDBNull(rsConsulta.Fields("PorcIBSMunicipioEfetiva_infp").Value) Then
                porcIBSMunicipioEfetiva = NFUtilitarios.ParaDecimal(rsConsulta.Fields("PorcIBSMunicipioEfetiva_infp").Value)
            End If

            ' The UF and municipal subgroups share one reduction percentage,
            ' PorcentReducaoIBS_infp, but each takes its own effective rate.
            If existePorcentualReducaoIBS AndAlso porcentReducaoIBS > 0 AndAlso cstAceitaGrupoTributRegular Then
                ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSMun.gRed = New TRed()
                ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSMun.gRed.pRedAliq = System.Math.Round(porcentReducaoIBS, 4).ToString(CultureInfo.InvariantCulture)
                ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSMun.gRed.pRedAliqSpecified = True
                ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSMun.gRed.pAliqEfet = System.Math.Round(porcIBSMunicipioEfetiva, 4).ToString("0.0000", CultureInfo.InvariantCulture)
                ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSMun.gRed.pAliqEfetSpecified = True
                ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSMun.gRedSpecified = True
            End If

            ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSMun.vIBSMun = System.Math.Round(vIBSMunicipio, 2).ToString(CultureInfo.InvariantCulture)
            ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSMun.vIBSMunSpecified = True
            ItemSchema.imposto.IBSCBS.gIBSCBS.gIBSMunSpecified = True

            ' vIBS is rounded after summing the unrounded parts. For example, 10.005 and 5.005
            ' give vIBS "15.01", while the parts are written as 10.00 and 5.00.
            Dim valorTotalIBS As Decimal = vIBSUF + vIBSMunicipio
            ItemSchema.imposto.IBSCBS.gIBSCBS.vIBS = System.Math.Round(valorTotalIBS, 2).ToString(CultureInfo.InvariantCulture)
            ItemSchema.imposto.IBSCBS.gIBSCBS.vIBSSpecified = True

            ItemSchema.imposto.IBSCBS.gIBSCBS.gCBS = New TgCBS()
            ItemSchema.imposto.IBSCBS.gIBSCBS.gCBS.pCBS = System.Math.Round(pCBS, 4).ToString(CultureInfo.InvariantCulture)
            ItemSchema.imposto.IBSCBS.gIBSCBS.gCBS.pCBSSpecified = True

            Dim porcentReducaoCBS As Decimal = 0
            Dim porcCBSEfetiva As Decimal = 0
            ' CBS has its own reduction and effective-rate columns, but the same CST 200/220
            ' condition.
            Dim existePorcentualReducaoCBS As Boolean = Not IsDBNull(rsConsulta.Fields("PorcentReducaoCBS_infp").Value)

            If existePorcentualReducaoCBS Then
                porcentReducaoCBS = NFUtilitarios.ParaDecimal(rsConsulta.Fields("PorcentReducaoCBS_infp").Value)
            End If

            If Not IsDBNull(rsConsulta.Fields("PorcCBSEfetiva_infp").Value) Then
                porcCBSEfetiva = NFUtilitarios.ParaDecimal(rsConsulta.Fields("PorcCBSEfetiva_infp").Value)
            End If

            If existePorcentualReducaoCBS AndAlso porcentReducaoCBS > 0 AndAlso cstAceitaGrupoTributRegular Then
                ItemSchema.imposto.IBSCBS.gIBSCBS.gCBS.gRed = New TRed()
                ItemSchema.imposto.IBSCBS.gIBSCBS.gCBS.gRed.pRedAliq = System.Math.Round(porcentReducaoCBS, 4).ToString(CultureInfo.InvariantCulture)
                ItemSchema.imposto.IBSCBS.gIBSCBS.gCBS.gRed.pRedAliqSpecified = True
                ItemSchema.imposto.IBSCBS.gIBSCBS.gCBS.gRed.pAliqEfet = System.Math.Round(porcCBSEfetiva, 4).ToString("0.0000", CultureInfo.InvariantCulture)
                ItemSchema.imposto.IBSCBS.gIBSCBS.gCBS.gRed.pAliqEfetSpecified = True
                ItemSchema.imposto.IBSCBS.gIBSCBS.gCBS.gRedSpecified = True
            End If

            ItemSchema.imposto.IBSCBS.gIBSCBS.gCBS.vCBS = System.Math.Round(vCBS, 2).ToString(CultureInfo.InvariantCulture)
            ItemSchema.imposto.IBSCBS.gIBSCBS.gCBS.vCBSSpecified = True
            ItemSchema.imposto.IBSCBS.gIBSCBS.gCBSSpecified = True

            ' Must run after gIBSCBS is created, since CarregarGrupoTribRegular writes into it.
            CarregarGrupoTribRegular(rsConsulta)

            ' The parent flags are set only after every subgroup has been filled.
            ItemSchema.imposto.IBSCBS.gIBSCBSSpecified = True
            ItemSchema.imposto.IBSCBSSpecified = True
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only when NumSTCBS_infp holds a number whose SituacaoTributaria loads and has
    ''' ExigeTributacao_st False. A null, blank or non-numeric column, a missing record, or any
    ''' exception returns True.
    ''' </summary>
    Private Function DeveEnviarGrupoGIBSCBS(rsConsulta As UAUADODB.Recordset) As Boolean
        Try
            Dim NumSTCBS_infp As String

            If IsDBNull(rsConsulta.Fields("NumSTCBS_infp").Value) Then
                Return True
            End If

            ' Trimmed before the numeric test, so " 12 " looks up key 12.
            NumSTCBS_infp = rsConsulta.Fields("NumSTCBS_infp").Value.ToString().Trim()

            If String.IsNullOrEmpty(NumSTCBS_infp) OrElse Not IsNumeric(NumSTCBS_infp) Then
                Return True
            End If

            ' Performs one record lookup per item whenever the column holds a number.
            Dim st As New SituacaoTributaria

            If st.LoadByPrimaryKey(CInt(NumSTCBS_infp)) Then
                Return st.ExigeTributacao_st
            End If

            Return True
        Catch
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Adds gTribRegular only when ClassTribCBSReg_infp has non-blank text. It reuses the
    ''' effective-rate and value columns of the main group, so for example vTribRegCBS always equals
    ''' the vCBS written earlier.
    ''' </summary>
    Private Sub CarregarGrupoTribRegular(rsConsulta As UAUADODB.Recordset)
        Try
            Dim cClassTribReg As String = String.Empty
            If Not IsDBNull(rsConsulta.Fields("ClassTribCBSReg_infp").Value) Then
                cClassTribReg = rsConsulta.Fields("ClassTribCBSReg_infp").Value.ToString().Trim()
            End If

            If String.IsNullOrEmpty(cClassTribReg) Then
                Exit Sub
            End If

            Dim cstReg As String = String.Empty
            If Not IsDBNull(rsConsulta.Fields("STCBSReg_infp").Value) Then
                cstReg = rsConsulta.Fields("STCBSReg_infp").Value.ToString().Trim()
            End If

            Dim pAliqEfetRegIBSUF As Decimal = 0
            Dim vTribRegIBSUF As Decimal = 0
            Dim pAliqEfetRegIBSMun As Decimal = 0
            Dim vTribRegIBSMun As Decimal = 0
            Dim pAliqEfetRegCBS As Decimal = 0
            Dim vTribRegCBS As Decimal = 0

            If Not IsDBNull(rsConsulta.Fields("PorcIBSUFEfetiva_infp").Value) Then
                pAliqEfetRegIBSUF = NFUtilitarios.ParaDecimal(rsConsulta.Fields("PorcIBSUFEfetiva_infp").Value)
            End If

            If Not IsDBNull(rsConsulta.Fields("ValIBSUF_infp").Value) Then
                vTribRegIBSUF = NFUtilitarios.ParaDecimal(rsConsulta.Fields("ValIBSUF_infp").Value)
            End If

            If Not IsDBNull(rsConsulta.Fields("PorcIBSMunicipioEfetiva_infp").Value) Then
                pAliqEfetRegIBSMun = NFUtilitarios.ParaDecimal(rsConsulta.Fields("PorcIBSMunicipioEfetiva_infp").Value)
            End If

            If Not IsDBNull(rsConsulta.Fields("ValIBSMunicipio_infp").Value) Then
                vTribRegIBSMun = NFUtilitarios.ParaDecimal(rsConsulta.Fields("ValIBSMunicipio_infp").Value)
            End If

            If Not IsDBNull(rsConsulta.Fields("PorcCBSEfetiva_infp").Value) Then
                pAliqEfetRegCBS = NFUtilitarios.ParaDecimal(rsConsulta.Fields("PorcCBSEfetiva_infp").Value)
            End If

            If Not IsDBNull(rsConsulta.Fields("ValCBS_infp").Value) Then
                vTribRegCBS = NFUtilitarios.ParaDecimal(rsConsulta.Fields("ValCBS_infp").Value)
            End If

            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular = New TTribRegular()
            If Not String.IsNullOrEmpty(cstReg) Then
                ' Pads CSTReg to three digits when present. An empty CSTReg is still marked as
                ' specified.
                ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.CSTReg = cstReg.PadLeft(3, "0"c)
            Else
                ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.CSTReg = String.Empty
            End If
            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.CSTRegSpecified = True
            ' Pads the classification to six digits, as for cClassTrib.
            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.cClassTribReg = cClassTribReg.PadLeft(6, "0"c)
            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.cClassTribRegSpecified = True

            ' These effective rates are rounded to 4 places without the "0.0000" format used in
            ' gRed.
            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.pAliqEfetRegIBSUF = System.Math.Round(pAliqEfetRegIBSUF, 4).ToString(CultureInfo.InvariantCulture)
            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.pAliqEfetRegIBSUFSpecified = True
            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.vTribRegIBSUF = System.Math.Round(vTribRegIBSUF, 2).ToString(CultureInfo.InvariantCulture)
            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.vTribRegIBSUFSpecified = True

            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.pAliqEfetRegIBSMun = System.Math.Round(pAliqEfetRegIBSMun, 4).ToString(CultureInfo.InvariantCulture)
            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.pAliqEfetRegIBSMunSpecified = True
            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.vTribRegIBSMun = System.Math.Round(vTribRegIBSMun, 2).ToString(CultureInfo.InvariantCulture)
            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.vTribRegIBSMunSpecified = True

            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.pAliqEfetRegCBS = System.Math.Round(pAliqEfetRegCBS, 4).ToString(CultureInfo.InvariantCulture)
            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.pAliqEfetRegCBSSpecified = True
            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.vTribRegCBS = System.Math.Round(vTribRegCBS, 2).ToString(CultureInfo.InvariantCulture)
            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegular.vTribRegCBSSpecified = True

            ItemSchema.imposto.IBSCBS.gIBSCBS.gTribRegularSpecified = True
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes constant values only: CST "000", classification "000000", base "0.00", rate "0.0000".
    ''' vIS comes from a zero decimal, so it is written as "0".
    ''' </summary>
    Private Sub CarregarGrupoImpostoIS(rsConsulta As UAUADODB.Recordset)
        Try
            Dim vBCIS As Decimal = 0

            ItemSchema.imposto.TIS = New TIS()

            ItemSchema.imposto.TIS.CSTIS = "000"
            ItemSchema.imposto.TIS.CSTISSpecified = True

            ItemSchema.imposto.TIS.cClassTribIS = "000000"
            ItemSchema.imposto.TIS.cClassTribISSpecified = True

            ItemSchema.imposto.TIS.vBCIS = "0.00"
            ItemSchema.imposto.TIS.vBCISSpecified = True

            ItemSchema.imposto.TIS.pIS = "0.0000"
            ItemSchema.imposto.TIS.pISSpecified = True

            ItemSchema.imposto.TIS.vIS = vBCIS.ToString(CultureInfo.InvariantCulture)
            ItemSchema.imposto.TIS.vISSpecified = True

            ItemSchema.imposto.ISSpecified = True
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets vItem to the product total rounded to 2 places, or "0" when the column is null.
    ''' </summary>
    Private Sub CarregarValorTotalItem(rsConsulta As UAUADODB.Recordset)
        Try
            Dim vItem As Decimal = 0

            If Not IsDBNull(rsConsulta.Fields("ValTotProd_infp").Value) Then
                vItem = NFUtilitarios.ParaDecimal(rsConsulta.Fields("ValTotProd_infp").Value)
            End If

            ItemSchema.vItem = System.Math.Round(vItem, 2).ToString(CultureInfo.InvariantCulture)
            ItemSchema.vItemSpecified = True
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Private Sub CarregarParticularidadesItensNFe(ByVal rsNotaFiscal As UAUADODB.Recordset)
        ' Every item is marked with indTot value 1, whatever the recordset holds.
        ItemSchema.prod.indTot = TNFeInfNFeDetProdIndTot.ProdIndTot_1
        ItemSchema.prod.indTotSpecified = True

        If (ItemSchema.imposto.IPI.IPISpecified = True) Then
            ' Any item with an IPI group gets the fixed cEnq "999".
            ItemSchema.imposto.IPI.cEnq = "999"
            ItemSchema.imposto.IPI.cEnqSpecified = True
        End If

        ''Quebrando xProd em 2 partes: xProd e infAdProd.
        ''Pois o Tag xProd aceita de 1 a 120 caracteres.
        ''Toda informação com tamanho maior que 120 caracteres, será o valor do Tag infAdProd
        If (ItemSchema.prod.xProd.Length > 120) Then
            ' Splits at the last space within the first 120 characters. For example, in a
            ' 130-character description whose last such space is at index 100, xProd keeps
            ' characters 0 to 99 and infAdProd gets the trimmed remainder. With no space, the
            ' split falls at 120 and infAdProd gets the last 10 characters. Reading Length
            ' requires xProd to have been filled by the prod map.
            Dim i As Integer = 0
            Dim indice As Int32 = 120

            For i = 119 To 0 Step -1
                If (ItemSchema.prod.xProd.Substring(i, 1) = " ") Then
                    indice = i
                    Exit For
                End If
            Next

            ' Replaces any infAdProd set earlier instead of appending to it.
            ItemSchema.infAdProd = ItemSchema.prod.xProd.Substring(indice).Trim()
            ItemSchema.infAdProdSpecified = True
            ItemSchema.prod.xProd = ItemSchema.prod.xProd.Substring(0, indice).Trim()
        End If

        'Definição de campos especificos XML. Esta seção deve ser revista.
        'Campo vICMS e TipoCST 40 (Alterado dia 22/04/2009)
        'Não permite preenchimento do campo vICMS quando TIPOCST for 40. 
        'O preenchimento gera erro de Rejeição 528 - O valor do Tag: vICMS não corresponde ao valor calculado:0 **ValorCalculado.
        If ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS40 Then
            ' vICMS is a string here, parsed with CDbl, so the check depends on how the map
            ' formatted it.
            If CDbl(CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS40).vICMS) = 0 Then
                CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS40).vICMSSpecified = False
            End If
        End If

        'TipoCST 60 - substituição tributária: informa o valor do ICMS do substituto zerado no XML.
        If ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS60 Then
            ' For ICMS60, vICMSSubstituto is always written as "0.00", whatever the recordset
            ' holds.
            CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS60).vICMSSubstitutoSpecified = True
            CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS60).vICMSSubstituto = "0.00"
        End If

        If ItemSchema.imposto.ICMSUFDestSpecified Then
            ' Uses the same round-half-to-even integer PreValidacaoNfe validated, so 4.5 becomes
            ' 4. The value is cast straight into the enum.
            Dim pICMSInter As Integer = Convert.ToInt32(System.Math.Round(NFUtilitarios.ParaDecimal(rsNotaFiscal.Fields("PorcICMSInter_infp").Value), 0))
            ItemSchema.imposto.ICMSUFDest.pICMSInter = CType(pICMSInter, TNFeInfNFeDetImpostoICMSUFDestPICMSInter)
            ItemSchema.imposto.ICMSUFDest.pICMSInterSpecified = True
        End If

        ' For ICMS51, the deferral fields are taken from their columns and vICMS is the operation
        ' ICMS minus the deferred amount. For example, 180.00 and 60.00 give vICMSOp 180.00,
        ' vICMSDif 60.00 and vICMS 120.00. These columns are converted directly rather than
        ' through ParaDecimal, so they must hold numbers.
        If ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS51 Then
            CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS51).pDifSpecified = True
            CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS51).pDif = System.Math.Round(CType(rsNotaFiscal.Fields("PorcICMSDiferido_infp").Value, Decimal), 2).ToString(CultureInfo.InvariantCulture)
            CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS51).vICMSDifSpecified = True
            CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS51).vICMSDif = System.Math.Round(CType(rsNotaFiscal.Fields("ValICMSDiferido_infp").Value, Decimal), 2).ToString(CultureInfo.InvariantCulture)
            CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS51).vICMSOpSpecified = True
            CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS51).vICMSOp = System.Math.Round(CType(rsNotaFiscal.Fields("ValTotICMS_infp").Value, Decimal), 2).ToString(CultureInfo.InvariantCulture)
            CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS51).vICMS = System.Math.Round(CDec(rsNotaFiscal.Fields("ValTotICMS_infp").Value - rsNotaFiscal.Fields("ValICMSDiferido_infp").Value), 2).ToString(CultureInfo.InvariantCulture)
            ' pRedBC is always omitted for ICMS51, even if the ICMS map filled it.
            CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS51).pRedBCSpecified = False
        End If

        '810.50 - Valor de ICMS desonerado não é informado nos itens da Nota fiscal (aparece no rodapé da N.F)  
        Dim vICMSDeson As Decimal = CDec(rsNotaFiscal.Fields("ValCMSDesonerado_infp").Value)
        Dim _vICMSDeson As String = System.Math.Round(vICMSDeson, 2).ToString(CultureInfo.InvariantCulture)
        ' A zero exempted amount writes nothing. Otherwise it is written only for ICMS20, 30, 40,
        ' 70 and 90, and every other subtype ignores it.
        If vICMSDeson <> 0 Then
            If ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS20 Then
                CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS20).vICMSDeson = _vICMSDeson
                CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS20).vICMSDesonSpecified = True
            End If
            If ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS30 Then
                CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS30).vICMSDeson = _vICMSDeson
                CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS30).vICMSDesonSpecified = True
            End If
            ' For ICMS40, this runs independently of the earlier step that may have hidden vICMS.
            If ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS40 Then
                CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS40).vICMSDeson = _vICMSDeson
                CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS40).vICMSDesonSpecified = True
            End If
            If ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS70 Then
                CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS70).vICMSDeson = _vICMSDeson
                CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS70).vICMSDesonSpecified = True
            End If
            If ItemSchema.imposto.ICMS.ICMSElementName = ItemChoiceICMS.ICMS90 Then
                CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS90).vICMSDeson = _vICMSDeson
                CType(ItemSchema.imposto.ICMS.ICMS, TNFeInfNFeDetImpostoICMSICMS90).vICMSDesonSpecified = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the imposto-level and prod "Specified" flags from the flags of their children.
    ''' The last step then marks imposto present if any of its groups is present.
    ''' </summary>
    Private Sub ConfiguraTagXMLVisivel(Optional ByVal enviarCamposReforma As Boolean = False)
        Try
            ' Overrides the prodSpecified set by CarregarGruposDetalhamentoProduto. prod is
            ' emitted when cProd or any of the specialized product groups is specified.
            ItemSchema.prodSpecified = ItemSchema.prod.cProdSpecified Or ItemSchema.prod.armaSpecified Or
                ItemSchema.prod.combSpecified Or ItemSchema.prod.medSpecified Or ItemSchema.prod.nRECOPISpecified Or ItemSchema.prod.veicProdSpecified
            ItemSchema.imposto.ICMSSpecified = ItemSchema.imposto.ICMS.ICMSSpecified
            ItemSchema.imposto.IPISpecified = ItemSchema.imposto.IPI.IPISpecified
            ItemSchema.imposto.PISSpecified = ItemSchema.imposto.PIS.PISAliqSpecified OrElse ItemSchema.imposto.PIS.PISNTSpecified OrElse ItemSchema.imposto.PIS.PISOutrSpecified OrElse ItemSchema.imposto.PIS.PISQtdeSpecified
            ItemSchema.imposto.COFINSSpecified = ItemSchema.imposto.COFINS.COFINSAliqSpecified OrElse ItemSchema.imposto.COFINS.COFINSNTSpecified OrElse ItemSchema.imposto.COFINS.COFINSOutrSpecified OrElse ItemSchema.imposto.COFINS.COFINSQtdeSpecified
            ' ISSQN is skipped when its object is Nothing, and ISSQNSpecified then keeps its prior
            ' value.
            If Not ItemSchema.imposto.ISSQN Is Nothing Then
                ItemSchema.imposto.ISSQNSpecified = ItemSchema.imposto.ISSQN.cPaisSpecified OrElse
                    ItemSchema.imposto.ISSQN.cMunSpecified OrElse ItemSchema.imposto.ISSQN.cListServSpecified OrElse
                    ItemSchema.imposto.ISSQN.cServicoSpecified OrElse ItemSchema.imposto.ISSQN.vISSQNSpecified
            End If
            ' impostoDevol is always omitted from the item.
            ItemSchema.impostoDevolSpecified = False

            ' Clears the reform flags whenever reform fields are not requested, independent of
            ' what the loaders set.
            If Not enviarCamposReforma Then
                ItemSchema.imposto.IBSCBSSpecified = False
                ItemSchema.imposto.ISSpecified = False
                ItemSchema.vItemSpecified = False
            End If

            ' ICMSUFDestSpecified is read as set by CarregarGrupoImpostoICMSDifal, since no step
            ' here recomputes it.
            ItemSchema.impostoSpecified = ItemSchema.imposto.ICMSSpecified OrElse ItemSchema.imposto.IPISpecified OrElse
            ItemSchema.imposto.PISSpecified OrElse ItemSchema.imposto.COFINSSpecified OrElse ItemSchema.imposto.ICMSUFDestSpecified OrElse
            ItemSchema.imposto.IBSCBSSpecified OrElse ItemSchema.imposto.ISSpecified OrElse ItemSchema.imposto.ISSQNSpecified

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class

End Namespace
