' Copies one row of a result set into a RecebidasInfo object, and supplies typed ADODB parameter
' objects for the same columns. GetInfoData reads the row that DefaultView is currently on,
' through the class's own per-column properties, and uses IsColumnNull to decide which members to
' fill. Both come from the SqlClientEntity base or from other parts of this partial class. The
' caller must position DefaultView on the wanted row before calling GetInfoData, because the
' method reads only the current row and never moves the cursor. The nested Parameters class is a
' stateless set of shared properties. Each one builds a parameter named "@" plus the column name,
' with a fixed data type and a size or pair of numbers.
Partial Public MustInherit Class _Recebidas
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Builds its result in one pass over the current row, assigning member by member in a fixed
    ''' order. The order has no effect on the values, since each assignment reads one column and
    ''' writes one member. Columns fall into two groups: some are checked with IsColumnNull first,
    ''' and the rest are read straight from the property. A caller that wants several rows must move
    ''' DefaultView between calls and call GetInfoData once per row. Each call gives a separate
    ''' RecebidasInfo for the row that was current at that moment.
    ''' </summary>
    Public Function GetInfoData() As RecebidasInfo
        ' The object is created before the row check so that the with-row and no-row paths return
        ' the same variable. That way the method has a single Return.
        Dim objRecebidas As New RecebidasInfo
        ' The block is skipped when EOF or BOF is true, which ADO reports when there is no current
        ' row. That includes a cursor past the last row of a non-empty recordset.
        If DefaultView.EOF = False AndAlso DefaultView.BOF = False Then
            ' ADO raises an error when field values are read with no current row, so the EOF/BOF
            ' test must come before every read below. These first seven assignments have no
            ' IsColumnNull guard. For a null value here, the result is whatever the matching
            ' property getter returns, not the initial value of the member.
            objRecebidas.Empresa_rec = Me.Empresa_rec
            objRecebidas.NumVend_Rec = Me.NumVend_Rec
            objRecebidas.Obra_Rec = Me.Obra_Rec
            objRecebidas.NumParc_Rec = Me.NumParc_Rec
            objRecebidas.ParcType_Rec = Me.ParcType_Rec
            objRecebidas.Tipo_Rec = Me.Tipo_Rec
            objRecebidas.NumParcGer_Rec = Me.NumParcGer_Rec
            ' When a column is null, the matching member of the returned object keeps whatever
            ' value New RecebidasInfo gave it. Every IsColumnNull check below works the same way,
            ' and the string passed must match the column name exactly.
            If Not IsColumnNull("NumReceb_Rec") Then
                ' For example, take a row where NumReceb_Rec is null and Valor_Rec holds 150.5.
                ' The returned object keeps its initial NumReceb_Rec and gets Valor_Rec = 150.5.
                ' The two members are decided separately, so one null column never blocks the
                ' others.
                objRecebidas.NumReceb_Rec = Me.NumReceb_Rec
            End If
            If Not IsColumnNull("Data_Rec") Then
                ' Data_Rec and the other date columns read below are guarded in the same way, with
                ' DataCad_Rec and DtJurosComJuros_Rec as the exceptions. On a null date, the
                ' member keeps whatever date value RecebidasInfo starts with, and the database
                ' null is not passed on.
                objRecebidas.Data_Rec = Me.Data_Rec
            End If
            If Not IsColumnNull("PorcentVl_Rec") Then
                ' The PorcentVl_Rec column is passed as a parameter with 18 and 15 rather than the
                ' 18 and 6 used for most amount columns. Here it is copied like any other guarded
                ' member.
                objRecebidas.PorcentVl_Rec = Me.PorcentVl_Rec
            End If
            If Not IsColumnNull("Valor_Rec") Then
                objRecebidas.Valor_Rec = Me.Valor_Rec
            End If
            If Not IsColumnNull("ValorConf_Rec") Then
                objRecebidas.ValorConf_Rec = Me.ValorConf_Rec
            End If
            If Not IsColumnNull("VlCorrecao_Rec") Then
                objRecebidas.VlCorrecao_Rec = Me.VlCorrecao_Rec
            End If
            If Not IsColumnNull("VlCorrecaoConf_Rec") Then
                objRecebidas.VlCorrecaoConf_Rec = Me.VlCorrecaoConf_Rec
            End If
            If Not IsColumnNull("VlMulta_Rec") Then
                objRecebidas.VlMulta_Rec = Me.VlMulta_Rec
            End If
            If Not IsColumnNull("VlMultaConf_Rec") Then
                objRecebidas.VlMultaConf_Rec = Me.VlMultaConf_Rec
            End If
            If Not IsColumnNull("VlJurosParc_Rec") Then
                objRecebidas.VlJurosParc_Rec = Me.VlJurosParc_Rec
            End If
            If Not IsColumnNull("VlJurosParcConf_Rec") Then
                objRecebidas.VlJurosParcConf_Rec = Me.VlJurosParcConf_Rec
            End If
            If Not IsColumnNull("VlJuros_Rec") Then
                objRecebidas.VlJuros_Rec = Me.VlJuros_Rec
            End If
            If Not IsColumnNull("VlJurosConf_Rec") Then
                objRecebidas.VlJurosConf_Rec = Me.VlJurosConf_Rec
            End If
            If Not IsColumnNull("VlDesconto_Rec") Then
                objRecebidas.VlDesconto_Rec = Me.VlDesconto_Rec
            End If
            If Not IsColumnNull("VlDescontoConf_Rec") Then
                objRecebidas.VlDescontoConf_Rec = Me.VlDescontoConf_Rec
            End If
            If Not IsColumnNull("VlAcresConf_Rec") Then
                objRecebidas.VlAcresConf_Rec = Me.VlAcresConf_Rec
            End If
            If Not IsColumnNull("VlAcres_Rec") Then
                objRecebidas.VlAcres_Rec = Me.VlAcres_Rec
            End If
            If Not IsColumnNull("Status_Rec") Then
                objRecebidas.Status_Rec = Me.Status_Rec
            End If
            If Not IsColumnNull("User_Rec") Then
                objRecebidas.User_Rec = Me.User_Rec
            End If
            If Not IsColumnNull("UserDesc_Rec") Then
                objRecebidas.UserDesc_Rec = Me.UserDesc_Rec
            End If
            If Not IsColumnNull("OrigParc_Rec") Then
                objRecebidas.OrigParc_Rec = Me.OrigParc_Rec
            End If
            If Not IsColumnNull("DataVenci_Rec") Then
                objRecebidas.DataVenci_Rec = Me.DataVenci_Rec
            End If
            If Not IsColumnNull("Cliente_Rec") Then
                objRecebidas.Cliente_Rec = Me.Cliente_Rec
            End If
            ' EParte_Rec sits among guarded members but is read directly. If this line is wrapped
            ' in an IsColumnNull check, the null case changes: the member would keep its initial
            ' value instead of taking whatever the property getter yields.
            objRecebidas.EParte_Rec = Me.EParte_Rec
            If Not IsColumnNull("JurosParc_Rec") Then
                objRecebidas.JurosParc_Rec = Me.JurosParc_Rec
            End If
            If Not IsColumnNull("ComoParc_Rec") Then
                objRecebidas.ComoParc_Rec = Me.ComoParc_Rec
            End If
            If Not IsColumnNull("IdxReaj_Rec") Then
                objRecebidas.IdxReaj_Rec = Me.IdxReaj_Rec
            End If
            If Not IsColumnNull("AmortParc_Rec") Then
                objRecebidas.AmortParc_Rec = Me.AmortParc_Rec
            End If
            If Not IsColumnNull("BegEndParc_Rec") Then
                objRecebidas.BegEndParc_Rec = Me.BegEndParc_Rec
            End If
            If Not IsColumnNull("DtIdxParc_Rec") Then
                objRecebidas.DtIdxParc_Rec = Me.DtIdxParc_Rec
            End If
            If Not IsColumnNull("DtJurParc_Rec") Then
                objRecebidas.DtJurParc_Rec = Me.DtJurParc_Rec
            End If
            If Not IsColumnNull("Cap_Rec") Then
                objRecebidas.Cap_Rec = Me.Cap_Rec
            End If
            If Not IsColumnNull("TotParc_Rec") Then
                objRecebidas.TotParc_Rec = Me.TotParc_Rec
            End If
            If Not IsColumnNull("DtParc_Rec") Then
                objRecebidas.DtParc_Rec = Me.DtParc_Rec
            End If
            If Not IsColumnNull("ValorResiduo_Rec") Then
                objRecebidas.ValorResiduo_Rec = Me.ValorResiduo_Rec
            End If
            ' GrupoIdx_Rec is read without a guard, while GrupoParc_Rec on the next line is
            ' guarded. A row with both columns null is therefore handled differently for the two
            ' members.
            objRecebidas.GrupoIdx_Rec = Me.GrupoIdx_Rec
            If Not IsColumnNull("GrupoParc_Rec") Then
                objRecebidas.GrupoParc_Rec = Me.GrupoParc_Rec
            End If
            If Not IsColumnNull("DtCalReaj_Rec") Then
                objRecebidas.DtCalReaj_Rec = Me.DtCalReaj_Rec
            End If
            ' This starts a run of direct reads covering VlrDescAdiant_Rec, the VlCorrecaoAtr pair
            ' and the Cap columns through CapDesconto_Rec. None of them goes through IsColumnNull,
            ' so the null behavior of each depends on its property getter.
            objRecebidas.VlrDescAdiant_Rec = Me.VlrDescAdiant_Rec
            objRecebidas.VlCorrecaoAtrConf_Rec = Me.VlCorrecaoAtrConf_Rec
            objRecebidas.VlCorrecaoAtr_Rec = Me.VlCorrecaoAtr_Rec
            objRecebidas.CapCorrecaoAtr_Rec = Me.CapCorrecaoAtr_Rec
            objRecebidas.CapJuros_Rec = Me.CapJuros_Rec
            objRecebidas.CapCorrecao_Rec = Me.CapCorrecao_Rec
            objRecebidas.CapMulta_Rec = Me.CapMulta_Rec
            objRecebidas.CapJurosAtr_Rec = Me.CapJurosAtr_Rec
            objRecebidas.CapAcrescimo_Rec = Me.CapAcrescimo_Rec
            objRecebidas.CapDesconto_Rec = Me.CapDesconto_Rec
            If Not IsColumnNull("Anexos_Rec") Then
                ' Anexos_Rec is guarded, unlike the Cap members on either side of it. Its
                ' parameter type below is TinyInt rather than the VarChar 30 used by the Cap
                ' columns.
                objRecebidas.Anexos_Rec = Me.Anexos_Rec
            End If
            ' CapDescontoAntec_Rec and the four Emb amount members that follow are copied
            ' directly, with no null check.
            objRecebidas.CapDescontoAntec_Rec = Me.CapDescontoAntec_Rec
            objRecebidas.VlJurosParcEmb_Rec = Me.VlJurosParcEmb_Rec
            objRecebidas.VlJurosParcEmbConf_Rec = Me.VlJurosParcEmbConf_Rec
            objRecebidas.VlCorrecaoEmb_Rec = Me.VlCorrecaoEmb_Rec
            objRecebidas.VlCorrecaoEmbConf_Rec = Me.VlCorrecaoEmbConf_Rec
            If Not IsColumnNull("CapTaxaBol_Rec") Then
                ' CapTaxaBol_Rec is guarded, but the VlTaxaBol_Rec and VlTaxaBolConf_Rec amounts
                ' right after it are not. A row may therefore bring in the two amounts while the
                ' Cap member keeps its initial value.
                objRecebidas.CapTaxaBol_Rec = Me.CapTaxaBol_Rec
            End If
            objRecebidas.VlTaxaBol_Rec = Me.VlTaxaBol_Rec
            objRecebidas.VlTaxaBolConf_Rec = Me.VlTaxaBolConf_Rec
            If Not IsColumnNull("NumCtp_Rec") Then
                ' NumCtp_Rec is the last column that also has a property in the Parameters class
                ' below. The Parameters properties follow this method's column order from
                ' Empresa_rec up to this point.
                objRecebidas.NumCtp_Rec = Me.NumCtp_Rec
            End If
            If Not IsColumnNull("OrigemCusta_Rec") Then
                objRecebidas.OrigemCusta_Rec = Me.OrigemCusta_Rec
            End If
            If Not IsColumnNull("CobrarMulta_rec") Then
                ' Only CobrarMulta_rec among the Cobrar members is guarded. The other Cobrar
                ' members that follow are read directly.
                objRecebidas.CobrarMulta_rec = Me.CobrarMulta_rec
            End If
            ' This begins a run of direct reads that lasts through DtJurosComJuros_Rec. It covers
            ' the remaining Cobrar flags, RepassarLocador_rec, the discount amount pairs,
            ' CapDescontoCusta_rec, TotParcGrupo_rec and two dates.
            objRecebidas.CobrarJurosAtr_rec = Me.CobrarJurosAtr_rec
            objRecebidas.CobrarTxAdm_rec = Me.CobrarTxAdm_rec
            objRecebidas.CobrarImposto_rec = Me.CobrarImposto_rec
            objRecebidas.CobrarCorrecao_rec = Me.CobrarCorrecao_rec
            objRecebidas.CobrarCPMF_rec = Me.CobrarCPMF_rec
            objRecebidas.RepassarLocador_rec = Me.RepassarLocador_rec
            objRecebidas.ValDescontoCusta_rec = Me.ValDescontoCusta_rec
            objRecebidas.ValDescontoCustaConf_rec = Me.ValDescontoCustaConf_rec
            objRecebidas.CapDescontoCusta_rec = Me.CapDescontoCusta_rec
            objRecebidas.ValDescontoImposto_rec = Me.ValDescontoImposto_rec
            objRecebidas.ValDescontoImpostoConf_rec = Me.ValDescontoImpostoConf_rec
            objRecebidas.TotParcGrupo_rec = Me.TotParcGrupo_rec
            ' DataCad_Rec and DtJurosComJuros_Rec are dates read without a guard, unlike the
            ' guarded dates such as Data_Rec and DataVenci_Rec.
            objRecebidas.DataCad_Rec = Me.DataCad_Rec
            objRecebidas.DtJurosComJuros_Rec = Me.DtJurosComJuros_Rec
            If Not IsColumnNull("Obs_rec") Then
                ' Obs_rec and DataIniPeriodoAluguel_rec go back to the guarded pattern. A null in
                ' either leaves the initial value of its member.
                objRecebidas.Obs_rec = Me.Obs_rec
            End If
            If Not IsColumnNull("DataIniPeriodoAluguel_rec") Then
                objRecebidas.DataIniPeriodoAluguel_rec = Me.DataIniPeriodoAluguel_rec
            End If
            ' CapRepasse_Rec is read directly between two guarded blocks.
            objRecebidas.CapRepasse_Rec = Me.CapRepasse_Rec
            If Not IsColumnNull("NumeroBanco_rec") Then
                ' NumeroBanco_rec, ContaBanco_rec and NumPcb_rec are each guarded on their own.
                ' Any subset of the three can be filled from one row.
                objRecebidas.NumeroBanco_rec = Me.NumeroBanco_rec
            End If
            If Not IsColumnNull("ContaBanco_rec") Then
                objRecebidas.ContaBanco_rec = Me.ContaBanco_rec
            End If
            If Not IsColumnNull("NumPcb_rec") Then
                objRecebidas.NumPcb_rec = Me.NumPcb_rec
            End If
            If Not IsColumnNull("DataSegJuros_rec") Then
                objRecebidas.DataSegJuros_rec = Me.DataSegJuros_rec
            End If
            If Not IsColumnNull("PorcSegJuros_rec") Then
                objRecebidas.PorcSegJuros_rec = Me.PorcSegJuros_rec
            End If
            ' CarenciaAtraso_rec, CarenciaAtrasoCorrecao_rec and CobrarJurosProRata_rec are read
            ' without guards, between the guarded PorcSegJuros_rec and TipoSeguro_rec.
            objRecebidas.CarenciaAtraso_rec = Me.CarenciaAtraso_rec
            objRecebidas.CarenciaAtrasoCorrecao_rec = Me.CarenciaAtrasoCorrecao_rec
            objRecebidas.CobrarJurosProRata_rec = Me.CobrarJurosProRata_rec
            If Not IsColumnNull("TipoSeguro_rec") Then
                objRecebidas.TipoSeguro_rec = Me.TipoSeguro_rec
            End If
            ' ValorPrincipalPrice_rec, ValorJurosPrice_rec and CobrarJurosProRataPrimeiroMes_rec
            ' are copied directly. The condicional discount that follows repeats the pattern seen
            ' earlier: the Cap member is guarded, but its two amounts are not.
            objRecebidas.ValorPrincipalPrice_rec = Me.ValorPrincipalPrice_rec
            objRecebidas.ValorJurosPrice_rec = Me.ValorJurosPrice_rec
            objRecebidas.CobrarJurosProRataPrimeiroMes_rec = Me.CobrarJurosProRataPrimeiroMes_rec
            If Not IsColumnNull("CapDescontoCondicional_rec") Then
                objRecebidas.CapDescontoCondicional_rec = Me.CapDescontoCondicional_rec
            End If
            objRecebidas.ValDescontoCondicional_rec = Me.ValDescontoCondicional_rec
            objRecebidas.ValDescontoCondicionalConf_rec = Me.ValDescontoCondicionalConf_rec
            If Not IsColumnNull("NumMdrPreferencial_rec") Then
                ' This is the last column copied. Nothing loops over the columns, so a column
                ' added to the table reaches RecebidasInfo only if it gets its own line here,
                ' guarded or not, as chosen for that column.
                objRecebidas.NumMdrPreferencial_rec = Me.NumMdrPreferencial_rec
            End If
        End If
        ' With no current row it still returns a new RecebidasInfo, never Nothing. Callers cannot
        ' use Nothing to detect "no row". They get an object whose members all hold their initial
        ' values.
        Return objRecebidas
    End Function

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' Each shared property calls CriaADODBAParameter again on every Get, and nothing is cached
        ''' in the class, so two reads of the same property make two separate calls. The parameter
        ''' name is the hard-coded string "@" plus the column name. Renaming a property does not
        ''' rename the parameter it returns.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_rec() As UAUADODB.Parameter
            Get
                ' Empresa_rec is typed SmallInt and given 0 as its third argument. The other
                ' fixed-size SqlDbType columns follow the same rule (SmallInt, Int, TinyInt,
                ' DateTime): they pass 0, while the VarChar columns pass a positive number.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_rec", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumVend_Rec() As UAUADODB.Parameter
            Get
                ' NumVend_Rec, NumParc_Rec, NumParcGer_Rec, OrigParc_Rec, Cliente_Rec and
                ' NumCtp_Rec are all typed Int with 0 as the third argument.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumVend_Rec", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_Rec() As UAUADODB.Parameter
            Get
                ' Obra_Rec is VarChar with 5. ParcType_Rec, ComoParc_Rec and IdxReaj_Rec use the
                ' same type and number.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_Rec", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumParc_Rec", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ParcType_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ParcType_Rec", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_Rec() As UAUADODB.Parameter
            Get
                ' Tipo_Rec is the only VarChar here with 3 as its third argument.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_Rec", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcGer_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumParcGer_Rec", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumReceb_Rec() As UAUADODB.Parameter
            Get
                ' NumReceb_Rec takes a different overload, with four arguments. It passes an ADODB
                ' DataTypeEnum value, adDouble, instead of an SqlDbType, followed by 18 and 6.
                ' Every adDouble column in this class uses this four-argument form.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumReceb_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Data_Rec() As UAUADODB.Parameter
            Get
                ' DateTime parameters pass 0, like the other fixed-size types. Data_Rec,
                ' DataVenci_Rec, DtIdxParc_Rec, DtJurParc_Rec, DtParc_Rec and DtCalReaj_Rec share
                ' this form.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Data_Rec", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcentVl_Rec() As UAUADODB.Parameter
            Get
                ' PorcentVl_Rec passes 18 and 15. The only other column with 18 and 15 is
                ' JurosParc_Rec, and every other adDouble column here passes 18 and 6.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PorcentVl_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_Rec() As UAUADODB.Parameter
            Get
                ' Valor_Rec and ValorConf_Rec are built the same way, as are each of the Vl pairs
                ' below that differ only by Conf. The two members of a pair differ only in the
                ' name string.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorConf_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValorConf_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlCorrecao_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlCorrecao_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlCorrecaoConf_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlCorrecaoConf_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlMulta_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlMulta_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlMultaConf_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlMultaConf_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlJurosParc_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlJurosParc_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlJurosParcConf_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlJurosParcConf_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlJuros_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlJuros_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlJurosConf_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlJurosConf_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlDesconto_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlDesconto_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlDescontoConf_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlDescontoConf_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlAcresConf_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlAcresConf_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlAcres_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlAcres_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Status_Rec() As UAUADODB.Parameter
            Get
                ' Status_Rec is TinyInt. EParte_Rec, AmortParc_Rec, BegEndParc_Rec and Anexos_Rec
                ' are also TinyInt with 0.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Status_Rec", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property User_Rec() As UAUADODB.Parameter
            Get
                ' User_Rec and UserDesc_Rec are both VarChar with 8.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@User_Rec", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property UserDesc_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@UserDesc_Rec", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property OrigParc_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@OrigParc_Rec", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataVenci_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataVenci_Rec", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cliente_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Cliente_Rec", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EParte_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@EParte_Rec", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property JurosParc_Rec() As UAUADODB.Parameter
            Get
                ' JurosParc_Rec is the second adDouble column with 18 and 15, matching
                ' PorcentVl_Rec rather than the amount columns.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@JurosParc_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ComoParc_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ComoParc_Rec", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property IdxReaj_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@IdxReaj_Rec", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property AmortParc_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@AmortParc_Rec", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BegEndParc_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@BegEndParc_Rec", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtIdxParc_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DtIdxParc_Rec", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtJurParc_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DtJurParc_Rec", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_Rec() As UAUADODB.Parameter
            Get
                ' Cap_Rec is VarChar with 30. Every Cap property in this class uses VarChar and 30
                ' except CapTaxaBol_Rec's neighbour Anexos_Rec, which is not a Cap column;
                ' CapTaxaBol_Rec itself is also VarChar 30.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Cap_Rec", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property TotParc_Rec() As UAUADODB.Parameter
            Get
                ' TotParc_Rec, GrupoIdx_Rec and GrupoParc_Rec are SmallInt with 0, the same type
                ' as Empresa_rec.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TotParc_Rec", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtParc_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DtParc_Rec", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorResiduo_Rec() As UAUADODB.Parameter
            Get
                ' ValorResiduo_Rec uses the same adDouble 18, 6 form as the other amount columns.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@ValorResiduo_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property GrupoIdx_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@GrupoIdx_Rec", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GrupoParc_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@GrupoParc_Rec", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtCalReaj_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DtCalReaj_Rec", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property VlrDescAdiant_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlrDescAdiant_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlCorrecaoAtrConf_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlCorrecaoAtrConf_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlCorrecaoAtr_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlCorrecaoAtr_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CapCorrecaoAtr_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapCorrecaoAtr_Rec", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapJuros_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapJuros_Rec", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapCorrecao_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapCorrecao_Rec", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapMulta_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapMulta_Rec", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapJurosAtr_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapJurosAtr_Rec", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapAcrescimo_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapAcrescimo_Rec", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapDesconto_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapDesconto_Rec", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_Rec", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CapDescontoAntec_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapDescontoAntec_Rec", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property VlJurosParcEmb_Rec() As UAUADODB.Parameter
            Get
                ' The Emb amount pairs, VlTaxaBol_Rec and VlTaxaBolConf_Rec all follow the
                ' adDouble 18, 6 pattern.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlJurosParcEmb_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlJurosParcEmbConf_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlJurosParcEmbConf_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlCorrecaoEmb_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlCorrecaoEmb_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlCorrecaoEmbConf_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlCorrecaoEmbConf_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CapTaxaBol_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CapTaxaBol_Rec", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property VlTaxaBol_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlTaxaBol_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VlTaxaBolConf_Rec() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VlTaxaBolConf_Rec", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property NumCtp_Rec() As UAUADODB.Parameter
            Get
                ' NumCtp_Rec is the last property in this class. A parameter for any column read
                ' after it in GetInfoData would need a new property written in the same shape.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumCtp_Rec", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Every member of Parameters is Shared, so an instance made with this empty constructor
        ''' carries no state. Its properties can be reached through the class name without creating
        ''' one.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class

End Class
