' Maps one record type between an in-memory recordset, an info object and ADODB command
' parameters. AddNew validates the info, positions on a matching row by primary key or adds a new
' one, and copies every column into that current row, turning null-flagged info columns into
' column nulls. Insert and Alter validate and then hand the info to the base entity. Delete
' removes the record through the base class and then keeps the loaded recordset in step by finding
' and dropping the same row while saving and restoring position and filter. GetInfoData copies the
' current row back into a new info object, and the nested Parameters class builds one typed
' parameter per column.
Imports System
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic

Partial Public MustInherit Class _VendaCarteiraReceberRecebida
    Inherits SqlClientEntity
#Region "Metodos Genericos"

    ''' <summary>
    ''' Validates first, so invalid data raises before any row is added or changed. After the branch
    ''' below, the current row is either an existing row with the same primary key or a freshly
    ''' added one, and all later assignments write into that row. For example, an info whose key
    ''' matches a loaded row updates that row in place, while an unknown key or an empty recordset
    ''' gets a new row. Id_vcr itself is never copied here; only the lookup uses the key.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVendaCarteiraReceberRecebidaInfo As VendaCarteiraReceberRecebidaInfo)
        Try

            ValidaDados(objVendaCarteiraReceberRecebidaInfo)
            ' FindByPrimaryKey is tried only when rows are loaded. EOF after the search means no
            ' row matched, and only then is a new row added, which avoids a duplicate in-memory
            ' row for the same key.
            If RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objVendaCarteiraReceberRecebidaInfo)
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With an empty recordset there is nothing to search, so a new row is added
                ' directly.
                MyBase.AddNew()
            End If


            ' Columns assigned without a null test, such as this one, always take the info value.
            ' Columns wrapped in an IsColumnNull test can carry a database null instead.
            Idvc_vcr = objVendaCarteiraReceberRecebidaInfo.Idvc_vcr
            Excluida_vcr = objVendaCarteiraReceberRecebidaInfo.Excluida_vcr
            Empresa_vcr = objVendaCarteiraReceberRecebidaInfo.Empresa_vcr
            Obra_vcr = objVendaCarteiraReceberRecebidaInfo.Obra_vcr
            NumVend_vcr = objVendaCarteiraReceberRecebidaInfo.NumVend_vcr
            Tipo_vcr = objVendaCarteiraReceberRecebidaInfo.Tipo_vcr
            NumParc_vcr = objVendaCarteiraReceberRecebidaInfo.NumParc_vcr
            NumParcGer_vcr = objVendaCarteiraReceberRecebidaInfo.NumParcGer_vcr
            DataContabil_vcr = objVendaCarteiraReceberRecebidaInfo.DataContabil_vcr
            ' When the info flags the column as null, the row's column is set to null through
            ' SetColumnNull, and the typed property is not read at all. Otherwise the value is
            ' copied. The same pattern repeats for each nullable column below, so a new nullable
            ' column needs the same branch to keep nulls from being lost.
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.DataEstorno_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.DataEstorno_vcr)
            Else
                DataEstorno_vcr = objVendaCarteiraReceberRecebidaInfo.DataEstorno_vcr
            End If
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.Cap_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.Cap_vcr)
            Else
                Cap_vcr = objVendaCarteiraReceberRecebidaInfo.Cap_vcr
            End If
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.PadraoCobrancaOriginal_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.PadraoCobrancaOriginal_vcr)
            Else
                PadraoCobrancaOriginal_vcr = objVendaCarteiraReceberRecebidaInfo.PadraoCobrancaOriginal_vcr
            End If
            UsrCad_vcr = objVendaCarteiraReceberRecebidaInfo.UsrCad_vcr
            DataCad_vcr = objVendaCarteiraReceberRecebidaInfo.DataCad_vcr
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.UsrExclusao_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.UsrExclusao_vcr)
            Else
                UsrExclusao_vcr = objVendaCarteiraReceberRecebidaInfo.UsrExclusao_vcr
            End If
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.TipoExclusao_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.TipoExclusao_vcr)
            Else
                TipoExclusao_vcr = objVendaCarteiraReceberRecebidaInfo.TipoExclusao_vcr
            End If
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.Valor_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.Valor_vcr)
            Else
                Valor_vcr = objVendaCarteiraReceberRecebidaInfo.Valor_vcr
            End If
            ' Written without a null test, so this column always gets the info's value even when
            ' the neighbouring nullable values are nulled.
            ValorPrincipalPrice_vcr = objVendaCarteiraReceberRecebidaInfo.ValorPrincipalPrice_vcr
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapJuros_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapJuros_vcr)
            Else
                CapJuros_vcr = objVendaCarteiraReceberRecebidaInfo.CapJuros_vcr
            End If
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.VlJurosParc_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.VlJurosParc_vcr)
            Else
                VlJurosParc_vcr = objVendaCarteiraReceberRecebidaInfo.VlJurosParc_vcr
            End If
            ValorJurosPrice_vcr = objVendaCarteiraReceberRecebidaInfo.ValorJurosPrice_vcr
            VlJurosParcEmb_vcr = objVendaCarteiraReceberRecebidaInfo.VlJurosParcEmb_vcr
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapCorrecao_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapCorrecao_vcr)
            Else
                CapCorrecao_vcr = objVendaCarteiraReceberRecebidaInfo.CapCorrecao_vcr
            End If
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.VlCorrecao_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.VlCorrecao_vcr)
            Else
                VlCorrecao_vcr = objVendaCarteiraReceberRecebidaInfo.VlCorrecao_vcr
            End If
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.VlCorrecaoEmb_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.VlCorrecaoEmb_vcr)
            Else
                VlCorrecaoEmb_vcr = objVendaCarteiraReceberRecebidaInfo.VlCorrecaoEmb_vcr
            End If
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapMulta_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapMulta_vcr)
            Else
                CapMulta_vcr = objVendaCarteiraReceberRecebidaInfo.CapMulta_vcr
            End If
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.VlMulta_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.VlMulta_vcr)
            Else
                VlMulta_vcr = objVendaCarteiraReceberRecebidaInfo.VlMulta_vcr
            End If
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapJurosAtr_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapJurosAtr_vcr)
            Else
                CapJurosAtr_vcr = objVendaCarteiraReceberRecebidaInfo.CapJurosAtr_vcr
            End If
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.VlJuros_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.VlJuros_vcr)
            Else
                VlJuros_vcr = objVendaCarteiraReceberRecebidaInfo.VlJuros_vcr
            End If
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapCorrecaoAtr_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapCorrecaoAtr_vcr)
            Else
                CapCorrecaoAtr_vcr = objVendaCarteiraReceberRecebidaInfo.CapCorrecaoAtr_vcr
            End If
            ' Copied unconditionally, unlike the CapCorrecaoAtr_vcr column just above it, which
            ' goes through the null check.
            VlCorrecaoAtr_vcr = objVendaCarteiraReceberRecebidaInfo.VlCorrecaoAtr_vcr
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapDescontoAntec_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapDescontoAntec_vcr)
            Else
                CapDescontoAntec_vcr = objVendaCarteiraReceberRecebidaInfo.CapDescontoAntec_vcr
            End If
            VlrDescAdiant_vcr = objVendaCarteiraReceberRecebidaInfo.VlrDescAdiant_vcr
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapTaxaBol_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapTaxaBol_vcr)
            Else
                CapTaxaBol_vcr = objVendaCarteiraReceberRecebidaInfo.CapTaxaBol_vcr
            End If
            VlTaxaBol_vcr = objVendaCarteiraReceberRecebidaInfo.VlTaxaBol_vcr
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapDescontoCusta_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapDescontoCusta_vcr)
            Else
                CapDescontoCusta_vcr = objVendaCarteiraReceberRecebidaInfo.CapDescontoCusta_vcr
            End If
            ValDescontoCusta_vcr = objVendaCarteiraReceberRecebidaInfo.ValDescontoCusta_vcr
            ValDescontoImposto_vcr = objVendaCarteiraReceberRecebidaInfo.ValDescontoImposto_vcr
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapRepasse_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapRepasse_vcr)
            Else
                CapRepasse_vcr = objVendaCarteiraReceberRecebidaInfo.CapRepasse_vcr
            End If
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapAcrescimo_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapAcrescimo_vcr)
            Else
                CapAcrescimo_vcr = objVendaCarteiraReceberRecebidaInfo.CapAcrescimo_vcr
            End If
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapDesconto_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapDesconto_vcr)
            Else
                CapDesconto_vcr = objVendaCarteiraReceberRecebidaInfo.CapDesconto_vcr
            End If
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapDescontoCondicional_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.CapDescontoCondicional_vcr)
            Else
                CapDescontoCondicional_vcr = objVendaCarteiraReceberRecebidaInfo.CapDescontoCondicional_vcr
            End If
            ' Copied unconditionally. StatusEnvioParcelaFidc_vcr, the last column, is the only one
            ' after it and keeps the null-aware branch.
            Data_vcr = objVendaCarteiraReceberRecebidaInfo.Data_vcr
            If objVendaCarteiraReceberRecebidaInfo.IsColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.StatusEnvioParcelaFidc_vcr) Then
                SetColumnNull(objVendaCarteiraReceberRecebidaInfo.ColumnNames.StatusEnvioParcelaFidc_vcr)
            Else
                StatusEnvioParcelaFidc_vcr = objVendaCarteiraReceberRecebidaInfo.StatusEnvioParcelaFidc_vcr
            End If

        Catch ex As System.Exception
            ' Throw with no argument rethrows the same exception with its original stack trace, so
            ' callers see the failure exactly as raised inside the Try.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the Id_vcr held by the info object after MyBase.Insert has run. Any key the base
    ''' insert writes back onto the object is what the caller receives. The value is read from the
    ''' info, not from this entity's current row.
    ''' </summary>
    Public Function Insert(ByVal objVendaCarteiraReceberRecebidaInfo As VendaCarteiraReceberRecebidaInfo) As System.Int32
        Try
            ' Validation comes before the base insert, so a rejected info never reaches the
            ' database call.
            ValidaDados(objVendaCarteiraReceberRecebidaInfo)

            MyBase.Insert(objVendaCarteiraReceberRecebidaInfo)

            Return objVendaCarteiraReceberRecebidaInfo.Id_vcr

        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same validation as Insert and AddNew and then passes the info unchanged to the base
    ''' Alter. No in-memory row is repositioned here.
    ''' </summary>
    Public Sub Alter(ByVal objVendaCarteiraReceberRecebidaInfo As VendaCarteiraReceberRecebidaInfo)
        Try
            ValidaDados(objVendaCarteiraReceberRecebidaInfo)

            MyBase.Alter(objVendaCarteiraReceberRecebidaInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks the id, wraps it in a new info that holds only Id_vcr, and delegates to the info
    ''' overload. That overload calls ValidaDELETE again, so on this path the check runs twice for
    ''' the same id.
    ''' </summary>
    Public Sub Delete(ByVal Id_vcr As System.Int32)
        Try
            ValidaDELETE(Id_vcr)
            Dim objVendaCarteiraReceberRecebidaInfo As New VendaCarteiraReceberRecebidaInfo
            objVendaCarteiraReceberRecebidaInfo.Id_vcr = Id_vcr
            Delete(objVendaCarteiraReceberRecebidaInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first and then mirrors the removal in the loaded recordset.
    ''' This keeps a caller that is browsing the rows from still seeing the deleted record.
    ''' </summary>
    Public Sub Delete(ByVal objVendaCarteiraReceberRecebidaInfo As VendaCarteiraReceberRecebidaInfo)
        Dim objVendaCarteiraReceberRecebida As New VendaCarteiraReceberRecebida

        Try
            ' If validation throws, the base delete is skipped and nothing is removed from either
            ' the database or the loaded rows.
            ValidaDELETE(objVendaCarteiraReceberRecebidaInfo.Id_vcr)
            MyBase.Delete(objVendaCarteiraReceberRecebidaInfo)

            ' The local sync runs only when rows are loaded. With zero rows there is nothing to
            ' reposition or remove, so the call ends after the base delete.
            If Me.RowCount <> 0 Then
                'coloca posi√ß√£o e filtro no objeto para poder fazer o RestaurarPosicaoFiltro() depois de fazer o REQUERY
                Me.ArmazenarPosicaoEFiltro()
                'REQUERY para dar posi√ß√£o no Recordset
                Dim objVendaCarteiraReceberRecebidaInfo2 As New VendaCarteiraReceberRecebidaInfo
                ' A fresh info carrying only the key is used for the search, so the lookup depends
                ' on Id_vcr alone and not on other values in the caller's object.
                objVendaCarteiraReceberRecebidaInfo2.Id_vcr = objVendaCarteiraReceberRecebidaInfo.Id_vcr
                ' FindByPrimaryKey moves the current position and filter. This is why
                ' ArmazenarPosicaoEFiltro must run before it and RestaurarPosicaoFiltro after it;
                ' reversing that order would leave the caller on the searched row.
                MyBase.FindByPrimaryKey(objVendaCarteiraReceberRecebidaInfo2)
                ' EOF after the search means the key is not among the loaded rows. In that case
                ' nothing is removed locally and only the restore step runs.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                'recupera filtro e posi√ß√£o antes do delete
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Metodos Relacionamentos"
#End Region

#Region "Metodos Auxiliares"
    'Obtem as informacoes do registro posicionado do Recordset 
    Public Function GetInfoData() As VendaCarteiraReceberRecebidaInfo
        ' Builds a new info object even when there is no current row, so callers always receive an
        ' instance and must judge emptiness from its contents.
        Dim objVendaCarteiraReceberRecebidaInfo As New VendaCarteiraReceberRecebidaInfo
        ' The condition is false when BOF or EOF is true, that is, when there is no current
        ' row. In that case the method returns a new, unfilled info object instead of
        ' raising an error.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' Unlike AddNew, this copies Id_vcr, so an info read here carries the row's key into
            ' later Alter or Delete calls.
            objVendaCarteiraReceberRecebidaInfo.Id_vcr = Id_vcr
            objVendaCarteiraReceberRecebidaInfo.Idvc_vcr = Idvc_vcr
            objVendaCarteiraReceberRecebidaInfo.Excluida_vcr = Excluida_vcr
            objVendaCarteiraReceberRecebidaInfo.Empresa_vcr = Empresa_vcr
            objVendaCarteiraReceberRecebidaInfo.Obra_vcr = Obra_vcr
            objVendaCarteiraReceberRecebidaInfo.NumVend_vcr = NumVend_vcr
            objVendaCarteiraReceberRecebidaInfo.Tipo_vcr = Tipo_vcr
            objVendaCarteiraReceberRecebidaInfo.NumParc_vcr = NumParc_vcr
            objVendaCarteiraReceberRecebidaInfo.NumParcGer_vcr = NumParcGer_vcr
            objVendaCarteiraReceberRecebidaInfo.DataContabil_vcr = DataContabil_vcr
            ' Column names here are literal strings, while AddNew uses ColumnNames. Renaming a
            ' column means updating both places.
            If Not IsColumnNull("DataEstorno_vcr") Then
                ' When the column is null, the info property is left untouched. It keeps whatever
                ' a new info object holds, instead of being assigned the row's null.
                objVendaCarteiraReceberRecebidaInfo.DataEstorno_vcr = DataEstorno_vcr
            End If
            If Not IsColumnNull("Cap_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.Cap_vcr = Cap_vcr
            End If
            If Not IsColumnNull("PadraoCobrancaOriginal_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.PadraoCobrancaOriginal_vcr = PadraoCobrancaOriginal_vcr
            End If
            ' UsrCad_vcr and DataCad_vcr are read without a null test, matching AddNew, which also
            ' writes them unconditionally.
            objVendaCarteiraReceberRecebidaInfo.UsrCad_vcr = UsrCad_vcr
            objVendaCarteiraReceberRecebidaInfo.DataCad_vcr = DataCad_vcr
            If Not IsColumnNull("UsrExclusao_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.UsrExclusao_vcr = UsrExclusao_vcr
            End If
            If Not IsColumnNull("TipoExclusao_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.TipoExclusao_vcr = TipoExclusao_vcr
            End If
            If Not IsColumnNull("Valor_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.Valor_vcr = Valor_vcr
            End If
            ' Read without a null test, in line with AddNew writing this column without one.
            objVendaCarteiraReceberRecebidaInfo.ValorPrincipalPrice_vcr = ValorPrincipalPrice_vcr
            If Not IsColumnNull("CapJuros_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.CapJuros_vcr = CapJuros_vcr
            End If
            If Not IsColumnNull("VlJurosParc_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.VlJurosParc_vcr = VlJurosParc_vcr
            End If
            objVendaCarteiraReceberRecebidaInfo.ValorJurosPrice_vcr = ValorJurosPrice_vcr
            objVendaCarteiraReceberRecebidaInfo.VlJurosParcEmb_vcr = VlJurosParcEmb_vcr
            If Not IsColumnNull("CapCorrecao_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.CapCorrecao_vcr = CapCorrecao_vcr
            End If
            If Not IsColumnNull("VlCorrecao_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.VlCorrecao_vcr = VlCorrecao_vcr
            End If
            If Not IsColumnNull("VlCorrecaoEmb_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.VlCorrecaoEmb_vcr = VlCorrecaoEmb_vcr
            End If
            If Not IsColumnNull("CapMulta_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.CapMulta_vcr = CapMulta_vcr
            End If
            If Not IsColumnNull("VlMulta_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.VlMulta_vcr = VlMulta_vcr
            End If
            If Not IsColumnNull("CapJurosAtr_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.CapJurosAtr_vcr = CapJurosAtr_vcr
            End If
            If Not IsColumnNull("VlJuros_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.VlJuros_vcr = VlJuros_vcr
            End If
            If Not IsColumnNull("CapCorrecaoAtr_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.CapCorrecaoAtr_vcr = CapCorrecaoAtr_vcr
            End If
            ' VlCorrecaoAtr_vcr is copied unconditionally, matching its unconditional write in
            ' AddNew.
            objVendaCarteiraReceberRecebidaInfo.VlCorrecaoAtr_vcr = VlCorrecaoAtr_vcr
            If Not IsColumnNull("CapDescontoAntec_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.CapDescontoAntec_vcr = CapDescontoAntec_vcr
            End If
            objVendaCarteiraReceberRecebidaInfo.VlrDescAdiant_vcr = VlrDescAdiant_vcr
            If Not IsColumnNull("CapTaxaBol_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.CapTaxaBol_vcr = CapTaxaBol_vcr
            End If
            objVendaCarteiraReceberRecebidaInfo.VlTaxaBol_vcr = VlTaxaBol_vcr
            If Not IsColumnNull("CapDescontoCusta_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.CapDescontoCusta_vcr = CapDescontoCusta_vcr
            End If
            objVendaCarteiraReceberRecebidaInfo.ValDescontoCusta_vcr = ValDescontoCusta_vcr
            objVendaCarteiraReceberRecebidaInfo.ValDescontoImposto_vcr = ValDescontoImposto_vcr
            If Not IsColumnNull("CapRepasse_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.CapRepasse_vcr = CapRepasse_vcr
            End If
            If Not IsColumnNull("CapAcrescimo_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.CapAcrescimo_vcr = CapAcrescimo_vcr
            End If
            If Not IsColumnNull("CapDesconto_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.CapDesconto_vcr = CapDesconto_vcr
            End If
            If Not IsColumnNull("CapDescontoCondicional_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.CapDescontoCondicional_vcr = CapDescontoCondicional_vcr
            End If
            ' Data_vcr is copied directly, while the StatusEnvioParcelaFidc_vcr column that
            ' follows is null-aware, as in AddNew.
            objVendaCarteiraReceberRecebidaInfo.Data_vcr = Data_vcr
            If Not IsColumnNull("StatusEnvioParcelaFidc_vcr") Then
                objVendaCarteiraReceberRecebidaInfo.StatusEnvioParcelaFidc_vcr = StatusEnvioParcelaFidc_vcr
            End If
        End If
        ' Returns the filled info when a current row exists, or an unfilled one at BOF or EOF.
        Return objVendaCarteiraReceberRecebidaInfo
    End Function
#End Region

#Region "Classe Parameters para passagem de parÀmetros"
    ' Classe que encapsula os par√°metros dos m√©todos Insert, Alter e Save
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' Each Get calls CriaADODBAParameter again and caches nothing in this class, so every
        ''' access produces a parameter from the factory's result. The name string must match the
        ''' parameter name the command text uses.
        ''' </summary>
        Public Shared ReadOnly Property Id_vcr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Id_vcr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Idvc_vcr() As UAUADODB.Parameter
            Get
                ' Int columns pass 0 as size, the same as the other fixed-width types in this
                ' class. Only VarChar parameters give a real length.
                Return UAUADODBUtil.CriaADODBAParameter("@Idvc_vcr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Excluida_vcr() As UAUADODB.Parameter
            Get
                ' Bit carries a true or false flag, which matches the Excluida_vcr value that
                ' AddNew copies without a null check.
                Return UAUADODBUtil.CriaADODBAParameter("@Excluida_vcr", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_vcr() As UAUADODB.Parameter
            Get
                ' SmallInt holds values from -32768 to 32767, so Empresa_vcr values outside that
                ' range cannot be sent through this parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vcr", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_vcr() As UAUADODB.Parameter
            Get
                ' The size of 5 limits Obra_vcr to five characters. Longer values exceed the
                ' declared parameter length.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_vcr", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumVend_vcr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVend_vcr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Tipo_vcr() As UAUADODB.Parameter
            Get
                ' Declared as VarChar of length 3, so Tipo_vcr values are limited to three
                ' characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_vcr", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property
        Public Shared ReadOnly Property NumParc_vcr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_vcr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumParcGer_vcr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_vcr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataContabil_vcr() As UAUADODB.Parameter
            Get
                ' DateTime parameters pass size 0, like the other fixed-width types.
                ' DataContabil_vcr is never null-checked in AddNew or GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@DataContabil_vcr", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataEstorno_vcr() As UAUADODB.Parameter
            Get
                ' DataEstorno_vcr is nullable in AddNew and GetInfoData, but the parameter
                ' declaration itself does not differ from the non-nullable DateTime above it.
                Return UAUADODBUtil.CriaADODBAParameter("@DataEstorno_vcr", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Cap_vcr() As UAUADODB.Parameter
            Get
                ' Cap_vcr and the other Cap columns below all use VarChar of length 30, so their
                ' texts must stay within 30 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_vcr", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property PadraoCobrancaOriginal_vcr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PadraoCobrancaOriginal_vcr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_vcr() As UAUADODB.Parameter
            Get
                ' UsrCad_vcr and UsrExclusao_vcr share a VarChar length of 8. A user value longer
                ' than 8 characters exceeds either parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_vcr", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_vcr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_vcr", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrExclusao_vcr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrExclusao_vcr", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property TipoExclusao_vcr() As UAUADODB.Parameter
            Get
                ' TinyInt holds 0 to 255, which bounds the values TipoExclusao_vcr can pass.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoExclusao_vcr", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Valor_vcr() As UAUADODB.Parameter
            Get
                ' Monetary columns use UAUADODB.DataTypeEnum.adDouble instead of SqlDbType. The S
                ' suffix makes 6 a Short literal, selecting the factory overload that takes a
                ' fourth argument after 18.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_vcr", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property ValorPrincipalPrice_vcr() As UAUADODB.Parameter
            Get
                ' Same type and arguments as Valor_vcr. Every adDouble parameter in this class
                ' passes 18 and 6S, so a change to one usually belongs on all of them.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorPrincipalPrice_vcr", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property CapJuros_vcr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapJuros_vcr", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property VlJurosParc_vcr() As UAUADODB.Parameter
            Get
                ' VlJurosParc_vcr is nullable in AddNew, but it gets the same adDouble declaration
                ' as the non-nullable ValorJurosPrice_vcr that follows.
                Return UAUADODBUtil.CriaADODBAParameter("@VlJurosParc_vcr", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property ValorJurosPrice_vcr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorJurosPrice_vcr", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property VlJurosParcEmb_vcr() As UAUADODB.Parameter
            Get
                ' VlJurosParcEmb_vcr is copied without a null check in AddNew and GetInfoData. Its
                ' parameter matches the other adDouble columns.
                Return UAUADODBUtil.CriaADODBAParameter("@VlJurosParcEmb_vcr", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property CapCorrecao_vcr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapCorrecao_vcr", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property VlCorrecao_vcr() As UAUADODB.Parameter
            Get
                ' VlCorrecao_vcr and VlCorrecaoEmb_vcr use identical adDouble declarations, and
                ' both are null-aware in AddNew.
                Return UAUADODBUtil.CriaADODBAParameter("@VlCorrecao_vcr", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property VlCorrecaoEmb_vcr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlCorrecaoEmb_vcr", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property CapMulta_vcr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapMulta_vcr", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property VlMulta_vcr() As UAUADODB.Parameter
            Get
                ' VlMulta_vcr follows the same adDouble pattern with 18 and 6S.
                Return UAUADODBUtil.CriaADODBAParameter("@VlMulta_vcr", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property CapJurosAtr_vcr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapJurosAtr_vcr", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property VlJuros_vcr() As UAUADODB.Parameter
            Get
                ' VlJuros_vcr is declared like the other value columns. Its capture text column,
                ' CapJurosAtr_vcr, sits just above it as VarChar of length 30.
                Return UAUADODBUtil.CriaADODBAParameter("@VlJuros_vcr", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property CapCorrecaoAtr_vcr() As UAUADODB.Parameter
            Get
                ' CapCorrecaoAtr_vcr is the last parameter defined here, VarChar of length 30 like
                ' the other Cap columns. VlCorrecaoAtr_vcr and the later columns have no property
                ' in this part of the Parameters class.
                Return UAUADODBUtil.CriaADODBAParameter("@CapCorrecaoAtr_vcr", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

    End Class
#End Region

End Class
