' Maps one PixTransacaoCob row between the entity's loaded view and a PixTransacaoCobInfo object,
' and adds typed SQL parameters and column-name strings for the same columns. AddNew copies an
' Info onto the view's current row, reusing a loaded row with the same key when one is found.
' Insert, Alter and both Delete overloads run ValidaDados or ValidaDELETE and then hand the Info
' to the SqlClientEntity base. Delete(Info) also removes the matching row from the loaded view and
' puts the view's position and filter back afterwards. GetInfoData does the reverse copy, from the
' current row into a new Info. The view, its current row and RowCount are state that all of these
' members share.
Imports Talledex.UAU.DAL

''' <summary>
''' Classe _PixTransacaoCob utilizada para acesso a dados da tabela PixTransacaoCob do banco de dados
''' </summary>
Partial Public MustInherit Class _PixTransacaoCob
    Inherits SqlClientEntity

    ''' <summary>
    ''' Adiciona um novo registro na tabela PixTransacaoCob
    ''' </summary>
    ''' <param name="objPixTransacaoCobInfo">objPixTransacaoCobInfo Objeto do tipo (PixTransacaoCobInfo)</param>
    Public Overloads Sub AddNew(ByVal objPixTransacaoCobInfo As PixTransacaoCobInfo)
        Try
            ' Validation runs before any row is touched, so if it throws, the loaded view is left
            ' exactly as it was.
            ValidaDados(objPixTransacaoCobInfo)
            ' When rows are loaded, the key is looked up first so that an Info whose key is
            ' already in the view overwrites that row instead of adding a second one. With an
            ' empty view there is nothing to match, so the Else branch adds a row directly.
            If RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objPixTransacaoCobInfo)
                ' EOF after the lookup means no loaded row has this key, and only then is a row
                ' appended. Otherwise no row is added, and the assignments below are written onto
                ' whatever row is current after the lookup.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Id_Ptc is not among the copied fields. Every value goes through this entity's typed
            ' properties onto the current row, and no SQL is issued anywhere in this method.
            Me.Txid_Ptc = objPixTransacaoCobInfo.Txid_Ptc
            Me.NumRevisao_Ptc = objPixTransacaoCobInfo.NumRevisao_Ptc
            Me.EmpresaPixEmissor_ptc = objPixTransacaoCobInfo.EmpresaPixEmissor_ptc
            Me.BancoPixEmissor_ptc = objPixTransacaoCobInfo.BancoPixEmissor_ptc
            Me.ContaPixEmissor_ptc = objPixTransacaoCobInfo.ContaPixEmissor_ptc
            Me.ChavePixEmissor_ptc = objPixTransacaoCobInfo.ChavePixEmissor_ptc
            Me.UsrCad_ptc = objPixTransacaoCobInfo.UsrCad_ptc
            Me.DataCriacao_ptc = objPixTransacaoCobInfo.DataCriacao_ptc
            Me.StatusPixCob_Ptc = objPixTransacaoCobInfo.StatusPixCob_Ptc
            ' Pattern for the nullable columns: a null in the source Info is carried over with
            ' SetColumnNull, so the typed getter of a null column is never read. Columns without
            ' this check, such as JsonRegistro_Ptc just below, are copied whatever they hold.
            If objPixTransacaoCobInfo.IsColumnNull(objPixTransacaoCobInfo.ColumnNames.UrlPayloadLocation_Ptc) Then
                Me.SetColumnNull(objPixTransacaoCobInfo.ColumnNames.UrlPayloadLocation_Ptc)
            Else
                Me.UrlPayloadLocation_Ptc = objPixTransacaoCobInfo.UrlPayloadLocation_Ptc
            End If
            Me.JsonRegistro_Ptc = objPixTransacaoCobInfo.JsonRegistro_Ptc
            If objPixTransacaoCobInfo.IsColumnNull(objPixTransacaoCobInfo.ColumnNames.Endtoendid_Ptc) Then
                Me.SetColumnNull(objPixTransacaoCobInfo.ColumnNames.Endtoendid_Ptc)
            Else
                Me.Endtoendid_Ptc = objPixTransacaoCobInfo.Endtoendid_Ptc
            End If
            If objPixTransacaoCobInfo.IsColumnNull(objPixTransacaoCobInfo.ColumnNames.ValorPago_Ptc) Then
                Me.SetColumnNull(objPixTransacaoCobInfo.ColumnNames.ValorPago_Ptc)
            Else
                Me.ValorPago_Ptc = objPixTransacaoCobInfo.ValorPago_Ptc
            End If
            If objPixTransacaoCobInfo.IsColumnNull(objPixTransacaoCobInfo.ColumnNames.DataHoraPagamento_Ptc) Then
                Me.SetColumnNull(objPixTransacaoCobInfo.ColumnNames.DataHoraPagamento_Ptc)
            Else
                Me.DataHoraPagamento_Ptc = objPixTransacaoCobInfo.DataHoraPagamento_Ptc
            End If
            If objPixTransacaoCobInfo.IsColumnNull(objPixTransacaoCobInfo.ColumnNames.InfoPagador_Ptc) Then
                Me.SetColumnNull(objPixTransacaoCobInfo.ColumnNames.InfoPagador_Ptc)
            Else
                Me.InfoPagador_Ptc = objPixTransacaoCobInfo.InfoPagador_Ptc
            End If
            If objPixTransacaoCobInfo.IsColumnNull(objPixTransacaoCobInfo.ColumnNames.CpfCnpjPagador_Ptc) Then
                Me.SetColumnNull(objPixTransacaoCobInfo.ColumnNames.CpfCnpjPagador_Ptc)
            Else
                Me.CpfCnpjPagador_Ptc = objPixTransacaoCobInfo.CpfCnpjPagador_Ptc
            End If
            If objPixTransacaoCobInfo.IsColumnNull(objPixTransacaoCobInfo.ColumnNames.NomePagador_Ptc) Then
                Me.SetColumnNull(objPixTransacaoCobInfo.ColumnNames.NomePagador_Ptc)
            Else
                Me.NomePagador_Ptc = objPixTransacaoCobInfo.NomePagador_Ptc
            End If
            If objPixTransacaoCobInfo.IsColumnNull(objPixTransacaoCobInfo.ColumnNames.DataCancelamento_Ptc) Then
                Me.SetColumnNull(objPixTransacaoCobInfo.ColumnNames.DataCancelamento_Ptc)
            Else
                Me.DataCancelamento_Ptc = objPixTransacaoCobInfo.DataCancelamento_Ptc
            End If
            If objPixTransacaoCobInfo.IsColumnNull(objPixTransacaoCobInfo.ColumnNames.UsrCancelamento_Ptc) Then
                Me.SetColumnNull(objPixTransacaoCobInfo.ColumnNames.UsrCancelamento_Ptc)
            Else
                Me.UsrCancelamento_Ptc = objPixTransacaoCobInfo.UsrCancelamento_Ptc
            End If
            ' DataVencimento, ExpiracaoSegundos, ClienteVen and DataCriacaoShort are copied
            ' unconditionally, with no null test on the source Info.
            Me.DataVencimento_Ptc = objPixTransacaoCobInfo.DataVencimento_Ptc
            Me.ExpiracaoSegundos_Ptc = objPixTransacaoCobInfo.ExpiracaoSegundos_Ptc
            Me.ClienteVen_Ptc = objPixTransacaoCobInfo.ClienteVen_Ptc
            Me.DataCriacaoShort_Ptc = objPixTransacaoCobInfo.DataCriacaoShort_Ptc
            If objPixTransacaoCobInfo.IsColumnNull(objPixTransacaoCobInfo.ColumnNames.QRCodeBase64_Ptc) Then
                Me.SetColumnNull(objPixTransacaoCobInfo.ColumnNames.QRCodeBase64_Ptc)
            Else
                Me.QRCodeBase64_Ptc = objPixTransacaoCobInfo.QRCodeBase64_Ptc
            End If
            ' ValorTotalCob and NumPadraoCob are also copied unconditionally, unlike
            ' ValorPago_Ptc, which keeps a null when the Info has one.
            Me.ValorTotalCob_Ptc = objPixTransacaoCobInfo.ValorTotalCob_Ptc
            Me.NumPadraoCob_Ptc = objPixTransacaoCobInfo.NumPadraoCob_Ptc
            If objPixTransacaoCobInfo.IsColumnNull(objPixTransacaoCobInfo.ColumnNames.DescricaoInfoAdicionais_Ptc) Then
                Me.SetColumnNull(objPixTransacaoCobInfo.ColumnNames.DescricaoInfoAdicionais_Ptc)
            Else
                Me.DescricaoInfoAdicionais_Ptc = objPixTransacaoCobInfo.DescricaoInfoAdicionais_Ptc
            End If
            If objPixTransacaoCobInfo.IsColumnNull(objPixTransacaoCobInfo.ColumnNames.PixCopiaCola_Ptc) Then
                Me.SetColumnNull(objPixTransacaoCobInfo.ColumnNames.PixCopiaCola_Ptc)
            Else
                Me.PixCopiaCola_Ptc = objPixTransacaoCobInfo.PixCopiaCola_Ptc
            End If
            If objPixTransacaoCobInfo.IsColumnNull(objPixTransacaoCobInfo.ColumnNames.JsonRetornoPagamento_Ptc) Then
                Me.SetColumnNull(objPixTransacaoCobInfo.ColumnNames.JsonRetornoPagamento_Ptc)
            Else
                Me.JsonRetornoPagamento_Ptc = objPixTransacaoCobInfo.JsonRetornoPagamento_Ptc
            End If
            ' The last two fields, DataCalculo and TipoTransacao, have no null branch. Once this
            ' runs, the staged row is complete in the view but has not been sent to the database.
            Me.DataCalculo_Ptc = objPixTransacaoCobInfo.DataCalculo_Ptc
            Me.TipoTransacao_Ptc = objPixTransacaoCobInfo.TipoTransacao_Ptc
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace, so this
            ' Try/Catch changes no behavior. The same pattern closes Insert, Alter and both Delete
            ' overloads.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adiciona um novo registro na tabela PixTransacaoCob e retorna o ultimoId
    ''' </summary>
    ''' <param name="objPixTransacaoCobInfo">objPixTransacaoCobInfo Objeto do tipo (PixTransacaoCobInfo)</param>
    Public Overloads Function Insert(ByVal objPixTransacaoCobInfo As PixTransacaoCobInfo) As Integer
        Try
            ' Uses the same validation as AddNew. If it throws, the base Insert is never reached.
            ValidaDados(objPixTransacaoCobInfo)
            MyBase.Insert(objPixTransacaoCobInfo)
            ' The result is read from the Info's Id_Ptc after the base insert, so it is whatever
            ' key the Info holds at that point. Id_Ptc is a BigInt, so CInt throws
            ' OverflowException once the key passes Integer range, for example at 2147483648.
            Return CInt(objPixTransacaoCobInfo.Id_Ptc)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Altera o registro na tabela PixTransacaoCob com base no chave PK
    ''' </summary>
    ''' <param name="objPixTransacaoCobInfo">objPixTransacaoCobInfo Objeto do tipo (PixTransacaoCobInfo)</param>
    Public Overloads Sub Alter(ByVal objPixTransacaoCobInfo As PixTransacaoCobInfo)
        Try
            ' The whole Info is validated and then passed to the base Alter. Unlike Delete(Info),
            ' this method does not touch the loaded view.
            ValidaDados(objPixTransacaoCobInfo)
            MyBase.Alter(objPixTransacaoCobInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deleta o registro na tabela PixTransacaoCob com base na chave PrimaryKey
    ''' </summary>
    Public Overloads Sub Delete(ByVal Id_Ptc As Long)
        Try
            ' The key is checked before the Info is built. Delete(Info) then runs ValidaDELETE
            ' again with the same value.
            ValidaDELETE(Id_Ptc)
            ' Only the key is filled in. Delete(Info) reads nothing from the object except Id_Ptc,
            ' which it uses for its own check and its view lookup.
            Dim _PixTransacaoCobInfo As New PixTransacaoCobInfo
            _PixTransacaoCobInfo.Id_Ptc = Id_Ptc
            ' Me.Delete resolves to the Info overload, so both the database delete and the view
            ' cleanup run.
            Me.Delete(_PixTransacaoCobInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deleta o registro na tabela PixTransacaoCob com base no chave PK
    ''' </summary>
    ''' <param name="objPixTransacaoCobInfo">objPixTransacaoCobInfo Objeto do tipo (PixTransacaoCobInfo)</param>
    Public Overloads Sub Delete(ByVal objPixTransacaoCobInfo As PixTransacaoCobInfo)
        Dim _PixTransacaoCob As New PixTransacaoCob()
        Try
            ' If the key is rejected here, neither the database nor the view is changed.
            ValidaDELETE(objPixTransacaoCobInfo.Id_Ptc)
            ' The base delete runs first. The view cleanup below only runs if that call returns
            ' without throwing.
            MyBase.Delete(objPixTransacaoCobInfo)
            ' With no rows loaded there is no cached copy to remove, so the whole cleanup block is
            ' skipped.
            If Me.RowCount <> 0 Then
                ' The key lookup below can move the current row, so the position and filter are
                ' saved first and restored at the end. Without this pair, code walking the view
                ' could find itself on a different row after a delete.
                Me.ArmazenarPosicaoEFiltro()
                ' A separate Info holding only Id_Ptc drives the lookup, so only the key decides
                ' which loaded row matches.
                Dim objPixTransacaoCobInfoDeletarInfo As New PixTransacaoCobInfo
                objPixTransacaoCobInfoDeletarInfo.Id_Ptc = objPixTransacaoCobInfo.Id_Ptc
                Me.FindByPrimaryKey(objPixTransacaoCobInfoDeletarInfo)
                ' EOF means the deleted key is not among the loaded rows. In that case the view is
                ' only restored, not changed.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and the acceptance to the current
                    ' row, the one the lookup matched, so the view stops showing a row the
                    ' database no longer has.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, so the saved position and filter come back
                ' in both cases. It is not reached if any call above throws.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row of the loaded view into a new PixTransacaoCobInfo. The check is
    ''' false when the view is at BOF or EOF, that is, when there is no current row; then an
    ''' Info with no fields set is returned rather than an error.
    ''' </summary>
    Public Function GetInfoData() As PixTransacaoCobInfo
        Dim _PixTransacaoCobInfo As New PixTransacaoCobInfo
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Unlike AddNew, this copies the key, so the returned Info carries the Id_Ptc that
            ' Delete(Info) needs.
            _PixTransacaoCobInfo.Id_Ptc = Me.Id_Ptc
            _PixTransacaoCobInfo.Txid_Ptc = Me.Txid_Ptc
            _PixTransacaoCobInfo.NumRevisao_Ptc = Me.NumRevisao_Ptc
            _PixTransacaoCobInfo.EmpresaPixEmissor_ptc = Me.EmpresaPixEmissor_ptc
            _PixTransacaoCobInfo.BancoPixEmissor_ptc = Me.BancoPixEmissor_ptc
            _PixTransacaoCobInfo.ContaPixEmissor_ptc = Me.ContaPixEmissor_ptc
            _PixTransacaoCobInfo.ChavePixEmissor_ptc = Me.ChavePixEmissor_ptc
            _PixTransacaoCobInfo.UsrCad_ptc = Me.UsrCad_ptc
            _PixTransacaoCobInfo.DataCriacao_ptc = Me.DataCriacao_ptc
            _PixTransacaoCobInfo.StatusPixCob_Ptc = Me.StatusPixCob_Ptc
            ' The nullable columns are read only when not null; otherwise the new Info keeps its
            ' initial value for that field. These literals must equal the strings returned by
            ' PixTransacaoCobColumnNames, so renaming a column means changing both, and the
            ' matching parameter name as well.
            If Not Me.IsColumnNull("UrlPayloadLocation_Ptc") Then
                _PixTransacaoCobInfo.UrlPayloadLocation_Ptc = Me.UrlPayloadLocation_Ptc
            End If
            _PixTransacaoCobInfo.JsonRegistro_Ptc = Me.JsonRegistro_Ptc
            If Not Me.IsColumnNull("Endtoendid_Ptc") Then
                _PixTransacaoCobInfo.Endtoendid_Ptc = Me.Endtoendid_Ptc
            End If
            If Not Me.IsColumnNull("ValorPago_Ptc") Then
                _PixTransacaoCobInfo.ValorPago_Ptc = Me.ValorPago_Ptc
            End If
            If Not Me.IsColumnNull("DataHoraPagamento_Ptc") Then
                _PixTransacaoCobInfo.DataHoraPagamento_Ptc = Me.DataHoraPagamento_Ptc
            End If
            If Not Me.IsColumnNull("InfoPagador_Ptc") Then
                _PixTransacaoCobInfo.InfoPagador_Ptc = Me.InfoPagador_Ptc
            End If
            If Not Me.IsColumnNull("CpfCnpjPagador_Ptc") Then
                _PixTransacaoCobInfo.CpfCnpjPagador_Ptc = Me.CpfCnpjPagador_Ptc
            End If
            If Not Me.IsColumnNull("NomePagador_Ptc") Then
                _PixTransacaoCobInfo.NomePagador_Ptc = Me.NomePagador_Ptc
            End If
            If Not Me.IsColumnNull("DataCancelamento_Ptc") Then
                _PixTransacaoCobInfo.DataCancelamento_Ptc = Me.DataCancelamento_Ptc
            End If
            If Not Me.IsColumnNull("UsrCancelamento_Ptc") Then
                _PixTransacaoCobInfo.UsrCancelamento_Ptc = Me.UsrCancelamento_Ptc
            End If
            ' These four, like ValorTotalCob, NumPadraoCob, DataCalculo and TipoTransacao further
            ' down, are read with no null test.
            _PixTransacaoCobInfo.DataVencimento_Ptc = Me.DataVencimento_Ptc
            _PixTransacaoCobInfo.ExpiracaoSegundos_Ptc = Me.ExpiracaoSegundos_Ptc
            _PixTransacaoCobInfo.ClienteVen_Ptc = Me.ClienteVen_Ptc
            _PixTransacaoCobInfo.DataCriacaoShort_Ptc = Me.DataCriacaoShort_Ptc
            If Not Me.IsColumnNull("QRCodeBase64_Ptc") Then
                _PixTransacaoCobInfo.QRCodeBase64_Ptc = Me.QRCodeBase64_Ptc
            End If
            _PixTransacaoCobInfo.ValorTotalCob_Ptc = Me.ValorTotalCob_Ptc
            _PixTransacaoCobInfo.NumPadraoCob_Ptc = Me.NumPadraoCob_Ptc
            If Not Me.IsColumnNull("DescricaoInfoAdicionais_Ptc") Then
                _PixTransacaoCobInfo.DescricaoInfoAdicionais_Ptc = Me.DescricaoInfoAdicionais_Ptc
            End If
            If Not Me.IsColumnNull("PixCopiaCola_Ptc") Then
                _PixTransacaoCobInfo.PixCopiaCola_Ptc = Me.PixCopiaCola_Ptc
            End If
            If Not Me.IsColumnNull("JsonRetornoPagamento_Ptc") Then
                _PixTransacaoCobInfo.JsonRetornoPagamento_Ptc = Me.JsonRetornoPagamento_Ptc
            End If
            _PixTransacaoCobInfo.DataCalculo_Ptc = Me.DataCalculo_Ptc
            _PixTransacaoCobInfo.TipoTransacao_Ptc = Me.TipoTransacao_Ptc

        End If
        ' A new object is returned on every call, so editing it leaves the view unchanged unless
        ' it is passed back through AddNew or Alter.
        Return _PixTransacaoCobInfo
    End Function

    ''' <summary>
    ''' Each shared property creates a new parameter every time it is read, so two uses never share
    ''' one parameter object. Every name is the column name with an @ prefix. The size argument is
    ''' the maximum length for VarChar, Int32.MaxValue for Text, and 0 for fixed-size types.
    ''' ComVisible(False) keeps this class out of COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        ''' <summary>
        ''' BigInt matches the Long key taken by Delete(Long), and is wider than the Integer that
        ''' Insert returns.
        ''' </summary>
        Public Shared ReadOnly Property Id_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Id_Ptc", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Txid_Ptc() As UAUADODB.Parameter
            Get
                ' The VarChar lengths in this class range from 8 for the two user columns up to
                ' 999 for PixCopiaCola_Ptc.
                Return UAUADODBUtil.CriaADODBAParameter("@Txid_Ptc", System.Data.SqlDbType.VarChar, 36)
            End Get
        End Property
        Public Shared ReadOnly Property NumRevisao_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumRevisao_Ptc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EmpresaPixEmissor_ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaPixEmissor_ptc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property BancoPixEmissor_ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BancoPixEmissor_ptc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ContaPixEmissor_ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaPixEmissor_ptc", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property ChavePixEmissor_ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ChavePixEmissor_ptc", System.Data.SqlDbType.VarChar, 77)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ptc", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCriacao_ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCriacao_ptc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property StatusPixCob_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusPixCob_Ptc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UrlPayloadLocation_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UrlPayloadLocation_Ptc", System.Data.SqlDbType.VarChar, 77)
            End Get
        End Property
        Public Shared ReadOnly Property JsonRegistro_Ptc() As UAUADODB.Parameter
            Get
                ' Four columns are Text with size Int32.MaxValue: JsonRegistro, QRCodeBase64,
                ' DescricaoInfoAdicionais and JsonRetornoPagamento.
                Return UAUADODBUtil.CriaADODBAParameter("@JsonRegistro_Ptc", System.Data.SqlDbType.Text, Int32.MaxValue)
            End Get
        End Property
        Public Shared ReadOnly Property Endtoendid_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Endtoendid_Ptc", System.Data.SqlDbType.VarChar, 35)
            End Get
        End Property
        Public Shared ReadOnly Property ValorPago_Ptc() As UAUADODB.Parameter
            Get
                ' ValorPago and ValorTotalCob are the only parameters built with ADO's adDouble
                ' and the four-argument overload, taking 18 and 6. All the others use SqlDbType
                ' with three arguments.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorPago_Ptc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property DataHoraPagamento_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataHoraPagamento_Ptc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property InfoPagador_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InfoPagador_Ptc", System.Data.SqlDbType.VarChar, 140)
            End Get
        End Property
        Public Shared ReadOnly Property CpfCnpjPagador_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CpfCnpjPagador_Ptc", System.Data.SqlDbType.VarChar, 14)
            End Get
        End Property
        Public Shared ReadOnly Property NomePagador_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NomePagador_Ptc", System.Data.SqlDbType.VarChar, 200)
            End Get
        End Property
        Public Shared ReadOnly Property DataCancelamento_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCancelamento_Ptc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCancelamento_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCancelamento_Ptc", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataVencimento_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataVencimento_Ptc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ExpiracaoSegundos_Ptc() As UAUADODB.Parameter
            Get
                ' ExpiracaoSegundos is a BigInt like the key, while ClienteVen and NumPadraoCob
                ' use Int.
                Return UAUADODBUtil.CriaADODBAParameter("@ExpiracaoSegundos_Ptc", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ClienteVen_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ClienteVen_Ptc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCriacaoShort_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCriacaoShort_Ptc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property QRCodeBase64_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QRCodeBase64_Ptc", System.Data.SqlDbType.Text, Int32.MaxValue)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTotalCob_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTotalCob_Ptc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property NumPadraoCob_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPadraoCob_Ptc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DescricaoInfoAdicionais_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescricaoInfoAdicionais_Ptc", System.Data.SqlDbType.Text, Int32.MaxValue)
            End Get
        End Property
        Public Shared ReadOnly Property PixCopiaCola_Ptc() As UAUADODB.Parameter
            Get
                ' PixCopiaCola is VarChar 999, not Text, so its size is fixed here rather than
                ' Int32.MaxValue like the other long-content columns.
                Return UAUADODBUtil.CriaADODBAParameter("@PixCopiaCola_Ptc", System.Data.SqlDbType.VarChar, 999)
            End Get
        End Property
        Public Shared ReadOnly Property JsonRetornoPagamento_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@JsonRetornoPagamento_Ptc", System.Data.SqlDbType.Text, Int32.MaxValue)
            End Get
        End Property
        Public Shared ReadOnly Property DataCalculo_Ptc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCalculo_Ptc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoTransacao_Ptc() As UAUADODB.Parameter
            Get
                ' TipoTransacao_Ptc is the only Bit parameter in the class.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoTransacao_Ptc", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
    End Class

    <Microsoft.VisualBasic.ComClass()> _
    Partial Public Class PixTransacaoCobColumnNames

        ''' <summary>
        ''' Each property returns its own name as a string, and ComClass exposes the class to COM.
        ''' These strings have to match the literals in GetInfoData and the parameter names without
        ''' the @.
        ''' </summary>
        Public ReadOnly Property Id_Ptc() As String
            Get
                Return "Id_Ptc"
            End Get
        End Property
        Public ReadOnly Property Txid_Ptc() As String
            Get
                Return "Txid_Ptc"
            End Get
        End Property
        Public ReadOnly Property NumRevisao_Ptc() As String
            Get
                Return "NumRevisao_Ptc"
            End Get
        End Property
        Public ReadOnly Property EmpresaPixEmissor_ptc() As String
            Get
                ' Six names end in lowercase _ptc: EmpresaPixEmissor, BancoPixEmissor,
                ' ContaPixEmissor, ChavePixEmissor, UsrCad and DataCriacao. If the casing changes
                ' here, the matching property, literal and parameter names must change with it.
                Return "EmpresaPixEmissor_ptc"
            End Get
        End Property
        Public ReadOnly Property BancoPixEmissor_ptc() As String
            Get
                Return "BancoPixEmissor_ptc"
            End Get
        End Property
        Public ReadOnly Property ContaPixEmissor_ptc() As String
            Get
                Return "ContaPixEmissor_ptc"
            End Get
        End Property
        Public ReadOnly Property ChavePixEmissor_ptc() As String
            Get
                Return "ChavePixEmissor_ptc"
            End Get
        End Property
        Public ReadOnly Property UsrCad_ptc() As String
            Get
                Return "UsrCad_ptc"
            End Get
        End Property
        Public ReadOnly Property DataCriacao_ptc() As String
            Get
                Return "DataCriacao_ptc"
            End Get
        End Property
        Public ReadOnly Property StatusPixCob_Ptc() As String
            Get
                Return "StatusPixCob_Ptc"
            End Get
        End Property
        ''' <summary>
        ''' This is one of the nullable columns. AddNew reaches its name through the Info's
        ''' ColumnNames member, while GetInfoData uses an identical literal.
        ''' </summary>
        Public ReadOnly Property UrlPayloadLocation_Ptc() As String
            Get
                Return "UrlPayloadLocation_Ptc"
            End Get
        End Property
        Public ReadOnly Property JsonRegistro_Ptc() As String
            Get
                Return "JsonRegistro_Ptc"
            End Get
        End Property
        Public ReadOnly Property Endtoendid_Ptc() As String
            Get
                Return "Endtoendid_Ptc"
            End Get
        End Property
        Public ReadOnly Property ValorPago_Ptc() As String
            Get
                Return "ValorPago_Ptc"
            End Get
        End Property
        Public ReadOnly Property DataHoraPagamento_Ptc() As String
            Get
                Return "DataHoraPagamento_Ptc"
            End Get
        End Property
        Public ReadOnly Property InfoPagador_Ptc() As String
            Get
                Return "InfoPagador_Ptc"
            End Get
        End Property
        Public ReadOnly Property CpfCnpjPagador_Ptc() As String
            Get
                Return "CpfCnpjPagador_Ptc"
            End Get
        End Property
        Public ReadOnly Property NomePagador_Ptc() As String
            Get
                Return "NomePagador_Ptc"
            End Get
        End Property
        Public ReadOnly Property DataCancelamento_Ptc() As String
            Get
                Return "DataCancelamento_Ptc"
            End Get
        End Property
        Public ReadOnly Property UsrCancelamento_Ptc() As String
            Get
                Return "UsrCancelamento_Ptc"
            End Get
        End Property
        Public ReadOnly Property DataVencimento_Ptc() As String
            Get
                Return "DataVencimento_Ptc"
            End Get
        End Property
        Public ReadOnly Property ExpiracaoSegundos_Ptc() As String
            Get
                Return "ExpiracaoSegundos_Ptc"
            End Get
        End Property
        Public ReadOnly Property ClienteVen_Ptc() As String
            Get
                Return "ClienteVen_Ptc"
            End Get
        End Property
        Public ReadOnly Property DataCriacaoShort_Ptc() As String
            Get
                Return "DataCriacaoShort_Ptc"
            End Get
        End Property
        ''' <summary>
        ''' QRCodeBase64_Ptc is nullable in both copy directions, and its parameter is Text.
        ''' </summary>
        Public ReadOnly Property QRCodeBase64_Ptc() As String
            Get
                Return "QRCodeBase64_Ptc"
            End Get
        End Property
        Public ReadOnly Property ValorTotalCob_Ptc() As String
            Get
                Return "ValorTotalCob_Ptc"
            End Get
        End Property
        Public ReadOnly Property NumPadraoCob_Ptc() As String
            Get
                Return "NumPadraoCob_Ptc"
            End Get
        End Property
        Public ReadOnly Property DescricaoInfoAdicionais_Ptc() As String
            Get
                Return "DescricaoInfoAdicionais_Ptc"
            End Get
        End Property
        Public ReadOnly Property PixCopiaCola_Ptc() As String
            Get
                Return "PixCopiaCola_Ptc"
            End Get
        End Property
        Public ReadOnly Property JsonRetornoPagamento_Ptc() As String
            Get
                Return "JsonRetornoPagamento_Ptc"
            End Get
        End Property
        Public ReadOnly Property DataCalculo_Ptc() As String
            Get
                Return "DataCalculo_Ptc"
            End Get
        End Property
        Public ReadOnly Property TipoTransacao_Ptc() As String
            Get
                ' This is the last column. A new column needs a property here, a parameter in
                ' Parameters, and lines in both AddNew and GetInfoData.
                Return "TipoTransacao_Ptc"
            End Get
        End Property

    End Class
End Class
