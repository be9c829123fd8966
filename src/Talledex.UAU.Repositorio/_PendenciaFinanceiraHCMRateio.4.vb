''' <summary>
''' Objeto de negócio _PendenciaFinanceiraHCMRateio (pfhr_000)
''' </summary>
Partial Public MustInherit Class _PendenciaFinanceiraHCMRateio
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Construtores"
#End Region

#Region "Propriedades Mapeadas"
#If False Then
    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: Num_pfhr - Pendencia Financeira HCM - Aprovação Rateio (INT)
    ''' </summary>
    Public Overridable Property Num_pfhr As Integer

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: NumPfh_pfhr - Pendencia Financeira HCM (INT)
    ''' </summary>
    Public Overridable Property NumPfh_pfhr As Integer

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: DhiPen_pfhr - Data Hora Inclusão Pendência (NUMERIC)
    ''' </summary>
    Public Overridable Property DhiPen_pfhr As Double

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: TipTit_pfhr - Tipo de Titulo (VARCHAR)
    ''' </summary>
    Public Overridable Property TipTit_pfhr As String

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: CodFor_pfhr - Codigo Fornecedor (INT)
    ''' </summary>
    Public Overridable Property CodFor_pfhr As Integer

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: CodRat_pfhr - Codigo Rateio (INT)
    ''' </summary>
    Public Overridable Property CodRat_pfhr As Integer

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: CodCcu_pfhr - Códido Centro Custo (VARCHAR)
    ''' </summary>
    Public Overridable Property CodCcu_pfhr As String

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: CodPrj_pfhr - Codigo Projeto (INT)
    ''' </summary>
    Public Overridable Property CodPrj_pfhr As Integer

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: CodFas_pfhr - Codigo da Fase (SMALLINT)
    ''' </summary>
    Public Overridable Property CodFas_pfhr As Short

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: CodRed_pfhr - Codigo da Rede (INT)
    ''' </summary>
    Public Overridable Property CodRed_pfhr As Integer

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: CtaFin_pfhr - Conta Financeira (INT)
    ''' </summary>
    Public Overridable Property CtaFin_pfhr As Integer

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: TipTis_pfhr - Tipo de Titulo Imposto (VARCHAR)
    ''' </summary>
    Public Overridable Property TipTis_pfhr As String

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: CodCif_pfhr - Codigo Tipo de Cifop (SMALLINT)
    ''' </summary>
    Public Overridable Property CodCif_pfhr As Short

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: CodTrs_pfhr - Codigo Tipo de Gasto (CURSINDIS) (VARCHAR)
    ''' </summary>
    Public Overridable Property CodTrs_pfhr As String

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: SerNfi_pfhr - Serie Nota (VARCHAR)
    ''' </summary>
    Public Overridable Property SerNfi_pfhr As String

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: VncTit_pfhr - Data Vencimento (DATETIME)
    ''' </summary>
    Public Overridable Property VncTit_pfhr As System.DateTime

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: TipCol_pfhr - Tipo de Colaborador (SMALLINT)
    ''' </summary>
    Public Overridable Property TipCol_pfhr As Short

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: NumCad_pfhr - Numero do Cadastro (INT)
    ''' </summary>
    Public Overridable Property NumCad_pfhr As Integer

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: CodCal_pfhr - Codigo Calendario (INT)
    ''' </summary>
    Public Overridable Property CodCal_pfhr As Integer

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: IniPer_pfhr - Inicio do Periodo (DATETIME)
    ''' </summary>
    Public Overridable Property IniPer_pfhr As System.DateTime

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: IniFer_pfhr - Inicio das Ferias (DATETIME)
    ''' </summary>
    Public Overridable Property IniFer_pfhr As System.DateTime

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: DatDem_pfhr - Data Demissão (DATETIME)
    ''' </summary>
    Public Overridable Property DatDem_pfhr As System.DateTime

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: CodDep_pfhr - Codigo da Dependencia (SMALLINT)
    ''' </summary>
    Public Overridable Property CodDep_pfhr As Short

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: CodSin_pfhr - Codigo do Sindicato (SMALLINT)
    ''' </summary>
    Public Overridable Property CodSin_pfhr As Short

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: RatGps_pfhr - Rateio GPS (INT)
    ''' </summary>
    Public Overridable Property RatGps_pfhr As Integer

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: StsOpr_pfhr - Status Operação (VARCHAR)
    ''' </summary>
    Public Overridable Property StsOpr_pfhr As String

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: TipAgr_pfhr - Tipo de Agregação (VARCHAR)
    ''' </summary>
    Public Overridable Property TipAgr_pfhr As String

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: CodNtg_pfhr - Codigo da Natureza da Operação (SMALLINT)
    ''' </summary>
    Public Overridable Property CodNtg_pfhr As Short

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: ValRat_pfhr - Valor Rateio (DOUBLE)
    ''' </summary>
    Public Overridable Property ValRat_pfhr As Double

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: NumTit_pfhr - Numero do Titulo (VARCHAR)
    ''' </summary>
    Public Overridable Property NumTit_pfhr As String

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: OriGps_pfhr - Origem de Pagamento GPS (SMALLINT)
    ''' </summary>
    Public Overridable Property OriGps_pfhr As Short

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: CodOem_pfhr - Modelo Organizacional Empresas (INT)
    ''' </summary>
    Public Overridable Property CodOem_pfhr As Integer

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: DatEnt_pfhr - Data de Entrada (DATETIME)
    ''' </summary>
    Public Overridable Property DatEnt_pfhr As System.DateTime

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: DatEmi_pfhr - Data de Emissão do Titulo (DATETIME)
    ''' </summary>
    Public Overridable Property DatEmi_pfhr As System.DateTime

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: ModPag_pfhr - Modalidade de Pagamento (VARCHAR)
    ''' </summary>
    Public Overridable Property ModPag_pfhr As String

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: FilSap_pfhr - Filial SAP (INT)
    ''' </summary>
    Public Overridable Property FilSap_pfhr As Integer

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: TipCif_pfhr - Tipo de Codigo Cifops (SMALLINT)
    ''' </summary>
    Public Overridable Property TipCif_pfhr As Short

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: CodUsu_pfhr - Código do Usuário (BIGINT)
    ''' </summary>
    Public Overridable Property CodUsu_pfhr As Long

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: UsrCad_pfhr - Usuario Cadastro (VARCHAR)
    ''' </summary>
    Public Overridable Property UsrCad_pfhr As String

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: DtCad_pfhr - Data de Cadastro (DATETIME)
    ''' </summary>
    Public Overridable Property DtCad_pfhr As System.DateTime

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: Status_pfhr - Status (TINYINT)
    ''' </summary>
    Public Overridable Property Status_pfhr As Byte

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: LogErros_pfhr - Log de Erros (TEXT)
    ''' </summary>
    Public Overridable Property LogErros_pfhr As String

    ''' <summary>
    ''' Tabela: pfhr_000 - Coluna: Anexos_pfhr - Anexos (TINYINT)
    ''' </summary>
    Public Overridable Property Anexos_pfhr As Byte

#End If
#End Region

#Region "Métodos Auxiliares"
    ''' <summary>
    ''' Copies the current row of the default view into a new PendenciaFinanceiraHCMRateioInfo.
    ''' Mandatory columns are copied as they are. Each optional column is copied only when it is not
    ''' null. A null column leaves the info property at its type default (0, Nothing or
    ''' DateTime.MinValue), so a caller cannot tell it apart from a stored zero or an unset value.
    ''' </summary>
    Public Function GetInfoData() As PendenciaFinanceiraHCMRateioInfo
        Dim info As PendenciaFinanceiraHCMRateioInfo = New PendenciaFinanceiraHCMRateioInfo()
        With Me

            ' EOF or BOF is true when the view has no current row. In that case no column is
            ' read and the returned info keeps every default.
            If Not (.DefaultView.EOF OrElse .DefaultView.BOF) Then
                ' Num_pfhr through CtaFin_pfhr have no null test and are treated as always holding
                ' a value. Making one of them optional needs an IsColumnNull branch like those
                ' below.
                info.Num_pfhr = .Num_pfhr
                info.NumPfh_pfhr = .NumPfh_pfhr
                info.DhiPen_pfhr = .DhiPen_pfhr
                info.TipTit_pfhr = .TipTit_pfhr
                info.CodFor_pfhr = .CodFor_pfhr
                info.CodRat_pfhr = .CodRat_pfhr
                info.CodCcu_pfhr = .CodCcu_pfhr
                info.CodPrj_pfhr = .CodPrj_pfhr
                info.CodFas_pfhr = .CodFas_pfhr
                info.CodRed_pfhr = .CodRed_pfhr
                info.CtaFin_pfhr = .CtaFin_pfhr
                ' This pattern repeats for every optional column. The test is by name, so the
                ' string must match the column name exactly. On null, nothing is assigned to info
                ' for that column.
                If Not .IsColumnNull("TipTis_pfhr") Then
                    info.TipTis_pfhr = .TipTis_pfhr
                End If
                If Not .IsColumnNull("CodCif_pfhr") Then
                    info.CodCif_pfhr = .CodCif_pfhr
                End If
                If Not .IsColumnNull("CodTrs_pfhr") Then
                    info.CodTrs_pfhr = .CodTrs_pfhr
                End If
                If Not .IsColumnNull("SerNfi_pfhr") Then
                    info.SerNfi_pfhr = .SerNfi_pfhr
                End If
                ' For the DATETIME columns (VncTit, IniPer, IniFer, DatDem, DatEnt, DatEmi), a
                ' null leaves info at DateTime.MinValue, 1/1/0001 00:00:00.
                If Not .IsColumnNull("VncTit_pfhr") Then
                    info.VncTit_pfhr = .VncTit_pfhr
                End If
                If Not .IsColumnNull("TipCol_pfhr") Then
                    info.TipCol_pfhr = .TipCol_pfhr
                End If
                If Not .IsColumnNull("NumCad_pfhr") Then
                    info.NumCad_pfhr = .NumCad_pfhr
                End If
                If Not .IsColumnNull("CodCal_pfhr") Then
                    info.CodCal_pfhr = .CodCal_pfhr
                End If
                If Not .IsColumnNull("IniPer_pfhr") Then
                    info.IniPer_pfhr = .IniPer_pfhr
                End If
                If Not .IsColumnNull("IniFer_pfhr") Then
                    info.IniFer_pfhr = .IniFer_pfhr
                End If
                If Not .IsColumnNull("DatDem_pfhr") Then
                    info.DatDem_pfhr = .DatDem_pfhr
                End If
                If Not .IsColumnNull("CodDep_pfhr") Then
                    info.CodDep_pfhr = .CodDep_pfhr
                End If
                If Not .IsColumnNull("CodSin_pfhr") Then
                    info.CodSin_pfhr = .CodSin_pfhr
                End If
                If Not .IsColumnNull("RatGps_pfhr") Then
                    info.RatGps_pfhr = .RatGps_pfhr
                End If
                If Not .IsColumnNull("StsOpr_pfhr") Then
                    info.StsOpr_pfhr = .StsOpr_pfhr
                End If
                If Not .IsColumnNull("TipAgr_pfhr") Then
                    info.TipAgr_pfhr = .TipAgr_pfhr
                End If
                If Not .IsColumnNull("CodNtg_pfhr") Then
                    info.CodNtg_pfhr = .CodNtg_pfhr
                End If
                ' A null ValRat_pfhr leaves info.ValRat_pfhr at 0.0, the same as a stored zero
                ' amount.
                If Not .IsColumnNull("ValRat_pfhr") Then
                    info.ValRat_pfhr = .ValRat_pfhr
                End If
                If Not .IsColumnNull("NumTit_pfhr") Then
                    info.NumTit_pfhr = .NumTit_pfhr
                End If
                If Not .IsColumnNull("OriGps_pfhr") Then
                    info.OriGps_pfhr = .OriGps_pfhr
                End If
                If Not .IsColumnNull("CodOem_pfhr") Then
                    info.CodOem_pfhr = .CodOem_pfhr
                End If
                If Not .IsColumnNull("DatEnt_pfhr") Then
                    info.DatEnt_pfhr = .DatEnt_pfhr
                End If
                If Not .IsColumnNull("DatEmi_pfhr") Then
                    info.DatEmi_pfhr = .DatEmi_pfhr
                End If
                If Not .IsColumnNull("ModPag_pfhr") Then
                    info.ModPag_pfhr = .ModPag_pfhr
                End If
                If Not .IsColumnNull("FilSap_pfhr") Then
                    info.FilSap_pfhr = .FilSap_pfhr
                End If
                ' TipCif_pfhr is copied without a null test, while CodCif_pfhr above has one. Keep
                ' that difference in mind when changing the nullability of either column.
                info.TipCif_pfhr = .TipCif_pfhr
                If Not .IsColumnNull("CodUsu_pfhr") Then
                    info.CodUsu_pfhr = .CodUsu_pfhr
                End If
                ' UsrCad_pfhr, DtCad_pfhr and Status_pfhr are copied without a null test, like the
                ' first group.
                info.UsrCad_pfhr = .UsrCad_pfhr
                info.DtCad_pfhr = .DtCad_pfhr
                info.Status_pfhr = .Status_pfhr
                ' LogErros_pfhr maps to a TEXT column. On null, info.LogErros_pfhr stays Nothing
                ' rather than an empty string.
                If Not .IsColumnNull("LogErros_pfhr") Then
                    info.LogErros_pfhr = .LogErros_pfhr
                End If
                ' Anexos_pfhr is a TINYINT held as Byte, range 0 to 255. A null leaves 0.
                If Not .IsColumnNull("Anexos_pfhr") Then
                    info.Anexos_pfhr = .Anexos_pfhr
                End If
            End If
        End With
        ' Never returns Nothing. With no current row it yields an info object holding only
        ' defaults.
        Return info
    End Function

#End Region

End Class
