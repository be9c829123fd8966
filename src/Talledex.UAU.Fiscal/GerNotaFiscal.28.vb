' Maps incoming DTO objects for an outgoing invoice onto its business objects: the electronic
' service invoice data, referenced invoices, XML authorization entries and extra information
' lines, and it also builds an address entry from a company record. Each mapping stamps the child
' record with the company and invoice number read from NotaFiscalSaida.xw, so xw must already hold
' the parent keys before any of these methods runs. Strings that are Nothing or empty, and source
' columns flagged as null, are written as database nulls through SetColumnNullBase rather than
' copied. PreencherDTOEnderecos reads the company and its city through other components and
' appends one address to the DTO. Every catch block rethrows unchanged.
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.Fiscal.ClassesDeNegocio
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NFSaida
Imports Talledex.UAU.Helpers.ModHelp
Imports Talledex.UAU.Repositorio.ClassesDeNegocio.Dto

Partial Public Class GerNotaFiscal

#Region "Métodos"

#Region "Mapear"

    ''' <summary>
    ''' Fills the NotaFiscalServEletr object already held by NotaFiscalSaida in place rather than
    ''' creating a new one, so any column this method does not touch keeps whatever value it had
    ''' before the call.
    ''' </summary>
    Sub TraduzirDTONotaFiscalServElet(ByRef NotaFiscalSaida As ClassesDeNegocio.NFSaida.NotaFiscalSaida, ByVal infoNotaFiscalServEletr As NotaFiscalServEletInfo)

        Try

            ' The key columns come from the invoice header, not from the incoming info, which ties
            ' the service invoice row to the invoice being built whatever keys the DTO carried.
            NotaFiscalSaida.NotaFiscalServEletr.Empresa_nfse = NotaFiscalSaida.xw.Empresa_nf
            NotaFiscalSaida.NotaFiscalServEletr.NumNf_nfse = NotaFiscalSaida.xw.Num_nf

            ' For string fields both Nothing and "" count as missing, so a CodVerificacao_nfse of
            ' "" is stored as a database null and never as an empty string.
            If String.IsNullOrEmpty(infoNotaFiscalServEletr.CodVerificacao_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.CodVerificacao_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.CodVerificacao_nfse = infoNotaFiscalServEletr.CodVerificacao_nfse
            End If

            If String.IsNullOrEmpty(infoNotaFiscalServEletr.NaturezaOperacao_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.NaturezaOperacao_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.NaturezaOperacao_nfse = infoNotaFiscalServEletr.NaturezaOperacao_nfse
            End If

            If String.IsNullOrEmpty(infoNotaFiscalServEletr.RegimeEspecialTributacao_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.RegimeEspecialTributacao_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.RegimeEspecialTributacao_nfse = infoNotaFiscalServEletr.RegimeEspecialTributacao_nfse
            End If

            ' Flag and numeric fields cannot be tested with IsNullOrEmpty, so the source's own
            ' null marker decides: a null source column nulls the target column, and otherwise the
            ' value is copied as is.
            If infoNotaFiscalServEletr.IsColumnNull(infoNotaFiscalServEletr.ColumnNames.OptanteSimplesNacional_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(NotaFiscalSaida.NotaFiscalServEletr.ColumnNames.OptanteSimplesNacional_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.OptanteSimplesNacional_nfse = infoNotaFiscalServEletr.OptanteSimplesNacional_nfse
            End If

            If infoNotaFiscalServEletr.IsColumnNull(infoNotaFiscalServEletr.ColumnNames.IncetivadorCultural_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(NotaFiscalSaida.NotaFiscalServEletr.ColumnNames.IncetivadorCultural_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.IncetivadorCultural_nfse = infoNotaFiscalServEletr.IncetivadorCultural_nfse
            End If

            If String.IsNullOrEmpty(infoNotaFiscalServEletr.CodTributacaoMunicipio_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.CodTributacaoMunicipio_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.CodTributacaoMunicipio_nfse = infoNotaFiscalServEletr.CodTributacaoMunicipio_nfse
            End If

            If String.IsNullOrEmpty(infoNotaFiscalServEletr.NumGuia_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.NumGuia_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.NumGuia_nfse = infoNotaFiscalServEletr.NumGuia_nfse
            End If

            If infoNotaFiscalServEletr.IsColumnNull(infoNotaFiscalServEletr.ColumnNames.DataQuitacaoGuia_nfse) Then
                ' Same null test as the fields around it, but the target column is cleared through
                ' SetColumnNull instead of SetColumnNullBase.
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNull(NotaFiscalSaida.NotaFiscalServEletr.ColumnNames.DataQuitacaoGuia_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.DataQuitacaoGuia_nfse = infoNotaFiscalServEletr.DataQuitacaoGuia_nfse
            End If

            If infoNotaFiscalServEletr.IsColumnNull(infoNotaFiscalServEletr.ColumnNames.EmpresaNfSub_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(NotaFiscalSaida.NotaFiscalServEletr.ColumnNames.EmpresaNfSub_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.EmpresaNfSub_nfse = infoNotaFiscalServEletr.EmpresaNfSub_nfse
            End If

            If infoNotaFiscalServEletr.IsColumnNull(infoNotaFiscalServEletr.ColumnNames.NumNfSub_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(NotaFiscalSaida.NotaFiscalServEletr.ColumnNames.NumNfSub_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.NumNfSub_nfse = infoNotaFiscalServEletr.NumNfSub_nfse
            End If

            If String.IsNullOrEmpty(infoNotaFiscalServEletr.CEIObra_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.CEIObra_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.CEIObra_nfse = infoNotaFiscalServEletr.CEIObra_nfse
            End If
            If String.IsNullOrEmpty(infoNotaFiscalServEletr.CodigoART_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.CodigoART_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.CodigoART_nfse = infoNotaFiscalServEletr.CodigoART_nfse
            End If

            If String.IsNullOrEmpty(infoNotaFiscalServEletr.MatriculaObraPrefeitura_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.MatriculaObraPrefeitura_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.MatriculaObraPrefeitura_nfse = infoNotaFiscalServEletr.MatriculaObraPrefeitura_nfse
            End If

            If String.IsNullOrEmpty(infoNotaFiscalServEletr.ChaveNFSe_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.ChaveNFSe_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.ChaveNFSe_nfse = infoNotaFiscalServEletr.ChaveNFSe_nfse
            End If

            ' AmbienteEmissao_nfse is copied with no null or empty check, so the target always
            ' receives whatever the source holds.
            NotaFiscalSaida.NotaFiscalServEletr.AmbienteEmissao_nfse = infoNotaFiscalServEletr.AmbienteEmissao_nfse

            ' The CBS fields come in pairs of a string code and a numeric companion, and each
            ' field of a pair is tested on its own, so a code can be stored while its number is
            ' null, or the reverse.
            If String.IsNullOrEmpty(infoNotaFiscalServEletr.STCBS_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.STCBS_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.STCBS_nfse = infoNotaFiscalServEletr.STCBS_nfse
            End If
            If infoNotaFiscalServEletr.IsColumnNull(infoNotaFiscalServEletr.ColumnNames.NumSTCBS_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.NumSTCBS_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.NumSTCBS_nfse = infoNotaFiscalServEletr.NumSTCBS_nfse
            End If

            If String.IsNullOrEmpty(infoNotaFiscalServEletr.ClassTribCBS_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.ClassTribCBS_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.ClassTribCBS_nfse = infoNotaFiscalServEletr.ClassTribCBS_nfse
            End If
            If infoNotaFiscalServEletr.IsColumnNull(infoNotaFiscalServEletr.ColumnNames.NumCTCBS_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.NumCTCBS_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.NumCTCBS_nfse = infoNotaFiscalServEletr.NumCTCBS_nfse
            End If

            ' The same paired handling repeats for the Reg variants of the CBS code and
            ' classification.
            If String.IsNullOrEmpty(infoNotaFiscalServEletr.STCBSReg_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.STCBSReg_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.STCBSReg_nfse = infoNotaFiscalServEletr.STCBSReg_nfse
            End If
            If infoNotaFiscalServEletr.IsColumnNull(infoNotaFiscalServEletr.ColumnNames.NumSTCBSReg_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.NumSTCBSReg_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.NumSTCBSReg_nfse = infoNotaFiscalServEletr.NumSTCBSReg_nfse
            End If

            If String.IsNullOrEmpty(infoNotaFiscalServEletr.ClassTribCBSReg_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.ClassTribCBSReg_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.ClassTribCBSReg_nfse = infoNotaFiscalServEletr.ClassTribCBSReg_nfse
            End If
            If infoNotaFiscalServEletr.IsColumnNull(infoNotaFiscalServEletr.ColumnNames.NumCTCBSReg_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.NumCTCBSReg_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.NumCTCBSReg_nfse = infoNotaFiscalServEletr.NumCTCBSReg_nfse
            End If

            ' Operation code and operation type are both nullable on the source and are nulled or
            ' copied with the same rule.
            If infoNotaFiscalServEletr.IsColumnNull(infoNotaFiscalServEletr.ColumnNames.CodigoTiop_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.CodigoTiop_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.CodigoTiop_nfse = infoNotaFiscalServEletr.CodigoTiop_nfse
            End If
            If infoNotaFiscalServEletr.IsColumnNull(infoNotaFiscalServEletr.ColumnNames.TipoOperacao_nfse) Then
                NotaFiscalSaida.NotaFiscalServEletr.SetColumnNullBase(infoNotaFiscalServEletr.ColumnNames.TipoOperacao_nfse)
            Else
                NotaFiscalSaida.NotaFiscalServEletr.TipoOperacao_nfse = infoNotaFiscalServEletr.TipoOperacao_nfse
            End If


        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact, so the
            ' caller sees where the mapping actually failed.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Creates a new referenced-invoice record rather than changing one on the invoice; its
    ''' sequence number comes from numeroItem, so the caller decides the numbering, and the
    ''' remaining fields are copied without any null handling.
    ''' </summary>
    Function TraduzirDTONotaFiscalReferenciada(ByVal infoNotaFiscalReferenciada As NotaFiscalReferenciadaInfo, ByRef NotaFiscalSaida As NotaFiscalSaida, ByVal numeroItem As Integer) As NotaFiscalReferenciadaSaida

        Dim NotaFiscalReferenciadaOUT As New NotaFiscalReferenciadaSaida

        Try

            NotaFiscalReferenciadaOUT.EmpresaNF_nfr = NotaFiscalSaida.xw.Empresa_nf
            NotaFiscalReferenciadaOUT.NumNF_nfr = NotaFiscalSaida.xw.Num_nf
            ' Num_nfr together with the two header keys identifies the row, so passing the same
            ' numeroItem twice for one invoice gives two records with the same key.
            NotaFiscalReferenciadaOUT.Num_nfr = numeroItem
            NotaFiscalReferenciadaOUT.EntSai_nfr = infoNotaFiscalReferenciada.EntSai_nfr
            NotaFiscalReferenciadaOUT.EmpresaNFRef_nfr = infoNotaFiscalReferenciada.EmpresaNFRef_nfr
            NotaFiscalReferenciadaOUT.NumNFRef_nfr = infoNotaFiscalReferenciada.NumNFRef_nfr

            ' The result is returned by assigning to the function name; when an exception occurs
            ' it is rethrown before this point, so no partial record reaches the caller.
            TraduzirDTONotaFiscalReferenciada = NotaFiscalReferenciadaOUT

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds a new XML authorization record in the same way as the referenced-invoice mapping:
    ''' header keys from xw, sequence number from numeroItem, and person, registering user and
    ''' registration date copied straight from the source.
    ''' </summary>
    Function TraduzirDTOAutorizacaoXML(ByVal infoAutorizacaoXML As NotaFiscalAutorizacaoXMLInfo, ByRef NotaFiscalSaida As NotaFiscalSaida, ByVal numeroItem As Integer) As NotaFiscalAutorizacaoXMLSaida

        Dim notafiscalautorizacaoxmlOUT As New NotaFiscalAutorizacaoXMLSaida

        Try

            notafiscalautorizacaoxmlOUT.EmpresaNF_nfax = NotaFiscalSaida.xw.Empresa_nf
            notafiscalautorizacaoxmlOUT.NumNF_nfax = NotaFiscalSaida.xw.Num_nf
            notafiscalautorizacaoxmlOUT.Num_nfax = numeroItem
            notafiscalautorizacaoxmlOUT.CodPes_nfax = infoAutorizacaoXML.CodPes_nfax
            notafiscalautorizacaoxmlOUT.UsrCad_nfax = infoAutorizacaoXML.UsrCad_nfax
            notafiscalautorizacaoxmlOUT.DataCad_nfax = infoAutorizacaoXML.DataCad_nfax

            TraduzirDTOAutorizacaoXML = notafiscalautorizacaoxmlOUT

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds a new extra-information line keyed by the invoice header.
    ''' </summary>
    Function TraduzirDTONotaFiscalOutrasInfo(ByVal OutrasInfo As NotasFiscaisOutrasInfInfo, ByRef NotaFiscalSaida As NotaFiscalSaida, ByVal NumeroItem As Integer) As NotasFiscaisOutrasInfo

        Dim NotasFiscaisOutrasInfoOut As New NotasFiscaisOutrasInfo

        Try

            NotasFiscaisOutrasInfoOut.Empresa_nfoi = NotaFiscalSaida.xw.Empresa_nf
            NotasFiscaisOutrasInfoOut.NumNf_nfoi = NotaFiscalSaida.xw.Num_nf

            ' The line number is taken from the source record's own Num_nfoi.
            NotasFiscaisOutrasInfoOut.Num_nfoi = OutrasInfo.Num_nfoi

            ' An empty or missing description is stored as a null column, so a blank line is saved
            ' with no text at all rather than with "".
            If String.IsNullOrEmpty(OutrasInfo.Descr_nfoi) Then
                NotasFiscaisOutrasInfoOut.SetColumnNullBase(NotasFiscaisOutrasInfoOut.ColumnNames.Descr_nfoi)
            Else
                NotasFiscaisOutrasInfoOut.Descr_nfoi = OutrasInfo.Descr_nfoi
            End If

            TraduzirDTONotaFiscalOutrasInfo = NotasFiscaisOutrasInfoOut

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds one address entry from the company's registration data and appends it to DTONFSaida;
    ''' each call adds one more address, so calling twice with the same company gives two entries.
    ''' </summary>
    Public Sub PreencherDTOEnderecos(ByRef DTONFSaida As DTONotaFiscalSaida, ByVal codigoEmpresa As Integer, ByVal tipoEndereco As Byte)

        Dim gerEmpresa As New Talledex.UAU.Comp.GerEmpresas
        Dim rsEmpresa As UAUADODB.Recordset
        Dim gerLocalidade As New Talledex.UAU.Comp.GerLocalidade
        Dim enderecoOut As NotaFiscalEnderecoInfoExt

        Try

            enderecoOut = New NotaFiscalEnderecoInfoExt

            ' Every field below is read by name from the current row of this recordset.
            rsEmpresa = gerEmpresa.ConsultarEmpresaNotaFiscal(codigoEmpresa)

            With enderecoOut
                ' Only the values 0 and 2 set Tipo_NfEnd; for any other tipoEndereco, 1 for
                ' example, the field keeps the default of the new object.
                Select Case tipoEndereco
                    Case 0 : .Tipo_NfEnd = tipoEndereco
                    Case 2 : .Tipo_NfEnd = tipoEndereco
                End Select
                ' Concatenating with "" is the usual way to turn a database null into an empty
                ' string, so UF and CodIBGE are never null here; at worst they are "".
                .UFFornecedor = rsEmpresa.Fields("UF").Value & ""
                .CodIBGE = rsEmpresa.Fields("CodIBGE").Value & ""
                ' AndAlso stops evaluation before the comparison when the field is DBNull. A
                ' neighbourhood number of 0 or less is treated like a missing one, so a value of 0
                ' is stored as null rather than as 0.
                If Not IsDBNull(rsEmpresa.Fields("NumBairro").Value) AndAlso
                   rsEmpresa.Fields("NumBairro").Value > 0 Then
                    .NumBrrLogBrr_NfEnd = rsEmpresa.Fields("NumBairro").Value
                Else
                    .SetColumnNullBase(.ColumnNames.NumBrrLogBrr_NfEnd)
                End If
                ' The street number follows the same rule: it is stored only when present and
                ' greater than zero, and otherwise the column is nulled.
                If Not IsDBNull(rsEmpresa.Fields("NumLogradouro").Value) AndAlso
                   rsEmpresa.Fields("NumLogradouro").Value > 0 Then
                    .NumLogrLogBrr_NfEnd = rsEmpresa.Fields("NumLogradouro").Value
                Else
                    .SetColumnNullBase(.ColumnNames.NumLogrLogBrr_NfEnd)
                End If

                ' The address number, complement, CNPJ and both registrations use the same test:
                ' after the null-to-empty conversion, an empty text nulls the column and any other
                ' text is stored.
                If rsEmpresa.Fields("NumEndereco").Value & "" <> "" Then
                    .NumEnd_NfEnd = rsEmpresa.Fields("NumEndereco").Value & ""
                Else
                    .SetColumnNullBase(.ColumnNames.NumEnd_NfEnd)
                End If

                If rsEmpresa.Fields("Complemento").Value & "" <> "" Then
                    .Compl_NfEnd = rsEmpresa.Fields("Complemento").Value & ""
                Else
                    .SetColumnNullBase(.ColumnNames.Compl_NfEnd)
                End If

                ' TipoPes is assigned straight from the field with no null or empty check.
                .TipoPes_NfEnd = rsEmpresa.Fields("TipoPes").Value

                If rsEmpresa.Fields("CNPJ").Value & "" <> "" Then
                    .CNPJ_NfEnd = rsEmpresa.Fields("CNPJ").Value & ""
                Else
                    .SetColumnNullBase(.ColumnNames.CNPJ_NfEnd)
                End If

                If rsEmpresa.Fields("InscEstadual").Value & "" <> "" Then
                    .InscrEst_NfEnd = rsEmpresa.Fields("InscEstadual").Value & ""
                Else
                    .SetColumnNullBase(.ColumnNames.InscrEst_NfEnd)
                End If

                If rsEmpresa.Fields("InscMunicipal").Value & "" <> "" Then
                    .InscrMunic_NfEnd = rsEmpresa.Fields("InscMunicipal").Value & ""
                Else
                    .SetColumnNullBase(.ColumnNames.InscrMunic_NfEnd)
                End If

                ' An address taken from the company record is always marked as not foreign. The
                ' emission environment is looked up from the company's city code through
                ' GerLocalidade.
                .Estrangeiro_NfEnd = False
                .AmbienteEmissaoNFSe = gerLocalidade.ConsultarAmbienteEmissaoNFSeCidade(rsEmpresa.Fields("CodigoCidade").Value)

                ' The address is added to the DTO only after all of its fields are set; any
                ' exception above leaves the DTO without this entry.
                DTONFSaida.AddEnderecosNF(enderecoOut)
            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#End Region

End Class
