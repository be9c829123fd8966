' Handles one kind of record on top of SqlClientEntity: a delete by key, a copy of the current row
' into a RecebePgtoDivInfo, ADO parameter definitions and COM-visible column names. Delete checks
' the ten key values with ValidaDELETE and deletes through the base class. When RowCount then
' tests true, it also takes the matching row out of the in-memory DefaultView, saving the cursor
' position and filter before that lookup and restoring them after it. GetInfoData reads whatever
' row the DefaultView cursor is on, so its result depends on earlier finds or moves. Parameters
' and RecebePgtoDivColumnNames list the same 45 columns, in the same order GetInfoData copies
' them.
Imports System.Runtime.InteropServices
Imports Talledex.UAU
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _RecebePgtoDiv
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Public Methods"

    ''' <summary>
    ''' Deletes one record by its key and keeps the cached DefaultView in step. Every property of
    ''' objRecebePgtoDivInfo is read before anything else happens, so passing Nothing raises a
    ''' NullReferenceException before ValidaDELETE or the base delete runs.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objRecebePgtoDivInfo As RecebePgtoDivInfo)

        Dim obj As New RecebePgtoDiv
        Try

            ' Validation runs before the base delete. The arguments are positional, and they go in
            ' the order Empresa, NumCont, NumParcGer, NumParc, NumReceb, NumVend, Obra, ParcType,
            ' TipoRpg, Tipo. That order differs from the column order used everywhere else in this
            ' class, so any change to ValidaDELETE's signature must keep the two in step.
            Me.ValidaDELETE(objRecebePgtoDivInfo.Empresa_Rpd, objRecebePgtoDivInfo.NumCont_Rpd, _
                            objRecebePgtoDivInfo.NumParcGer_Rpd, objRecebePgtoDivInfo.NumParc_Rpd, _
                            objRecebePgtoDivInfo.NumReceb_Rpd, objRecebePgtoDivInfo.NumVend_Rpd, _
                            objRecebePgtoDivInfo.Obra_Rpd, objRecebePgtoDivInfo.ParcType_Rpd, _
                            objRecebePgtoDivInfo.TipoRpg_Rpd, objRecebePgtoDivInfo.Tipo_Rpd)

            ' The base delete receives the whole info object, not only its key fields.
            MyBase.Delete(objRecebePgtoDivInfo)

            ' The view is touched only when RowCount tests true. If it is a count, 0 converts to
            ' False and any nonzero value to True, so a delete reporting 0 rows leaves the cursor,
            ' filter and cached rows exactly as they were.
            If MyBase.RowCount Then
                ' Pairs with RestaurarPosicaoFiltro at the end of this block. FindByPrimaryKey and
                ' the row delete below both act on the DefaultView cursor, which GetInfoData and
                ' other cursor-based reads depend on.
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh object carrying only the ten key fields is used for the lookup, so it
                ' matches on key alone. Non-key values in the argument, such as the Percent or Cap
                ' fields, play no part in finding the cached row. The fields are set in the same
                ' order GetInfoData copies them.
                Dim objRecebePgtoDivInfoFind As New RecebePgtoDivInfo
                objRecebePgtoDivInfoFind.Empresa_Rpd = objRecebePgtoDivInfo.Empresa_Rpd
                objRecebePgtoDivInfoFind.NumReceb_Rpd = objRecebePgtoDivInfo.NumReceb_Rpd
                objRecebePgtoDivInfoFind.TipoRpg_Rpd = objRecebePgtoDivInfo.TipoRpg_Rpd
                objRecebePgtoDivInfoFind.NumCont_Rpd = objRecebePgtoDivInfo.NumCont_Rpd
                objRecebePgtoDivInfoFind.NumParc_Rpd = objRecebePgtoDivInfo.NumParc_Rpd
                objRecebePgtoDivInfoFind.NumVend_Rpd = objRecebePgtoDivInfo.NumVend_Rpd
                objRecebePgtoDivInfoFind.Obra_Rpd = objRecebePgtoDivInfo.Obra_Rpd
                objRecebePgtoDivInfoFind.ParcType_Rpd = objRecebePgtoDivInfo.ParcType_Rpd
                objRecebePgtoDivInfoFind.Tipo_Rpd = objRecebePgtoDivInfo.Tipo_Rpd
                objRecebePgtoDivInfoFind.NumParcGer_Rpd = objRecebePgtoDivInfo.NumParcGer_Rpd

                ' Positions the view on the record with this key. Afterwards, EOF is what the next
                ' test reads as "not in the view".
                Me.FindByPrimaryKey(objRecebePgtoDivInfoFind)

                ' When the key is not in the cached view, EOF is true and the block is skipped. A
                ' view that never held the row is therefore left alone, and the method still ends
                ' normally.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits the delete to the record the find landed on. Other
                    ' rows that share only part of the key, for example the same Empresa_Rpd and
                    ' NumReceb_Rpd with a different NumParc_Rpd, stay in the view.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' AcceptChanges is limited to that same current record.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs only inside the RowCount branch, matching the save at its top. When
                ' RowCount is false, neither the save nor the restore runs.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As System.Exception
            ' Throw with no operand rethrows the caught exception with its original stack trace.
            ' Nothing is logged or wrapped here, so callers see the error raised by ValidaDELETE,
            ' the base delete or the view operations.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a data object from the current row of the view. It never returns Nothing: with
    ''' no current row the caller gets a new, unfilled RecebePgtoDivInfo.
    ''' </summary>
    Public Function GetInfoData() As RecebePgtoDivInfo
        Dim objInfo As New RecebePgtoDivInfo
        ' EOF or BOF is true when the view has no current row, and this test skips the
        ' copy then. A cursor at EOF on a non-empty view skips it too.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            ' The ten key fields are copied first, in the same order Delete fills its lookup
            ' object.
            objInfo.Empresa_Rpd = Me.Empresa_Rpd
            objInfo.NumReceb_Rpd = Me.NumReceb_Rpd
            objInfo.TipoRpg_Rpd = Me.TipoRpg_Rpd
            objInfo.NumCont_Rpd = Me.NumCont_Rpd
            objInfo.NumParc_Rpd = Me.NumParc_Rpd
            objInfo.NumVend_Rpd = Me.NumVend_Rpd
            objInfo.Obra_Rpd = Me.Obra_Rpd
            objInfo.ParcType_Rpd = Me.ParcType_Rpd
            objInfo.Tipo_Rpd = Me.Tipo_Rpd
            objInfo.NumParcGer_Rpd = Me.NumParcGer_Rpd
            ' From here the copy follows the same column order as the Parameters and
            ' RecebePgtoDivColumnNames classes. Keeping the three lists aligned makes a missed
            ' column easy to spot when one is added.
            objInfo.PercentValor_Rpd = Me.PercentValor_Rpd
            objInfo.PercentPrinc_Rpd = Me.PercentPrinc_Rpd
            objInfo.PercentCorr_Rpd = Me.PercentCorr_Rpd
            objInfo.PercentJurComp_Rpd = Me.PercentJurComp_Rpd
            objInfo.PercentJurAtr_Rpd = Me.PercentJurAtr_Rpd
            objInfo.PercentMultaAtr_Rpd = Me.PercentMultaAtr_Rpd
            objInfo.PercentAcres_Rpd = Me.PercentAcres_Rpd
            objInfo.PercentDesc_Rpd = Me.PercentDesc_Rpd
            objInfo.Cap_Rpd = Me.Cap_Rpd
            objInfo.PercentCorrAtr_Rpd = Me.PercentCorrAtr_Rpd
            objInfo.CapCorrecaoAtr_Rpd = Me.CapCorrecaoAtr_Rpd
            objInfo.CapJuros_Rpd = Me.CapJuros_Rpd
            objInfo.CapCorrecao_Rpd = Me.CapCorrecao_Rpd
            objInfo.CapMulta_Rpd = Me.CapMulta_Rpd
            objInfo.CapJurosAtr_Rpd = Me.CapJurosAtr_Rpd
            objInfo.CapAcrescimo_Rpd = Me.CapAcrescimo_Rpd
            objInfo.CapDesconto_Rpd = Me.CapDesconto_Rpd
            ' Six columns are checked for null before reading: PercentDescAntec_Rpd,
            ' CapTaxaBol_Rpd, HistLancRec_Rpd, DataContabil_Rpd, CapDescontoCondicional_Rpd
            ' and NumMdr_Rpd. For a null column the info property keeps its default value.
            ' Every other column is copied without a null check.
            If Not Me.IsColumnNull("PercentDescAntec_Rpd") Then
                objInfo.PercentDescAntec_Rpd = Me.PercentDescAntec_Rpd
            End If
            ' CapDescontoAntec_Rpd sits next to the null-checked PercentDescAntec_Rpd but is
            ' copied directly.
            objInfo.CapDescontoAntec_Rpd = Me.CapDescontoAntec_Rpd
            objInfo.PercentJurCompEmb_Rpd = Me.PercentJurCompEmb_Rpd
            objInfo.PercentCorrEmb_Rpd = Me.PercentCorrEmb_Rpd
            objInfo.PercentTaxaBol_Rpd = Me.PercentTaxaBol_Rpd
            If Not Me.IsColumnNull("CapTaxaBol_Rpd") Then
                objInfo.CapTaxaBol_Rpd = Me.CapTaxaBol_Rpd
            End If
            ' ObraFiscal_Rpd is declared as VarChar 5 in Parameters, the same size as Obra_Rpd.
            objInfo.ObraFiscal_Rpd = Me.ObraFiscal_Rpd
            objInfo.PercentDescontoCusta_Rpd = Me.PercentDescontoCusta_Rpd
            objInfo.CapDescontoCusta_Rpd = Me.CapDescontoCusta_Rpd
            objInfo.PercentDescontoImposto_Rpd = Me.PercentDescontoImposto_Rpd
            If Not Me.IsColumnNull("HistLancRec_Rpd") Then
                ' When HistLancRec_Rpd is null, the info property keeps whatever value a new
                ' RecebePgtoDivInfo starts with.
                objInfo.HistLancRec_Rpd = Me.HistLancRec_Rpd
            End If
            objInfo.CapRepasse_Rpd = Me.CapRepasse_Rpd
            If Not Me.IsColumnNull("DataContabil_Rpd") Then
                ' When DataContabil_Rpd is null, the info date stays at the default of a new
                ' RecebePgtoDivInfo rather than holding a row value.
                objInfo.DataContabil_Rpd = Me.DataContabil_Rpd
            End If
            ' ValorPrincipalPrice_rpd, ValorJurosPrice_rpd and the two Condicional columns use a
            ' lowercase rpd suffix. These spellings appear the same way in the property names, the
            ' parameter names and the column-name strings.
            objInfo.ValorPrincipalPrice_rpd = Me.ValorPrincipalPrice_rpd
            objInfo.ValorJurosPrice_rpd = Me.ValorJurosPrice_rpd
            ' The literal keeps the lowercase rpd suffix of the column name, the same spelling
            ' RecebePgtoDivColumnNames returns for this column.
            If Not Me.IsColumnNull("CapDescontoCondicional_rpd") Then
                objInfo.CapDescontoCondicional_rpd = Me.CapDescontoCondicional_rpd
            End If
            objInfo.PercentDescontoCondicional_rpd = Me.PercentDescontoCondicional_rpd
            ' NumMdr_Rpd is the last column copied, matching the last entry in Parameters and in
            ' RecebePgtoDivColumnNames.
            If Not Me.IsColumnNull("NumMdr_Rpd") Then
                objInfo.NumMdr_Rpd = Me.NumMdr_Rpd
            End If
        End If
        ' The object is returned whether or not any field was filled, so callers cannot use
        ' Nothing to detect a missing row.
        Return objInfo
    End Function

#End Region

#Region "Class Parameters"
    ''' <summary>
    ''' ComVisible(False) keeps this nested class out of what COM clients see, unlike
    ''' RecebePgtoDivColumnNames below, which is marked ComClass. Each shared property is a getter
    ''' that calls CriaADODBAParameter on every read; none of them stores a value.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each name is the column name with an @ prefix. The SqlDbType overload is then given a
        ''' size, and 0 is passed for fixed-width types such as SmallInt, Int and DateTime.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Rpd", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumReceb_Rpd() As UAUADODB.Parameter
            Get
                ' Like every key parameter up to NumParcGer_Rpd, it has the same name as the field
                ' Delete copies into its lookup object.
                Return UAUADODBUtil.CriaADODBAParameter("@NumReceb_Rpd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoRpg_Rpd() As UAUADODB.Parameter
            Get
                ' Declared as VarChar with size 1, the smallest text size in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoRpg_Rpd", System.Data.SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property NumCont_Rpd() As UAUADODB.Parameter
            Get
                ' NumCont_Rpd is SmallInt, like Empresa_Rpd, while the other numeric keys are Int.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCont_Rpd", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_Rpd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumVend_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVend_Rpd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_Rpd() As UAUADODB.Parameter
            Get
                ' Obra_Rpd, ParcType_Rpd and ObraFiscal_Rpd all use VarChar 5.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_Rpd", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ParcType_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ParcType_Rpd", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_Rpd() As UAUADODB.Parameter
            Get
                ' Tipo_Rpd is declared as VarChar 3, unlike the size-5 text keys around it.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Rpd", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcGer_Rpd() As UAUADODB.Parameter
            Get
                ' The last of the ten key parameters. The entries above, from Empresa_Rpd to here,
                ' are the same fields that ValidaDELETE and FindByPrimaryKey receive in Delete.
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_Rpd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PercentValor_Rpd() As UAUADODB.Parameter
            Get
                ' The Percent and Valor parameters use a different overload. They take a
                ' UAUADODB.DataTypeEnum value, adDouble, instead of a SqlDbType, plus two numbers,
                ' 18 and 6, that every such parameter in this class shares.
                Return UAUADODBUtil.CriaADODBAParameter("@PercentValor_Rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentPrinc_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentPrinc_Rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentCorr_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentCorr_Rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentJurComp_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentJurComp_Rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentJurAtr_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentJurAtr_Rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentMultaAtr_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentMultaAtr_Rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentAcres_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentAcres_Rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentDesc_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentDesc_Rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_Rpd() As UAUADODB.Parameter
            Get
                ' Every Cap column, from Cap_Rpd through CapDescontoCondicional_rpd, is declared
                ' as VarChar 30.
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_Rpd", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property PercentCorrAtr_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentCorrAtr_Rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CapCorrecaoAtr_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapCorrecaoAtr_Rpd", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapJuros_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapJuros_Rpd", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapCorrecao_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapCorrecao_Rpd", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapMulta_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapMulta_Rpd", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapJurosAtr_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapJurosAtr_Rpd", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapAcrescimo_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapAcrescimo_Rpd", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapDesconto_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapDesconto_Rpd", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property PercentDescAntec_Rpd() As UAUADODB.Parameter
            Get
                ' GetInfoData null-checks this column, but the parameter declaration itself
                ' carries nothing about nulls.
                Return UAUADODBUtil.CriaADODBAParameter("@PercentDescAntec_Rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CapDescontoAntec_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoAntec_Rpd", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property PercentJurCompEmb_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentJurCompEmb_Rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentCorrEmb_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentCorrEmb_Rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercentTaxaBol_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentTaxaBol_Rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CapTaxaBol_Rpd() As UAUADODB.Parameter
            Get
                ' Also null-checked in GetInfoData, while its neighbour PercentTaxaBol_Rpd is
                ' copied without a check.
                Return UAUADODBUtil.CriaADODBAParameter("@CapTaxaBol_Rpd", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property ObraFiscal_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraFiscal_Rpd", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PercentDescontoCusta_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentDescontoCusta_Rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CapDescontoCusta_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoCusta_Rpd", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property PercentDescontoImposto_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentDescontoImposto_Rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property HistLancRec_Rpd() As UAUADODB.Parameter
            Get
                ' VarChar 500 is the largest size declared here, against 30 for the Cap columns.
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancRec_Rpd", System.Data.SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property CapRepasse_Rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapRepasse_Rpd", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property DataContabil_Rpd() As UAUADODB.Parameter
            Get
                ' The only DateTime parameter in this class, declared with size 0 like the other
                ' fixed-width types.
                Return UAUADODBUtil.CriaADODBAParameter("@DataContabil_Rpd", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorPrincipalPrice_rpd() As UAUADODB.Parameter
            Get
                ' The Price pair keeps the lowercase rpd suffix in the parameter name, for example
                ' @ValorPrincipalPrice_rpd.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorPrincipalPrice_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorJurosPrice_rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorJurosPrice_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CapDescontoCondicional_rpd() As UAUADODB.Parameter
            Get
                ' The parameter name also keeps the lowercase rpd suffix, matching the literal
                ' GetInfoData passes to IsColumnNull.
                Return UAUADODBUtil.CriaADODBAParameter("@CapDescontoCondicional_rpd", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property PercentDescontoCondicional_rpd() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercentDescontoCondicional_rpd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property NumMdr_Rpd() As UAUADODB.Parameter
            Get
                ' NumMdr_Rpd is declared as Int with size 0, and it is the last of the 45
                ' parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@NumMdr_Rpd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

    <Microsoft.VisualBasic.ComClass()> _
    Partial Public Class RecebePgtoDivColumnNames
        Implements _RecebePgtoDivColumnNames

#Region "Interface _RecebePgtoDivColumnNames"

        ''' <summary>
        ''' Column names exposed to COM through _RecebePgtoDivColumnNames.
        ''' COM clients reach these members through that
        ''' interface, so every column needs a property both here and in the interface. Each
        ''' string must match the database column spelling exactly, as the string literals
        ''' passed to IsColumnNull in GetInfoData do.
        ''' </summary>
        Public ReadOnly Property Empresa_Rpd() As String Implements _RecebePgtoDivColumnNames.Empresa_Rpd
            Get
                Return "Empresa_Rpd"
            End Get
        End Property

        Public ReadOnly Property NumReceb_Rpd() As String Implements _RecebePgtoDivColumnNames.NumReceb_Rpd
            Get
                ' Each getter returns a literal identical to its own property name, so a column
                ' name typed here by hand must also match its member in _RecebePgtoDivColumnNames.
                Return "NumReceb_Rpd"
            End Get
        End Property

        Public ReadOnly Property TipoRpg_Rpd() As String Implements _RecebePgtoDivColumnNames.TipoRpg_Rpd
            Get
                Return "TipoRpg_Rpd"
            End Get
        End Property

        Public ReadOnly Property NumCont_Rpd() As String Implements _RecebePgtoDivColumnNames.NumCont_Rpd
            Get
                Return "NumCont_Rpd"
            End Get
        End Property

        Public ReadOnly Property NumParc_Rpd() As String Implements _RecebePgtoDivColumnNames.NumParc_Rpd
            Get
                Return "NumParc_Rpd"
            End Get
        End Property

        Public ReadOnly Property NumVend_Rpd() As String Implements _RecebePgtoDivColumnNames.NumVend_Rpd
            Get
                Return "NumVend_Rpd"
            End Get
        End Property

        Public ReadOnly Property Obra_Rpd() As String Implements _RecebePgtoDivColumnNames.Obra_Rpd
            Get
                Return "Obra_Rpd"
            End Get
        End Property

        Public ReadOnly Property ParcType_Rpd() As String Implements _RecebePgtoDivColumnNames.ParcType_Rpd
            Get
                Return "ParcType_Rpd"
            End Get
        End Property

        Public ReadOnly Property Tipo_Rpd() As String Implements _RecebePgtoDivColumnNames.Tipo_Rpd
            Get
                Return "Tipo_Rpd"
            End Get
        End Property

        Public ReadOnly Property NumParcGer_Rpd() As String Implements _RecebePgtoDivColumnNames.NumParcGer_Rpd
            Get
                ' The first ten names here are the key columns: the same set Delete uses and the
                ' first ten entries of Parameters.
                Return "NumParcGer_Rpd"
            End Get
        End Property

        Public ReadOnly Property PercentValor_Rpd() As String Implements _RecebePgtoDivColumnNames.PercentValor_Rpd
            Get
                Return "PercentValor_Rpd"
            End Get
        End Property

        Public ReadOnly Property PercentPrinc_Rpd() As String Implements _RecebePgtoDivColumnNames.PercentPrinc_Rpd
            Get
                Return "PercentPrinc_Rpd"
            End Get
        End Property

        Public ReadOnly Property PercentCorr_Rpd() As String Implements _RecebePgtoDivColumnNames.PercentCorr_Rpd
            Get
                Return "PercentCorr_Rpd"
            End Get
        End Property

        Public ReadOnly Property PercentJurComp_Rpd() As String Implements _RecebePgtoDivColumnNames.PercentJurComp_Rpd
            Get
                Return "PercentJurComp_Rpd"
            End Get
        End Property

        Public ReadOnly Property PercentJurAtr_Rpd() As String Implements _RecebePgtoDivColumnNames.PercentJurAtr_Rpd
            Get
                Return "PercentJurAtr_Rpd"
            End Get
        End Property

        Public ReadOnly Property PercentMultaAtr_Rpd() As String Implements _RecebePgtoDivColumnNames.PercentMultaAtr_Rpd
            Get
                Return "PercentMultaAtr_Rpd"
            End Get
        End Property

        Public ReadOnly Property PercentAcres_Rpd() As String Implements _RecebePgtoDivColumnNames.PercentAcres_Rpd
            Get
                Return "PercentAcres_Rpd"
            End Get
        End Property

        Public ReadOnly Property PercentDesc_Rpd() As String Implements _RecebePgtoDivColumnNames.PercentDesc_Rpd
            Get
                Return "PercentDesc_Rpd"
            End Get
        End Property

        Public ReadOnly Property Cap_Rpd() As String Implements _RecebePgtoDivColumnNames.Cap_Rpd
            Get
                ' Cap_Rpd starts the Cap columns, all of which are declared as VarChar 30 in
                ' Parameters.
                Return "Cap_Rpd"
            End Get
        End Property

        Public ReadOnly Property PercentCorrAtr_Rpd() As String Implements _RecebePgtoDivColumnNames.PercentCorrAtr_Rpd
            Get
                Return "PercentCorrAtr_Rpd"
            End Get
        End Property

        Public ReadOnly Property CapCorrecaoAtr_Rpd() As String Implements _RecebePgtoDivColumnNames.CapCorrecaoAtr_Rpd
            Get
                Return "CapCorrecaoAtr_Rpd"
            End Get
        End Property

        Public ReadOnly Property CapJuros_Rpd() As String Implements _RecebePgtoDivColumnNames.CapJuros_Rpd
            Get
                Return "CapJuros_Rpd"
            End Get
        End Property

        Public ReadOnly Property CapCorrecao_Rpd() As String Implements _RecebePgtoDivColumnNames.CapCorrecao_Rpd
            Get
                Return "CapCorrecao_Rpd"
            End Get
        End Property

        Public ReadOnly Property CapMulta_Rpd() As String Implements _RecebePgtoDivColumnNames.CapMulta_Rpd
            Get
                Return "CapMulta_Rpd"
            End Get
        End Property

        Public ReadOnly Property CapJurosAtr_Rpd() As String Implements _RecebePgtoDivColumnNames.CapJurosAtr_Rpd
            Get
                Return "CapJurosAtr_Rpd"
            End Get
        End Property

        Public ReadOnly Property CapAcrescimo_Rpd() As String Implements _RecebePgtoDivColumnNames.CapAcrescimo_Rpd
            Get
                Return "CapAcrescimo_Rpd"
            End Get
        End Property

        Public ReadOnly Property CapDesconto_Rpd() As String Implements _RecebePgtoDivColumnNames.CapDesconto_Rpd
            Get
                Return "CapDesconto_Rpd"
            End Get
        End Property

        Public ReadOnly Property PercentDescAntec_Rpd() As String Implements _RecebePgtoDivColumnNames.PercentDescAntec_Rpd
            Get
                ' This name is also written as a separate literal in GetInfoData's IsColumnNull
                ' call, so renaming the column means changing both strings.
                Return "PercentDescAntec_Rpd"
            End Get
        End Property

        Public ReadOnly Property CapDescontoAntec_Rpd() As String Implements _RecebePgtoDivColumnNames.CapDescontoAntec_Rpd
            Get
                Return "CapDescontoAntec_Rpd"
            End Get
        End Property

        Public ReadOnly Property PercentJurCompEmb_Rpd() As String Implements _RecebePgtoDivColumnNames.PercentJurCompEmb_Rpd
            Get
                Return "PercentJurCompEmb_Rpd"
            End Get
        End Property

        Public ReadOnly Property PercentCorrEmb_Rpd() As String Implements _RecebePgtoDivColumnNames.PercentCorrEmb_Rpd
            Get
                Return "PercentCorrEmb_Rpd"
            End Get
        End Property

        Public ReadOnly Property PercentTaxaBol_Rpd() As String Implements _RecebePgtoDivColumnNames.PercentTaxaBol_Rpd
            Get
                Return "PercentTaxaBol_Rpd"
            End Get
        End Property

        Public ReadOnly Property CapTaxaBol_Rpd() As String Implements _RecebePgtoDivColumnNames.CapTaxaBol_Rpd
            Get
                ' Like PercentDescAntec_Rpd, this name is also written as a literal in
                ' GetInfoData's IsColumnNull call.
                Return "CapTaxaBol_Rpd"
            End Get
        End Property

        Public ReadOnly Property ObraFiscal_Rpd() As String Implements _RecebePgtoDivColumnNames.ObraFiscal_Rpd
            Get
                Return "ObraFiscal_Rpd"
            End Get
        End Property

        Public ReadOnly Property PercentDescontoCusta_Rpd() As String Implements _RecebePgtoDivColumnNames.PercentDescontoCusta_Rpd
            Get
                Return "PercentDescontoCusta_Rpd"
            End Get
        End Property

        Public ReadOnly Property CapDescontoCusta_Rpd() As String Implements _RecebePgtoDivColumnNames.CapDescontoCusta_Rpd
            Get
                Return "CapDescontoCusta_Rpd"
            End Get
        End Property

        Public ReadOnly Property PercentDescontoImposto_Rpd() As String Implements _RecebePgtoDivColumnNames.PercentDescontoImposto_Rpd
            Get
                Return "PercentDescontoImposto_Rpd"
            End Get
        End Property

        Public ReadOnly Property HistLancRec_Rpd() As String Implements _RecebePgtoDivColumnNames.HistLancRec_Rpd
            Get
                ' HistLancRec_Rpd and DataContabil_Rpd are both written again as IsColumnNull
                ' literals in GetInfoData.
                Return "HistLancRec_Rpd"
            End Get
        End Property

        Public ReadOnly Property CapRepasse_Rpd() As String Implements _RecebePgtoDivColumnNames.CapRepasse_Rpd
            Get
                Return "CapRepasse_Rpd"
            End Get
        End Property

        Public ReadOnly Property DataContabil_Rpd() As String Implements _RecebePgtoDivColumnNames.DataContabil_Rpd
            Get
                Return "DataContabil_Rpd"
            End Get
        End Property

        Public ReadOnly Property ValorPrincipalPrice_rpd() As String Implements _RecebePgtoDivColumnNames.ValorPrincipalPrice_rpd
            Get
                ' Returns the lowercase rpd spelling, the same one used for its parameter name and
                ' its info property.
                Return "ValorPrincipalPrice_rpd"
            End Get
        End Property

        Public ReadOnly Property ValorJurosPrice_rpd() As String Implements _RecebePgtoDivColumnNames.ValorJurosPrice_rpd
            Get
                Return "ValorJurosPrice_rpd"
            End Get
        End Property

        Public ReadOnly Property CapDescontoCondicional_rpd() As String Implements _RecebePgtoDivColumnNames.CapDescontoCondicional_rpd
            Get
                ' The lowercase rpd literal here matches the one GetInfoData passes to
                ' IsColumnNull for this column.
                Return "CapDescontoCondicional_rpd"
            End Get
        End Property

        Public ReadOnly Property PercentDescontoCondicional_rpd() As String Implements _RecebePgtoDivColumnNames.PercentDescontoCondicional_rpd
            Get
                Return "PercentDescontoCondicional_rpd"
            End Get
        End Property

        Public ReadOnly Property NumMdr_Rpd() As String Implements _RecebePgtoDivColumnNames.NumMdr_Rpd
            Get
                ' The last name in this list. A new column needs a property at the same place in
                ' Parameters, in this class and in its interface, and a copy line in GetInfoData.
                Return "NumMdr_Rpd"
            End Get
        End Property

#End Region

    End Class


End Class
