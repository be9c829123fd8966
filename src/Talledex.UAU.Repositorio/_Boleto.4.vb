' Copies boleto records between BoletoInfo objects and the current row of this entity's recordset,
' and passes insert, alter and delete requests through validation before handing them to the
' SqlClientEntity base class. AddNew and GetInfoData mirror each other. AddNew writes a
' BoletoInfo's fields into a row, reusing the row with the same key when the lookup finds one, and
' GetInfoData reads the current row back into a new BoletoInfo. Both skip nullable columns that
' hold null. Delete removes the record through the base class, then drops the matching local row
' while keeping the caller's cursor position and filter. The nested Parameters class builds ADODB
' parameters for the columns SeuNum_Bol through DataCorrecao_Bol, each named after its column with
' an @ prefix.
Imports System
Imports System.Data
Imports Microsoft.VisualBasic
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Boleto : Inherits SqlClientEntity

#Region "Métodos Típicos"

#Region "AddNew"

    ''' <summary>
    ''' Cria um registro do tipo BoletoInfo no recordset
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objBoletoInfo As BoletoInfo)
        ' ValidaDados runs before the recordset is touched. If it throws, the exception leaves the
        ' method before any row is looked up or added, and the cursor stays where the caller left
        ' it.
        Try
            ValidaDados(objBoletoInfo)
            ' RowCount is used as a Boolean here. A count of 0 converts to False and any other
            ' count, such as 3, converts to True. An empty recordset therefore skips the key
            ' lookup and always gets a fresh row from the base AddNew.
            If MyBase.RowCount Then
                'encontrar o registro que se quer fazer inclusão
                MyBase.FindByPrimaryKey(objBoletoInfo)
                ' Eof after the lookup means no row has this key. Example: with three rows whose
                ' keys are (1, 10), (1, 11) and (2, 10), adding Banco_Bol 1 and SeuNum_Bol 12
                ' reaches Eof and appends a row. Adding (1, 11) instead leaves that row current,
                ' and its columns are overwritten rather than duplicated.
                If Me.DefaultView.Eof Then
                    ' Only this branch creates a row. When the key already exists, no new row is
                    ' made and the method acts as an in-place update of the local copy.
                    MyBase.AddNew()
                End If
            Else
                'chamar a função da classe pai
                MyBase.AddNew()
            End If
            ' The key columns SeuNum_Bol and Banco_Bol, and the emission, generation and
            ' file-number columns after them, are copied without a null check. Whatever the
            ' BoletoInfo holds for them, including its defaults, is written to the row.
            Me.SeuNum_Bol = objBoletoInfo.SeuNum_Bol
            Me.Banco_Bol = objBoletoInfo.Banco_Bol
            Me.DataEmis_Bol = objBoletoInfo.DataEmis_Bol
            Me.DataGera_Bol = objBoletoInfo.DataGera_Bol
            Me.NumArq_Bol = objBoletoInfo.NumArq_Bol
            ' Each nullable column follows the same pattern. If the source object marks the column
            ' null, the row's column is set to null explicitly instead of receiving a value. This
            ' also clears a value left in a reused row when the lookup above found an existing
            ' key.
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.LocalPgto_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.LocalPgto_Bol)
            Else
                Me.LocalPgto_Bol = objBoletoInfo.LocalPgto_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.NumDoc_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.NumDoc_Bol)
            Else
                Me.NumDoc_Bol = objBoletoInfo.NumDoc_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.Aceite_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.Aceite_Bol)
            Else
                Me.Aceite_Bol = objBoletoInfo.Aceite_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.Especie_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.Especie_Bol)
            Else
                Me.Especie_Bol = objBoletoInfo.Especie_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.Carteira_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.Carteira_Bol)
            Else
                Me.Carteira_Bol = objBoletoInfo.Carteira_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.EspecieDoc_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.EspecieDoc_Bol)
            Else
                Me.EspecieDoc_Bol = objBoletoInfo.EspecieDoc_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.AgCodCed_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.AgCodCed_Bol)
            Else
                Me.AgCodCed_Bol = objBoletoInfo.AgCodCed_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.NossoNum_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.NossoNum_Bol)
            Else
                Me.NossoNum_Bol = objBoletoInfo.NossoNum_Bol
            End If
            ' The monetary columns from ValDesconto_Bol to ValDoc_Bol use the same null-or-copy
            ' pattern. A null here reaches the row as null rather than as zero, so a caller sees
            ' it distinctly from a real 0 amount.
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.ValDesconto_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.ValDesconto_Bol)
            Else
                Me.ValDesconto_Bol = objBoletoInfo.ValDesconto_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.ValDeducao_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.ValDeducao_Bol)
            Else
                Me.ValDeducao_Bol = objBoletoInfo.ValDeducao_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.ValMoraMulta_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.ValMoraMulta_Bol)
            Else
                Me.ValMoraMulta_Bol = objBoletoInfo.ValMoraMulta_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.ValAcrescimo_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.ValAcrescimo_Bol)
            Else
                Me.ValAcrescimo_Bol = objBoletoInfo.ValAcrescimo_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.ValCobrado_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.ValCobrado_Bol)
            Else
                Me.ValCobrado_Bol = objBoletoInfo.ValCobrado_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.ValDoc_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.ValDoc_Bol)
            Else
                Me.ValDoc_Bol = objBoletoInfo.ValDoc_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.Instrucao_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.Instrucao_Bol)
            Else
                Me.Instrucao_Bol = objBoletoInfo.Instrucao_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.CampoLivre_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.CampoLivre_Bol)
            Else
                Me.CampoLivre_Bol = objBoletoInfo.CampoLivre_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.DataCorrecao_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.DataCorrecao_Bol)
            Else
                Me.DataCorrecao_Bol = objBoletoInfo.DataCorrecao_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.UsoBanco_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.UsoBanco_Bol)
            Else
                Me.UsoBanco_Bol = objBoletoInfo.UsoBanco_Bol
            End If
            ' ClienteVen_Bol and DataVenc_bol are copied unconditionally, like the key columns, so
            ' the source object's value is always written to the row.
            Me.ClienteVen_Bol = objBoletoInfo.ClienteVen_Bol
            Me.DataVenc_bol = objBoletoInfo.DataVenc_bol
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.ValDiaAtraso_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.ValDiaAtraso_Bol)
            Else
                Me.ValDiaAtraso_Bol = objBoletoInfo.ValDiaAtraso_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.ValMultaAtraso_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.ValMultaAtraso_Bol)
            Else
                Me.ValMultaAtraso_Bol = objBoletoInfo.ValMultaAtraso_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.Empresa_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.Empresa_bol)
            Else
                Me.Empresa_bol = objBoletoInfo.Empresa_bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.ContaBanco_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.ContaBanco_bol)
            Else
                Me.ContaBanco_bol = objBoletoInfo.ContaBanco_bol
            End If
            ' BoletoParcial_bol gets no null check. The source value, default or not, always lands
            ' in the row.
            Me.BoletoParcial_bol = objBoletoInfo.BoletoParcial_bol
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.InstrucaoImp_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.InstrucaoImp_bol)
            Else
                Me.InstrucaoImp_bol = objBoletoInfo.InstrucaoImp_bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.LinhaDigitavel_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.LinhaDigitavel_Bol)
            Else
                Me.LinhaDigitavel_Bol = objBoletoInfo.LinhaDigitavel_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.DataAlt_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.DataAlt_Bol)
            Else
                Me.DataAlt_Bol = objBoletoInfo.DataAlt_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.CedenteRemessa_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.CedenteRemessa_bol)
            Else
                Me.CedenteRemessa_bol = objBoletoInfo.CedenteRemessa_bol
            End If
            ' EnviaPorEmail_bol is copied directly. The two e-mail date columns that follow keep
            ' the null-or-copy pattern, so a boleto can carry the flag with either date still
            ' null.
            Me.EnviaPorEmail_bol = objBoletoInfo.EnviaPorEmail_bol
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.DataEnvioPorEmail_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.DataEnvioPorEmail_bol)
            Else
                Me.DataEnvioPorEmail_bol = objBoletoInfo.DataEnvioPorEmail_bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.TipoCobranca_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.TipoCobranca_bol)
            Else
                Me.TipoCobranca_bol = objBoletoInfo.TipoCobranca_bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.DataReenvioPorEmail_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.DataReenvioPorEmail_bol)
            Else
                Me.DataReenvioPorEmail_bol = objBoletoInfo.DataReenvioPorEmail_bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.EmpresaPcb_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.EmpresaPcb_bol)
            Else
                Me.EmpresaPcb_bol = objBoletoInfo.EmpresaPcb_bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.NumPcb_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.NumPcb_bol)
            Else
                Me.NumPcb_bol = objBoletoInfo.NumPcb_bol
            End If
            ' Origem_bol is assigned without a null check, unlike the bank, agency and
            ' registration columns around it.
            Me.Origem_bol = objBoletoInfo.Origem_bol
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.Agencia_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.Agencia_bol)
            Else
                Me.Agencia_bol = objBoletoInfo.Agencia_bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.Convenio_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.Convenio_bol)
            Else
                Me.Convenio_bol = objBoletoInfo.Convenio_bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.TipoInsc_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.TipoInsc_bol)
            Else
                Me.TipoInsc_bol = objBoletoInfo.TipoInsc_bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.CGC_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.CGC_bol)
            Else
                Me.CGC_bol = objBoletoInfo.CGC_bol
            End If
            ' RegistroOnLine_Bol and OrigemBoleto_bol are the last columns written without a null
            ' check. Every column after them goes through the nullable pattern.
            Me.RegistroOnLine_Bol = objBoletoInfo.RegistroOnLine_Bol
            Me.OrigemBoleto_bol = objBoletoInfo.OrigemBoleto_bol
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.Ididc_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.Ididc_bol)
            Else
                Me.Ididc_bol = objBoletoInfo.Ididc_bol
            End If
            ' BoletoBase64_bol is handled like every other nullable column. The value is assigned
            ' as the source object holds it, with no transformation in this method.
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.BoletoBase64_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.BoletoBase64_bol)
            Else
                Me.BoletoBase64_bol = objBoletoInfo.BoletoBase64_bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.IdUnicoIntermediario_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.IdUnicoIntermediario_bol)
            Else
                Me.IdUnicoIntermediario_bol = objBoletoInfo.IdUnicoIntermediario_bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.CodigoDeBarras_Bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.CodigoDeBarras_Bol)
            Else
                Me.CodigoDeBarras_Bol = objBoletoInfo.CodigoDeBarras_Bol
            End If
            If objBoletoInfo.IsColumnNull(objBoletoInfo.ColumnNames.IdUnicoCancelamento_bol) Then
                MyBase.SetColumnNull(objBoletoInfo.ColumnNames.IdUnicoCancelamento_bol)
            Else
                Me.IdUnicoCancelamento_bol = objBoletoInfo.IdUnicoCancelamento_bol
            End If

        Catch e As System.Exception
            ' The bare Throw rethrows the caught exception with its original stack. Any failure
            ' from validation, the lookup or a column assignment reaches the caller unchanged, and
            ' the row may already hold some of the new values at that point.
            Throw
        End Try
    End Sub

#End Region

#Region "Insert"

    ''' <summary>
    ''' Unlike AddNew, Insert and Alter leave the local recordset alone in this class. They validate
    ''' the object and delegate the write entirely to the base class.
    ''' </summary>
    Public Sub Insert(ByVal objBoletoInfo As BoletoInfo)
        Try
            Me.ValidaDados(objBoletoInfo)
            ' The base Insert is reached only when ValidaDados returns without throwing.
            MyBase.Insert(objBoletoInfo)
        Catch e As System.Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Alter"

    ''' <summary>
    ''' Alter follows the same order as Insert: ValidaDados first, then the base Alter, with
    ''' exceptions rethrown as they are.
    ''' </summary>
    Public Sub Alter(ByVal objBoletoInfo As BoletoInfo)
        Try
            Me.ValidaDados(objBoletoInfo)
            ' The base Alter receives the same BoletoInfo that was validated, with no copy or
            ' change made here.
            MyBase.Alter(objBoletoInfo)
        Catch e As System.Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Delete"

    ''' <summary>
    ''' Função que faz exclusão de um objeto do tipo BoletoInfo 
    ''' </summary>
    Public Overloads Sub Delete(ByVal Banco_Bol as int16,ByVal SeuNum_Bol as int64)
        ' This overload takes only the two key values. It checks them with ValidaDELETE, then
        ' builds a BoletoInfo holding just the key and forwards it to the object-based overload.
        Try
           ' The object-based overload calls ValidaDELETE again with the same Banco_Bol and
           ' SeuNum_Bol. Any side effect of that validation happens twice per call through this
           ' overload.
           Me.ValidaDELETE(Banco_Bol,SeuNum_Bol)
            ' Only SeuNum_Bol and Banco_Bol are set on this object. Example: Delete(1, 42)
            ' produces a BoletoInfo with Banco_Bol 1 and SeuNum_Bol 42, and every other field
            ' keeps the defaults of a new BoletoInfo.
            Dim objBoletoInfo   As New BoletoInfo
            objBoletoInfo.SeuNum_Bol = SeuNum_Bol
objBoletoInfo.Banco_Bol = Banco_Bol
            ' This resolves to the BoletoInfo overload below, which performs the base delete and
            ' the local row removal.
            Delete(objBoletoInfo)
        Catch e As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Função que faz exclusão de um objeto do tipo BoletoInfo 
    ''' </summary>
    Public Overloads Sub Delete(ByVal objBoletoInfo As BoletoInfo)
        Dim objBoleto As New Boleto
        ' The order is validation, then the base delete, then removal of the cached row. If
        ' validation or the base delete throws, the local recordset is left exactly as it was.
        Try

            'validando exclusão
            Me.ValidaDELETE(objBoletoInfo.Banco_Bol, objBoletoInfo.SeuNum_Bol)

        
            ' The base class deletes the record first. The steps below only bring the local
            ' recordset in line with that deletion.
            MyBase.Delete(objBoletoInfo)

            ' With no rows loaded there is nothing to remove locally. The position and filter
            ' handling is skipped entirely.
            If MyBase.RowCount <> 0 Then
                ' The cursor position and filter are saved before FindByPrimaryKey moves the view.
                ' This lets the caller's browsing state be put back once the matching row is gone.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A separate object holding only the key is used for the lookup, so the lookup
                ' depends only on SeuNum_Bol and Banco_Bol.
                Dim objBoletoInfoKey As New BoletoInfo
                objBoletoInfoKey.SeuNum_Bol = objBoletoInfo.SeuNum_Bol
objBoletoInfoKey.Banco_Bol = objBoletoInfo.Banco_Bol
                MyBase.FindByPrimaryKey(objBoletoInfoKey)
                ' If the key is not found in the loaded rows, for example because that boleto was
                ' never fetched, the view is at Eof. In that case the local recordset is left
                ' unchanged and only the base delete has happened.
                If Not Me.DefaultView.Eof Then
                    ' adAffectCurrent limits the deletion to the row the lookup left current, so
                    ' other rows in the view are untouched.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' The deletion is accepted only for the current record, so this removal is not
                    ' kept as a pending change. The record was already deleted through the base
                    ' call above.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' This restores the position and filter saved before the lookup. If the saved
                ' position was the deleted row itself, what becomes current depends on
                ' RestaurarPosicaoFiltro.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch e As System.Exception
            Throw
        End Try

    End Sub

#End Region

#Region "GetInfoData"

    Public Function GetInfoData() As BoletoInfo

        ' The object is created before the Eof/Bof check, so this method never returns Nothing. A
        ' caller cannot tell an empty view from a row whose copied values match the defaults of a
        ' new BoletoInfo.
        Dim objBoletoInfo As New BoletoInfo

        ' The copy is skipped when the view is at Bof or Eof, where there is no current
        ' row, as for an empty recordset. In that case a new BoletoInfo with its default
        ' values is returned.
        If Not Me.DefaultView.Eof And Not Me.DefaultView.Bof Then
            ' The key columns and the other non-nullable columns are read directly from the
            ' current row, mirroring the unconditional assignments in AddNew.
            objBoletoInfo.SeuNum_Bol = Me.SeuNum_Bol
            objBoletoInfo.Banco_Bol = Me.Banco_Bol
            objBoletoInfo.DataEmis_Bol = Me.DataEmis_Bol
            objBoletoInfo.DataGera_Bol = Me.DataGera_Bol
            objBoletoInfo.NumArq_Bol = Me.NumArq_Bol
            ' Null checks here use literal column-name strings, while AddNew uses ColumnNames.
            ' Renaming a column means changing both. A null column is simply not assigned, so the
            ' returned object keeps whatever a new BoletoInfo holds for it.
            If Not MyBase.IsColumnNull("LocalPgto_Bol") Then
                objBoletoInfo.LocalPgto_Bol = Me.LocalPgto_Bol
            End If
            If Not MyBase.IsColumnNull("NumDoc_Bol") Then
                objBoletoInfo.NumDoc_Bol = Me.NumDoc_Bol
            End If
            If Not MyBase.IsColumnNull("Aceite_Bol") Then
                objBoletoInfo.Aceite_Bol = Me.Aceite_Bol
            End If
            If Not MyBase.IsColumnNull("Especie_Bol") Then
                objBoletoInfo.Especie_Bol = Me.Especie_Bol
            End If
            If Not MyBase.IsColumnNull("Carteira_Bol") Then
                objBoletoInfo.Carteira_Bol = Me.Carteira_Bol
            End If
            If Not MyBase.IsColumnNull("EspecieDoc_Bol") Then
                objBoletoInfo.EspecieDoc_Bol = Me.EspecieDoc_Bol
            End If
            If Not MyBase.IsColumnNull("AgCodCed_Bol") Then
                objBoletoInfo.AgCodCed_Bol = Me.AgCodCed_Bol
            End If
            If Not MyBase.IsColumnNull("NossoNum_Bol") Then
                objBoletoInfo.NossoNum_Bol = Me.NossoNum_Bol
            End If
            ' Null monetary columns are skipped rather than read. The returned object does not
            ' receive a value for them from the row, so a null amount is not turned into 0 by this
            ' method.
            If Not MyBase.IsColumnNull("ValDesconto_Bol") Then
                objBoletoInfo.ValDesconto_Bol = Me.ValDesconto_Bol
            End If
            If Not MyBase.IsColumnNull("ValDeducao_Bol") Then
                objBoletoInfo.ValDeducao_Bol = Me.ValDeducao_Bol
            End If
            If Not MyBase.IsColumnNull("ValMoraMulta_Bol") Then
                objBoletoInfo.ValMoraMulta_Bol = Me.ValMoraMulta_Bol
            End If
            If Not MyBase.IsColumnNull("ValAcrescimo_Bol") Then
                objBoletoInfo.ValAcrescimo_Bol = Me.ValAcrescimo_Bol
            End If
            If Not MyBase.IsColumnNull("ValCobrado_Bol") Then
                objBoletoInfo.ValCobrado_Bol = Me.ValCobrado_Bol
            End If
            If Not MyBase.IsColumnNull("ValDoc_Bol") Then
                objBoletoInfo.ValDoc_Bol = Me.ValDoc_Bol
            End If
            If Not MyBase.IsColumnNull("Instrucao_Bol") Then
                objBoletoInfo.Instrucao_Bol = Me.Instrucao_Bol
            End If
            If Not MyBase.IsColumnNull("CampoLivre_Bol") Then
                objBoletoInfo.CampoLivre_Bol = Me.CampoLivre_Bol
            End If
            If Not MyBase.IsColumnNull("DataCorrecao_Bol") Then
                objBoletoInfo.DataCorrecao_Bol = Me.DataCorrecao_Bol
            End If
            If Not MyBase.IsColumnNull("UsoBanco_Bol") Then
                objBoletoInfo.UsoBanco_Bol = Me.UsoBanco_Bol
            End If
            ' ClienteVen_Bol and DataVenc_bol are read without a null check, matching how AddNew
            ' always writes them.
            objBoletoInfo.ClienteVen_Bol = Me.ClienteVen_Bol
            objBoletoInfo.DataVenc_bol = Me.DataVenc_bol
            If Not MyBase.IsColumnNull("ValDiaAtraso_Bol") Then
                objBoletoInfo.ValDiaAtraso_Bol = Me.ValDiaAtraso_Bol
            End If
            If Not MyBase.IsColumnNull("ValMultaAtraso_Bol") Then
                objBoletoInfo.ValMultaAtraso_Bol = Me.ValMultaAtraso_Bol
            End If
            If Not MyBase.IsColumnNull("Empresa_bol") Then
                objBoletoInfo.Empresa_bol = Me.Empresa_bol
            End If
            If Not MyBase.IsColumnNull("ContaBanco_bol") Then
                objBoletoInfo.ContaBanco_bol = Me.ContaBanco_bol
            End If
            ' BoletoParcial_bol is read unconditionally, the counterpart of its unconditional
            ' assignment in AddNew.
            objBoletoInfo.BoletoParcial_bol = Me.BoletoParcial_bol
            If Not MyBase.IsColumnNull("InstrucaoImp_bol") Then
                objBoletoInfo.InstrucaoImp_bol = Me.InstrucaoImp_bol
            End If
            If Not MyBase.IsColumnNull("LinhaDigitavel_Bol") Then
                objBoletoInfo.LinhaDigitavel_Bol = Me.LinhaDigitavel_Bol
            End If
            If Not MyBase.IsColumnNull("DataAlt_Bol") Then
                objBoletoInfo.DataAlt_Bol = Me.DataAlt_Bol
            End If
            If Not MyBase.IsColumnNull("CedenteRemessa_bol") Then
                objBoletoInfo.CedenteRemessa_bol = Me.CedenteRemessa_bol
            End If
            ' EnviaPorEmail_bol is read directly. The e-mail send and resend dates that follow are
            ' copied only when not null.
            objBoletoInfo.EnviaPorEmail_bol = Me.EnviaPorEmail_bol
            If Not MyBase.IsColumnNull("DataEnvioPorEmail_bol") Then
                objBoletoInfo.DataEnvioPorEmail_bol = Me.DataEnvioPorEmail_bol
            End If
            If Not MyBase.IsColumnNull("TipoCobranca_bol") Then
                objBoletoInfo.TipoCobranca_bol = Me.TipoCobranca_bol
            End If
            If Not MyBase.IsColumnNull("DataReenvioPorEmail_bol") Then
                objBoletoInfo.DataReenvioPorEmail_bol = Me.DataReenvioPorEmail_bol
            End If
            If Not MyBase.IsColumnNull("EmpresaPcb_bol") Then
                objBoletoInfo.EmpresaPcb_bol = Me.EmpresaPcb_bol
            End If
            If Not MyBase.IsColumnNull("NumPcb_bol") Then
                objBoletoInfo.NumPcb_bol = Me.NumPcb_bol
            End If
            ' Origem_bol is read without a null check, matching AddNew.
            objBoletoInfo.Origem_bol = Me.Origem_bol
            If Not MyBase.IsColumnNull("Agencia_bol") Then
                objBoletoInfo.Agencia_bol = Me.Agencia_bol
            End If
            If Not MyBase.IsColumnNull("Convenio_bol") Then
                objBoletoInfo.Convenio_bol = Me.Convenio_bol
            End If
            If Not MyBase.IsColumnNull("TipoInsc_bol") Then
                objBoletoInfo.TipoInsc_bol = Me.TipoInsc_bol
            End If
            If Not MyBase.IsColumnNull("CGC_bol") Then
                objBoletoInfo.CGC_bol = Me.CGC_bol
            End If
            ' RegistroOnLine_Bol and OrigemBoleto_bol are the last unconditional reads. The
            ' remaining columns are copied only when they hold a value.
            objBoletoInfo.RegistroOnLine_Bol = Me.RegistroOnLine_Bol
            objBoletoInfo.OrigemBoleto_bol = Me.OrigemBoleto_bol
            If Not MyBase.IsColumnNull("Ididc_bol") Then
                objBoletoInfo.Ididc_bol = Me.Ididc_bol
            End If
            If Not MyBase.IsColumnNull("BoletoBase64_bol") Then
                objBoletoInfo.BoletoBase64_bol = Me.BoletoBase64_bol
            End If
            If Not MyBase.IsColumnNull("IdUnicoIntermediario_bol") Then
                objBoletoInfo.IdUnicoIntermediario_bol = Me.IdUnicoIntermediario_bol
            End If
            If Not MyBase.IsColumnNull("CodigoDeBarras_Bol") Then
                objBoletoInfo.CodigoDeBarras_Bol = Me.CodigoDeBarras_Bol
            End If
            If Not MyBase.IsColumnNull("IdUnicoCancelamento_bol") Then
                objBoletoInfo.IdUnicoCancelamento_bol = Me.IdUnicoCancelamento_bol
            End If
        End If

        ' The function returns its result through its own name. When the view had no current row,
        ' this is the untouched new object.
        GetInfoData = objBoletoInfo

    End Function

#End Region

#End Region

#Region "Classe Parameters"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo BigInt
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Especifica o Número sequencial único das Cobranças.
        ''' </remarks>
        Public Shared ReadOnly Property SeuNum_Bol() As UAUADODB.Parameter
            Get
                ' Each property Get calls the factory again each time it is read, with the column
                ' name prefixed by @, its SqlDbType and a size. The size is 0 here because BigInt
                ' is a fixed-size type.
                Return UAUADODBUtil.CriaADODBAParameter("@SeuNum_Bol", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo SmallInt
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Especifica o número do banco onde o boleto foi emitido.
        ''' </remarks>
        Public Shared ReadOnly Property Banco_Bol() As UAUADODB.Parameter
            Get
                ' The SmallInt type and the BigInt type of SeuNum_Bol match the Int16 and Int64
                ' key arguments taken by the key-based Delete overload.
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_Bol", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo DateTime
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Especifica a Data de emissão da documentação referente ao boleto.
        ''' </remarks>
        Public Shared ReadOnly Property DataEmis_Bol() As UAUADODB.Parameter
            Get
                ' The date parameters all pass size 0 because DateTime has a fixed size.
                Return UAUADODBUtil.CriaADODBAParameter("@DataEmis_Bol", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo DateTime
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Indica a data que o arquivo de cobrança do CNAB foi gerado.
        ''' </remarks>
        Public Shared ReadOnly Property DataGera_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataGera_Bol", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo Int
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Número sequencial do arquivo remessa.
        ''' </remarks>
        Public Shared ReadOnly Property NumArq_Bol() As UAUADODB.Parameter
            Get
                ' NumArq_Bol is the only Int parameter in this class. Like the other fixed-size
                ' types, it passes size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@NumArq_Bol", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo VarChar
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Indica o Local de Pagamento.
        ''' </remarks>
        Public Shared ReadOnly Property LocalPgto_Bol() As UAUADODB.Parameter
            Get
                ' For VarChar parameters the size is the maximum length in characters. Here that
                ' is 210, so a longer LocalPgto_Bol value does not fit the parameter as declared.
                Return UAUADODBUtil.CriaADODBAParameter("@LocalPgto_Bol", System.Data.SqlDbType.VarChar, 210)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo VarChar
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Informa o Número do Documento do Boleto.
        ''' </remarks>
        Public Shared ReadOnly Property NumDoc_Bol() As UAUADODB.Parameter
            Get
                ' A size of 18 allows document numbers of up to 18 characters. An 18-character
                ' value fits and a 19-character one does not.
                Return UAUADODBUtil.CriaADODBAParameter("@NumDoc_Bol", System.Data.SqlDbType.VarChar, 18)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo VarChar
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Indica o Aceite do Boleto.
        ''' 
        ''' Domínio:
        ''' - N = Não 
        ''' - S = Sim .
        ''' </remarks>
        Public Shared ReadOnly Property Aceite_Bol() As UAUADODB.Parameter
            Get
                ' The size is 3 even though the documented domain uses single letters, so the
                ' declared size is not what limits the value to N or S.
                Return UAUADODBUtil.CriaADODBAParameter("@Aceite_Bol", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo VarChar
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Indica a Espécie.
        ''' </remarks>
        Public Shared ReadOnly Property Especie_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Especie_Bol", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo VarChar
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Indica a Carteira onde o boleto deve ser cobrado.
        ''' </remarks>
        Public Shared ReadOnly Property Carteira_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Carteira_Bol", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo VarChar
        ''' </summary>
        ''' <value></value>
        ''' <remarks>
        ''' Especifica o Tipo de Documento de Cobrança.
        ''' </remarks>
        Public Shared ReadOnly Property EspecieDoc_Bol() As UAUADODB.Parameter
            Get
                ' EspecieDoc_Bol allows up to 15 characters, fewer than the 50 declared for
                ' Especie_Bol and Carteira_Bol.
                Return UAUADODBUtil.CriaADODBAParameter("@EspecieDoc_Bol", System.Data.SqlDbType.VarChar, 15)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo VarChar
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Indica o Código da Agência do Cedente
        ''' </remarks>
        Public Shared ReadOnly Property AgCodCed_Bol() As UAUADODB.Parameter
            Get
                ' AgCodCed_Bol and NossoNum_Bol share the same 27-character limit.
                Return UAUADODBUtil.CriaADODBAParameter("@AgCodCed_Bol", System.Data.SqlDbType.VarChar, 27)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo VarChar
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Indica o Nosso Número.
        ''' </remarks>
        Public Shared ReadOnly Property NossoNum_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NossoNum_Bol", System.Data.SqlDbType.VarChar, 27)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo Money
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Indica o valor percentual de Desconto do Boleto.
        ''' O desconto concedido ao cliente da empresa, já foi considerado na composição do principal.
        ''' </remarks>
        Public Shared ReadOnly Property ValDesconto_Bol() As UAUADODB.Parameter
            Get
                ' The documented Money type is not what is passed here. This parameter is built
                ' through a different factory overload, with the ADO type adDouble and the two
                ' numbers 18 and 6. The same is true of the other value parameters down to
                ' ValDoc_Bol.
                Return UAUADODBUtil.CriaADODBAParameter("@ValDesconto_Bol", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo Money
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Deduções ou descontos financeiros com acordo de pagador ou sacado.
        ''' </remarks>
        Public Shared ReadOnly Property ValDeducao_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDeducao_Bol", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo Money
        ''' </summary>
        ''' <value></value>
        ''' <remarks>
        ''' Indica o valor percentual de Mora da Multa.
        ''' </remarks>
        Public Shared ReadOnly Property ValMoraMulta_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValMoraMulta_Bol", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo Money
        ''' </summary>
        ''' <value></value>
        ''' <remarks>
        ''' Acréscimos Financeiros (principais mais ICMS, IPI, etc...).
        ''' </remarks>
        Public Shared ReadOnly Property ValAcrescimo_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValAcrescimo_Bol", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo Money
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Indica o Valor Cobrado.
        ''' </remarks>
        Public Shared ReadOnly Property ValCobrado_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCobrado_Bol", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo Money
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Indica o valor do documento de cobrança.
        ''' </remarks>
        Public Shared ReadOnly Property ValDoc_Bol() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDoc_Bol", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo VarChar
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Este campo é uma grande VarChar que trará as mensagens (instruções) a serem impressas no corpo da fatura.
        ''' </remarks>
        Public Shared ReadOnly Property Instrucao_Bol() As UAUADODB.Parameter
            Get
                ' At 840 characters, Instrucao_Bol is the largest VarChar parameter in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@Instrucao_Bol", System.Data.SqlDbType.VarChar, 840)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo VarChar
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Este campo é utilizado para armazenar o campo livre do boleto.
        ''' </remarks>
        Public Shared ReadOnly Property CampoLivre_Bol() As UAUADODB.Parameter
            Get
                ' CampoLivre_Bol is limited to 50 characters, the same size as Especie_Bol and
                ' Carteira_Bol.
                Return UAUADODBUtil.CriaADODBAParameter("@CampoLivre_Bol", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property
        ''' <summary>
        ''' Parâmetro para SqlParameter do tipo DateTime
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' Indica a Data de Correção.
        ''' </remarks>
        Public Shared ReadOnly Property DataCorrecao_Bol() As UAUADODB.Parameter
            Get
                ' DataCorrecao_Bol is the last column with a parameter property in this class. The
                ' columns after it in AddNew have no factory property here.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCorrecao_Bol", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

#End Region

End Class
