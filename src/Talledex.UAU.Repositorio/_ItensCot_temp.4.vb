' Deletes temporary quotation item rows in the database and keeps the in-memory recordset in step.
' It also copies the current recordset row into a typed info object, builds typed ADODB parameters
' per column, and returns literal column names. Delete passes the five-field key to ValidaDELETE,
' deletes through the base entity, and reads RowCount. If rows were affected, it saves the
' DefaultView position and filter, finds the same key locally, removes that record and restores
' the view. GetInfoData and Delete both work on the shared DefaultView cursor, so either can see
' or move the position another caller relies on.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensCot_temp
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Removes one item by its key, first in the database through MyBase.Delete and then from the
    ''' cached DefaultView, so a caller browsing the view does not keep seeing a row that is gone.
    ''' Only the five key fields of the argument are read here. Every other field of
    ''' objItensCot_tempInfo is ignored by this method.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objItensCot_tempInfo As ItensCot_tempInfo)

        Dim objItensCot_temp As New ItensCot_temp

        Try

            ' The key passed here has five parts: Empresa_temp, Insumo_temp, ItemPed_Temp,
            ' NumPedido_temp and Obra_temp. Cotacao_temp is not part of it. ValidaDELETE runs
            ' before MyBase.Delete, so an exception it raises leaves through the Catch below
            ' before the base delete is reached.
            ValidaDELETE(objItensCot_tempInfo.Empresa_temp, objItensCot_tempInfo.Insumo_temp, objItensCot_tempInfo.ItemPed_Temp, objItensCot_tempInfo.NumPedido_temp, objItensCot_tempInfo.Obra_temp)
            ' RowCount is read straight after this call. The local clean-up therefore depends on
            ' RowCount describing this delete and not an earlier operation on the same entity.
            MyBase.Delete(objItensCot_tempInfo)

            ' RowCount 0 means the database delete affected nothing, so the cached view is left
            ' exactly as it was. RowCount 1, or any other nonzero value, triggers the local
            ' removal below.
            If RowCount <> 0 Then
                ' The FindByPrimaryKey lookup below moves the DefaultView cursor. Saving position
                ' and filter first lets RestaurarPosicaoFiltro put the caller's view back
                ' afterwards. These two calls must stay paired around the lookup.
                ArmazenarPosicaoEFiltro()

                ' A fresh info object carries only the five key fields copied below. Every other
                ' field keeps its default, so the lookup sees nothing but the key of the row just
                ' deleted.
                Dim objInfoTemp As New ItensCot_tempInfo
                objInfoTemp.Empresa_temp = objItensCot_tempInfo.Empresa_temp
                objInfoTemp.Insumo_temp = objItensCot_tempInfo.Insumo_temp
                objInfoTemp.ItemPed_Temp = objItensCot_tempInfo.ItemPed_Temp
                objInfoTemp.NumPedido_temp = objItensCot_tempInfo.NumPedido_temp
                objInfoTemp.Obra_temp = objItensCot_tempInfo.Obra_temp
                ' Afterwards DefaultView is either on the matching record or at EOF, which the
                ' next test relies on.
                FindByPrimaryKey(objInfoTemp)
                ' EOF here means the cached view has no record with this key, so only the database
                ' row was removed. The local Delete and AcceptChanges are then skipped instead of
                ' acting on whatever record the cursor happens to be on.
                If Not DefaultView.EOF Then
                    ' adAffectCurrent limits the ADO Delete to the record the lookup just
                    ' positioned on, not the whole filtered set.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Applied with the same adAffectCurrent scope, so it concerns only the record
                    ' removed on the previous line.
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Puts back the cursor position and filter saved before the lookup. Code reading
                ' DefaultView after Delete then continues from where it was, except for the row
                ' that was removed.
                RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            ' A bare Throw re-raises the caught exception with its original stack trace. Failures
            ' from ValidaDELETE, the base delete or the view operations reach the caller
            ' unchanged; this block adds no handling of its own.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds a detached snapshot of the row under the DefaultView cursor by reading this entity's
    ''' column properties, which reflect the current record. Because the result is a new
    ''' ItensCot_tempInfo, later cursor moves or edits do not change what the caller already holds.
    ''' </summary>
    Public Function GetInfoData() As ItensCot_tempInfo

        Dim objItensCot_temp As ItensCot_tempInfo = New ItensCot_tempInfo
        ' EOF or BOF true means there is no current row. In that case an info object with default
        ' field values is returned, never Nothing.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
            ' Empresa_temp, Obra_temp, Cotacao_temp and Insumo_temp are copied with no
            ' IsColumnNull test, as are QtdeCot_temp, Estagio_temp, Confirmado_temp, Estoque_temp,
            ' NumPedido_temp, ItemPed_Temp, EstoqueOrig_temp and Excluido_temp further down. The
            ' rest of the columns are guarded.
            objItensCot_temp.Empresa_temp = Me.Empresa_temp
            objItensCot_temp.Obra_temp = Me.Obra_temp
            objItensCot_temp.Cotacao_temp = Me.Cotacao_temp
            objItensCot_temp.Insumo_temp = Me.Insumo_temp
            ' Each guarded column is tested by its literal column name before its property is
            ' read, so a NULL leaves the info field at its default. For example, a row with
            ' Qtde_temp 3.5 and a NULL Preco_temp gives Qtde_temp 3.5 and an untouched Preco_temp.
            ' The name string must match the column exactly, as in ItensCot_tempColumnNames.
            If Not Me.IsColumnNull("Categ_temp") Then objItensCot_temp.Categ_temp = Me.Categ_temp
            If Not Me.IsColumnNull("Cotada_temp") Then objItensCot_temp.Cotada_temp = Me.Cotada_temp
            If Not Me.IsColumnNull("Capins_temp") Then objItensCot_temp.Capins_temp = Me.Capins_temp
            If Not Me.IsColumnNull("Qtde_temp") Then objItensCot_temp.Qtde_temp = Me.Qtde_temp
            ' QtdeCot_temp is read without a null test, unlike Qtde_temp on the line above.
            objItensCot_temp.QtdeCot_temp = Me.QtdeCot_temp
            objItensCot_temp.Estagio_temp = Me.Estagio_temp
            objItensCot_temp.Confirmado_temp = Me.Confirmado_temp
            If Not Me.IsColumnNull("QuemConf_temp") Then objItensCot_temp.QuemConf_temp = Me.QuemConf_temp
            If Not Me.IsColumnNull("Preco_temp") Then objItensCot_temp.Preco_temp = Me.Preco_temp
            If Not Me.IsColumnNull("DataConf_temp") Then objItensCot_temp.DataConf_temp = Me.DataConf_temp
            If Not Me.IsColumnNull("OBS_temp") Then objItensCot_temp.OBS_temp = Me.OBS_temp
            If Not Me.IsColumnNull("Data_temp") Then objItensCot_temp.Data_temp = Me.Data_temp
            If Not Me.IsColumnNull("DtEntrega_temp") Then objItensCot_temp.DtEntrega_temp = Me.DtEntrega_temp
            objItensCot_temp.Estoque_temp = Me.Estoque_temp
            If Not Me.IsColumnNull("Unid_temp") Then objItensCot_temp.Unid_temp = Me.Unid_temp
            If Not Me.IsColumnNull("ObraFisc_temp") Then objItensCot_temp.ObraFisc_temp = Me.ObraFisc_temp
            ' NumPedido_temp and ItemPed_Temp (below) are key parts used by Delete. Like the other
            ' key fields they are copied unconditionally.
            objItensCot_temp.NumPedido_temp = Me.NumPedido_temp
            If Not Me.IsColumnNull("PrecoOrc_temp") Then objItensCot_temp.PrecoOrc_temp = Me.PrecoOrc_temp
            If Not Me.IsColumnNull("QuemAlt_temp") Then objItensCot_temp.QuemAlt_temp = Me.QuemAlt_temp
            If Not Me.IsColumnNull("DataAlt_temp") Then objItensCot_temp.DataAlt_temp = Me.DataAlt_temp
            objItensCot_temp.ItemPed_Temp = Me.ItemPed_Temp
            If Not Me.IsColumnNull("DtEntregaOrig_temp") Then objItensCot_temp.DtEntregaOrig_temp = Me.DtEntregaOrig_temp
            objItensCot_temp.EstoqueOrig_temp = Me.EstoqueOrig_temp
            If Not Me.IsColumnNull("NumContServico_temp") Then objItensCot_temp.NumContServico_temp = Me.NumContServico_temp
            If Not Me.IsColumnNull("UsrDel_temp") Then objItensCot_temp.UsrDel_temp = Me.UsrDel_temp
            If Not Me.IsColumnNull("DataDel_temp") Then objItensCot_temp.DataDel_temp = Me.DataDel_temp
            objItensCot_temp.Excluido_temp = Me.Excluido_temp
            ' The names with a capital "_Temp" suffix, such as CodDeprec_Temp, NumAditivo_Temp and
            ' Marca_Temp, are spelled that way in every string in this file. Changing the case in
            ' one place would make the strings disagree.
            If Not Me.IsColumnNull("CodDeprec_Temp") Then objItensCot_temp.CodDeprec_Temp = Me.CodDeprec_Temp
            If Not Me.IsColumnNull("Anexos_temp") Then objItensCot_temp.Anexos_temp = Me.Anexos_temp
            If Not Me.IsColumnNull("Anexo_temp") Then objItensCot_temp.Anexo_temp = Me.Anexo_temp
            If Not Me.IsColumnNull("NumAditivo_Temp") Then objItensCot_temp.NumAditivo_Temp = Me.NumAditivo_Temp
            If Not Me.IsColumnNull("Marca_Temp") Then objItensCot_temp.Marca_Temp = Me.Marca_Temp
            If Not Me.IsColumnNull("Especificacao_temp") Then objItensCot_temp.Especificacao_temp = Me.Especificacao_temp
            If Not Me.IsColumnNull("PercExtrapolado_temp") Then objItensCot_temp.PercExtrapolado_temp = Me.PercExtrapolado_temp
            If Not Me.IsColumnNull("ValorExtrapolado_temp") Then objItensCot_temp.ValorExtrapolado_temp = Me.ValorExtrapolado_temp
            If Not Me.IsColumnNull("JustificativaExt_temp") Then objItensCot_temp.JustificativaExt_temp = Me.JustificativaExt_temp
            If Not Me.IsColumnNull("CategMovFin_temp") Then objItensCot_temp.CategMovFin_temp = Me.CategMovFin_temp
            If Not Me.IsColumnNull("PorcIPI_temp") Then objItensCot_temp.PorcIPI_temp = Me.PorcIPI_temp
            If Not Me.IsColumnNull("ValorIPI_temp") Then objItensCot_temp.ValorIPI_temp = Me.ValorIPI_temp
            If Not Me.IsColumnNull("PorcICMS_temp") Then objItensCot_temp.PorcICMS_temp = Me.PorcICMS_temp
            If Not Me.IsColumnNull("ValorICMS_temp") Then objItensCot_temp.ValorICMS_temp = Me.ValorICMS_temp
            If Not Me.IsColumnNull("PorcDifICMS_temp") Then objItensCot_temp.PorcDifICMS_temp = Me.PorcDifICMS_temp
            If Not Me.IsColumnNull("ValorDifICMS_temp") Then objItensCot_temp.ValorDifICMS_temp = Me.ValorDifICMS_temp
            ' TipoFrete_temp is the last guarded column. A new column added to the table needs its
            ' own line here, or its value is silently left at the default in every snapshot.
            If Not Me.IsColumnNull("TipoFrete_temp") Then objItensCot_temp.TipoFrete_temp = Me.TipoFrete_temp
        End If
        ' Reached in both branches, so callers get a populated object when a row is current and a
        ' default-valued one otherwise.
        Return objItensCot_temp
    End Function

    ''' <summary>
    ''' Builds one typed ADODB Parameter per column, each named as the column with an "@" prefix.
    ''' Every property calls the factory on each access instead of caching, and the class is hidden
    ''' from COM by ComVisibleAttribute(False).
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class Parameters
        ''' <summary>
        ''' Fixed-size types such as SmallInt, Int, TinyInt and DateTime are created with size 0.
        ''' Only variable-length types like VarChar and NText carry a real length.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_temp", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_temp() As Parameter
            Get
                ' The VarChar size is the declared maximum length: 5 for Obra_temp, 10 for
                ' Insumo_temp and 30 for Categ_temp.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_temp", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Cotacao_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cotacao_temp", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Insumo_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Insumo_temp", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property Categ_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Categ_temp", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property Cotada_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cotada_temp", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Capins_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Capins_temp", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property Qtde_temp() As Parameter
            Get
                ' The double-valued columns use ADO's DataTypeEnum.adDouble with the four-argument
                ' factory overload and the pair 18, 6. The other columns use SqlDbType with three
                ' arguments.
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_temp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property QtdeCot_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeCot_temp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property Estagio_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Estagio_temp", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Confirmado_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Confirmado_temp", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property QuemConf_temp() As Parameter
            Get
                ' QuemConf_temp, QuemAlt_temp and UsrDel_temp all share the VarChar length 8.
                Return UAUADODBUtil.CriaADODBAParameter("@QuemConf_temp", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property Preco_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Preco_temp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property DataConf_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataConf_temp", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property OBS_temp() As Parameter
            Get
                ' 1073741823 is 2^30 − 1, the largest character count an SQL Server ntext value
                ' can hold. OBS_temp and Especificacao_temp both use it.
                Return UAUADODBUtil.CriaADODBAParameter("@OBS_temp", SqlDbType.NText, 1073741823)
            End Get
        End Property
        Public Shared ReadOnly Property Data_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Data_temp", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DtEntrega_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtEntrega_temp", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Estoque_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Estoque_temp", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Unid_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Unid_temp", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property ObraFisc_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraFisc_temp", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumPedido_temp() As Parameter
            Get
                ' NumPedido_temp is Int and ItemPed_Temp is SmallInt. Together with Empresa_temp,
                ' Obra_temp and Insumo_temp they form the key Delete validates.
                Return UAUADODBUtil.CriaADODBAParameter("@NumPedido_temp", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PrecoOrc_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PrecoOrc_temp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property QuemAlt_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QuemAlt_temp", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_temp", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ItemPed_Temp() As Parameter
            Get
                ' The parameter name keeps the capital "_Temp" of the column, so "@ItemPed_Temp"
                ' must be used with this exact spelling wherever a command text refers to it.
                Return UAUADODBUtil.CriaADODBAParameter("@ItemPed_Temp", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DtEntregaOrig_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtEntregaOrig_temp", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EstoqueOrig_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EstoqueOrig_temp", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumContServico_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumContServico_temp", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrDel_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrDel_temp", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataDel_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataDel_temp", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Excluido_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Excluido_temp", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodDeprec_Temp() As Parameter
            Get
                ' CodDeprec_Temp is the widest VarChar here, with length 100.
                Return UAUADODBUtil.CriaADODBAParameter("@CodDeprec_Temp", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_temp", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Anexo_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexo_temp", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumAditivo_Temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAditivo_Temp", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Marca_Temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Marca_Temp", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property Especificacao_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Especificacao_temp", SqlDbType.NText, 1073741823)
            End Get
        End Property
        Public Shared ReadOnly Property PercExtrapolado_temp() As Parameter
            Get
                ' PercExtrapolado_temp uses 18, 6 like the value columns. The IPI and ICMS
                ' percentage columns below use 8, 6 instead.
                Return UAUADODBUtil.CriaADODBAParameter("@PercExtrapolado_temp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorExtrapolado_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorExtrapolado_temp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property JustificativaExt_temp() As Parameter
            Get
                ' JustificativaExt_temp allows up to 250 characters, the longest VarChar in this
                ' class.
                Return UAUADODBUtil.CriaADODBAParameter("@JustificativaExt_temp", SqlDbType.VarChar, 250)
            End Get
        End Property
        Public Shared ReadOnly Property CategMovFin_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_temp", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property PorcIPI_temp() As Parameter
            Get
                ' PorcIPI_temp, PorcICMS_temp and PorcDifICMS_temp pass 8 where their matching
                ' Valor columns pass 18. The 6 is the same for both.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIPI_temp", DataTypeEnum.adDouble, 8, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorIPI_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorIPI_temp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property PorcICMS_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcICMS_temp", DataTypeEnum.adDouble, 8, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorICMS_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorICMS_temp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property PorcDifICMS_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcDifICMS_temp", DataTypeEnum.adDouble, 8, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorDifICMS_temp() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDifICMS_temp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property TipoFrete_temp() As Parameter
            Get
                ' TipoFrete_temp is TinyInt like the other flag-style columns, such as
                ' Cotada_temp, Estoque_temp and Excluido_temp.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoFrete_temp", SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class

    <Microsoft.VisualBasic.ComClass()> Partial Public Class ItensCot_tempColumnNames
        ''' <summary>
        ''' Each property returns its column name as a literal string, so callers can refer to
        ''' columns without spelling them by hand. The ComClass attribute makes these read-only
        ''' names available to COM clients. Every string must stay identical to the one IsColumnNull
        ''' receives in GetInfoData.
        ''' </summary>
        Public ReadOnly Property Empresa_temp() As String
            Get
                Return "Empresa_temp"
            End Get
        End Property
        Public ReadOnly Property Obra_temp() As String
            Get
                Return "Obra_temp"
            End Get
        End Property
        Public ReadOnly Property Cotacao_temp() As String
            Get
                Return "Cotacao_temp"
            End Get
        End Property
        Public ReadOnly Property Insumo_temp() As String
            Get
                Return "Insumo_temp"
            End Get
        End Property
        Public ReadOnly Property Categ_temp() As String
            Get
                Return "Categ_temp"
            End Get
        End Property
        Public ReadOnly Property Cotada_temp() As String
            Get
                Return "Cotada_temp"
            End Get
        End Property
        Public ReadOnly Property Capins_temp() As String
            Get
                Return "Capins_temp"
            End Get
        End Property
        ''' <summary>
        ''' Qtde_temp and QtdeCot_temp are separate columns. GetInfoData treats the first as
        ''' nullable and reads the second unconditionally.
        ''' </summary>
        Public ReadOnly Property Qtde_temp() As String
            Get
                Return "Qtde_temp"
            End Get
        End Property
        Public ReadOnly Property QtdeCot_temp() As String
            Get
                Return "QtdeCot_temp"
            End Get
        End Property
        Public ReadOnly Property Estagio_temp() As String
            Get
                Return "Estagio_temp"
            End Get
        End Property
        Public ReadOnly Property Confirmado_temp() As String
            Get
                Return "Confirmado_temp"
            End Get
        End Property
        Public ReadOnly Property QuemConf_temp() As String
            Get
                Return "QuemConf_temp"
            End Get
        End Property
        Public ReadOnly Property Preco_temp() As String
            Get
                Return "Preco_temp"
            End Get
        End Property
        Public ReadOnly Property DataConf_temp() As String
            Get
                Return "DataConf_temp"
            End Get
        End Property
        Public ReadOnly Property OBS_temp() As String
            Get
                Return "OBS_temp"
            End Get
        End Property
        Public ReadOnly Property Data_temp() As String
            Get
                Return "Data_temp"
            End Get
        End Property
        Public ReadOnly Property DtEntrega_temp() As String
            Get
                Return "DtEntrega_temp"
            End Get
        End Property
        Public ReadOnly Property Estoque_temp() As String
            Get
                Return "Estoque_temp"
            End Get
        End Property
        Public ReadOnly Property Unid_temp() As String
            Get
                Return "Unid_temp"
            End Get
        End Property
        Public ReadOnly Property ObraFisc_temp() As String
            Get
                Return "ObraFisc_temp"
            End Get
        End Property
        Public ReadOnly Property NumPedido_temp() As String
            Get
                Return "NumPedido_temp"
            End Get
        End Property
        Public ReadOnly Property PrecoOrc_temp() As String
            Get
                Return "PrecoOrc_temp"
            End Get
        End Property
        Public ReadOnly Property QuemAlt_temp() As String
            Get
                Return "QuemAlt_temp"
            End Get
        End Property
        Public ReadOnly Property DataAlt_temp() As String
            Get
                Return "DataAlt_temp"
            End Get
        End Property
        Public ReadOnly Property ItemPed_Temp() As String
            Get
                Return "ItemPed_Temp"
            End Get
        End Property
        Public ReadOnly Property DtEntregaOrig_temp() As String
            Get
                Return "DtEntregaOrig_temp"
            End Get
        End Property
        Public ReadOnly Property EstoqueOrig_temp() As String
            Get
                Return "EstoqueOrig_temp"
            End Get
        End Property
        Public ReadOnly Property NumContServico_temp() As String
            Get
                Return "NumContServico_temp"
            End Get
        End Property
        Public ReadOnly Property UsrDel_temp() As String
            Get
                Return "UsrDel_temp"
            End Get
        End Property
        Public ReadOnly Property DataDel_temp() As String
            Get
                Return "DataDel_temp"
            End Get
        End Property
        Public ReadOnly Property Excluido_temp() As String
            Get
                Return "Excluido_temp"
            End Get
        End Property
        ''' <summary>
        ''' CodDeprec_Temp, NumAditivo_Temp and Marca_Temp follow the same capital "_Temp" spelling.
        ''' </summary>
        Public ReadOnly Property CodDeprec_Temp() As String
            Get
                Return "CodDeprec_Temp"
            End Get
        End Property
        Public ReadOnly Property Anexos_temp() As String
            Get
                Return "Anexos_temp"
            End Get
        End Property
        Public ReadOnly Property Anexo_temp() As String
            Get
                Return "Anexo_temp"
            End Get
        End Property
        Public ReadOnly Property NumAditivo_Temp() As String
            Get
                Return "NumAditivo_Temp"
            End Get
        End Property
        Public ReadOnly Property Marca_Temp() As String
            Get
                Return "Marca_Temp"
            End Get
        End Property
        ''' <summary>
        ''' Especificacao_temp and OBS_temp are the two columns whose parameters are NText.
        ''' </summary>
        Public ReadOnly Property Especificacao_temp() As String
            Get
                Return "Especificacao_temp"
            End Get
        End Property
        Public ReadOnly Property PercExtrapolado_temp() As String
            Get
                Return "PercExtrapolado_temp"
            End Get
        End Property
        Public ReadOnly Property ValorExtrapolado_temp() As String
            Get
                Return "ValorExtrapolado_temp"
            End Get
        End Property
        Public ReadOnly Property JustificativaExt_temp() As String
            Get
                Return "JustificativaExt_temp"
            End Get
        End Property
        Public ReadOnly Property CategMovFin_temp() As String
            Get
                Return "CategMovFin_temp"
            End Get
        End Property
        Public ReadOnly Property PorcIPI_temp() As String
            Get
                Return "PorcIPI_temp"
            End Get
        End Property
        Public ReadOnly Property ValorIPI_temp() As String
            Get
                Return "ValorIPI_temp"
            End Get
        End Property
        Public ReadOnly Property PorcICMS_temp() As String
            Get
                Return "PorcICMS_temp"
            End Get
        End Property
        Public ReadOnly Property ValorICMS_temp() As String
            Get
                Return "ValorICMS_temp"
            End Get
        End Property
        Public ReadOnly Property PorcDifICMS_temp() As String
            Get
                Return "PorcDifICMS_temp"
            End Get
        End Property
        Public ReadOnly Property ValorDifICMS_temp() As String
            Get
                Return "ValorDifICMS_temp"
            End Get
        End Property
        ''' <summary>
        ''' TipoFrete_temp is the last column in all three lists: GetInfoData, Parameters and this
        ''' class. A column added to the table needs an entry in each list to stay consistent.
        ''' </summary>
        Public ReadOnly Property TipoFrete_temp() As String
            Get
                Return "TipoFrete_temp"
            End Get
        End Property
    End Class

End Class
