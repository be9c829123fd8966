' Maps one commission history table onto an entity whose rows are held in memory and reached
' through a cursor, with a primary key made of six columns. Callers move the cursor with Item,
' copy a ControleComissaoHistInfo into a matching or new row with AddNew, and read the current row
' back with GetInfoData. Insert and Alter pass an info object whole to the base class after
' validation, and Delete does the same before also removing the matching loaded row. ValidaDados
' runs at the start of AddNew, Insert and Alter, and both Delete overloads call ValidaDELETE. The
' Parameters class builds ADO parameters for the columns, and CreateParameters appends them to a
' command in one fixed order.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ControleComissaoHist
    Inherits SqlClientEntity

#Region " Construtores "

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' Each property calls UAUADODBUtil.CriaADODBAParameter again on every read, so every
        ''' Append in CreateParameters gets the result of its own call. The parameter name is the
        ''' column name with an @ prefix.
        ''' </summary>
        Public Shared ReadOnly Property NumVhist_ctrc() As Parameter
            Get
                ' Fixed-width types such as Int, SmallInt and DateTime pass a size of 0; only the
                ' VarChar columns Obra_ctrc and CodCargo_ctrc pass a length, 5 in both cases.
                Return UAUADODBUtil.CriaADODBAParameter("@NumVhist_ctrc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumComissao_ctrc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumComissao_ctrc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_ctrc() As Parameter
            Get
                ' Empresa_ctrc is SmallInt here, which matches its Short type in the Delete
                ' overload and in ValidaDELETE.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ctrc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_ctrc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_ctrc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumVenda_ctrc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVenda_ctrc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_ctrc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_ctrc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodCargo_ctrc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_ctrc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ValComissao_ctrc() As Parameter
            Get
                ' Unlike the other properties, this one passes an ADO DataTypeEnum value instead
                ' of a SqlDbType and adds a fourth, Short argument, so it uses the four-argument
                ' form of the factory.
                Return UAUADODBUtil.CriaADODBAParameter("@ValComissao_ctrc", _
                   DataTypeEnum.adDouble, _
                   18, _
                   6S)
            End Get
        End Property

        Public Shared ReadOnly Property DataPgto_ctrc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_ctrc", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Parameters go onto the command in this exact order. ADO binds command parameters by position
    ''' unless named binding is turned on, so moving a line would send values to the wrong
    ''' placeholders. The list covers every column that AddNew copies, in the same sequence.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.NumVhist_ctrc)
        cmd.Parameters.Append(Parameters.NumComissao_ctrc)
        cmd.Parameters.Append(Parameters.Empresa_ctrc)
        cmd.Parameters.Append(Parameters.Obra_ctrc)
        cmd.Parameters.Append(Parameters.NumVenda_ctrc)
        cmd.Parameters.Append(Parameters.CodPes_ctrc)
        cmd.Parameters.Append(Parameters.CodCargo_ctrc)
        cmd.Parameters.Append(Parameters.ValComissao_ctrc)
        cmd.Parameters.Append(Parameters.DataPgto_ctrc)
        cmd.Parameters.Append(Parameters.PorcentVenda_ctrc)
        cmd.Parameters.Append(Parameters.Status_ctrc)
        cmd.Parameters.Append(Parameters.GerarProcesso_ctrc)
        cmd.Parameters.Append(Parameters.NumProc_ctrc)
        cmd.Parameters.Append(Parameters.DataLiberacao_ctrc)
        cmd.Parameters.Append(Parameters.UsrPagou_ctrc)
        cmd.Parameters.Append(Parameters.UsrCancelou_ctrc)
        cmd.Parameters.Append(Parameters.DataCancelou_ctrc)
        cmd.Parameters.Append(Parameters.Obs_ctrc)
        cmd.Parameters.Append(Parameters.Anexos_ctrc)
        cmd.Parameters.Append(Parameters.EmpresaProc_ctrc)
        cmd.Parameters.Append(Parameters.ObraProc_ctrc)
        cmd.Parameters.Append(Parameters.DataAcrescimo_ctrc)
        cmd.Parameters.Append(Parameters.UsrAcrescimo_ctrc)
        cmd.Parameters.Append(Parameters.ValAcrescimo_ctrc)
        cmd.Parameters.Append(Parameters.DataDesconto_ctrc)
        cmd.Parameters.Append(Parameters.UsrDesconto_ctrc)
        cmd.Parameters.Append(Parameters.ValDesconto_ctrc)
        cmd.Parameters.Append(Parameters.PgtoDireto_ctrc)
        cmd.Parameters.Append(Parameters.TipoLanc_ctrc)
        cmd.Parameters.Append(Parameters.NumRecibo_ctrc)
        cmd.Parameters.Append(Parameters.UsrLiberacao_ctrc)
        cmd.Parameters.Append(Parameters.EmpresaBanco_ctrc)
        cmd.Parameters.Append(Parameters.NumeroBanco_ctrc)
        cmd.Parameters.Append(Parameters.ContaBanco_ctrc)
        cmd.Parameters.Append(Parameters.DataPrevPgto_ctrc)
        cmd.Parameters.Append(Parameters.NumParc_ctrc)
        ' The last three names end in _ctc, not _ctrc. AddNew and GetInfoData spell them the same
        ' way, so any rename must change all three places together.
        cmd.Parameters.Append(Parameters.NumParcGer_ctc)
        cmd.Parameters.Append(Parameters.TipoPar_ctc)
        cmd.Parameters.Append(Parameters.StatusEscritura_ctc)
    End Sub

#End Region

    ''' <summary>
    ''' Dim Keys(5) gives six slots, indexes 0 to 5, because a VB array bound is the upper index and
    ''' not a count. The six names are the same key fields that both Delete overloads and
    ''' ValidaDELETE take, listed here in alphabetical order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim Keys(5) As String
        Keys(0) = "CodPes_ctrc"
        Keys(1) = "Empresa_ctrc"
        Keys(2) = "NumComissao_ctrc"
        Keys(3) = "NumVenda_ctrc"
        Keys(4) = "NumVhist_ctrc"
        Keys(5) = "Obra_ctrc"
        Return Keys
    End Function

#Region " Item "

    ''' <summary>
    ''' Positions the cursor by always rewinding to the first row and then stepping forward, so the
    ''' result never depends on where the cursor was before. With RowCount 0, Index 0 takes the
    ''' first branch, the loop runs from 0 to -2 and does nothing, and only Rewind happens.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An Index at or beyond RowCount makes RowCount - 1 moves, so the cursor ends on the last
        ' row. With three rows, Index 7 moves twice.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            Dim i As Integer
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            ' A zero or negative Index is treated as the first row, so it needs no moves after the
            ' rewind.
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                Dim i As Integer
                ' The loop runs Index times, which makes Index zero-based. With five rows, Index 2
                ' moves twice and leaves the cursor on the third row.
                For i = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If

    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' The proxy is created on the first read and handed to the query once through SetJoins. Later
    ''' reads return the same _joins instance, so joins that callers add through it build up on the
    ''' query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region


#Region " Validas Dados"

    ''' <summary>
    ''' Validation is a single not-null check. The catch block rethrows the same exception with
    ''' Throw, which keeps its stack trace, so callers see it as if no handler were here.
    ''' </summary>
    Private Sub ValidaDados(ByVal objControleComissaoHistInfo As ControleComissaoHistInfo)
        Try
            ValidaDadosNotNull(objControleComissaoHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Takes the six key values in the same order as GetPrimaryKeyFields. Both Delete overloads
    ''' call it before MyBase.Delete, and as written it raises nothing, so it rejects no key value.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal CodPes_ctrc As Integer, ByVal Empresa_ctrc As Short, ByVal NumComissao_ctrc As Integer, ByVal NumVenda_ctrc As Integer, ByVal NumVhist_ctrc As Integer, ByVal Obra_ctrc As String)
    End Sub

    ''' <summary>
    ''' Obra_ctrc is the only field checked. Each null field adds its name and a trailing comma, so
    ''' a failure carries the list "Obra_ctrc," as the second argument of ExceptionValoresInvalidos.
    ''' If the info object itself is Nothing, reading its Obra_ctrc raises a NullReferenceException
    ''' instead, and that is rethrown unchanged.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objControleComissaoHistInfo As ControleComissaoHistInfo)
        Dim ListaCamposNulos As String
        ListaCamposNulos = ""

        Try
            If objControleComissaoHistInfo.Obra_ctrc Is Nothing Then ListaCamposNulos &= "Obra_ctrc,"
            If ListaCamposNulos <> "" Then
                Throw New ExceptionValoresInvalidos("", ListaCamposNulos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region " Insert "

    ''' <summary>
    ''' Validation runs first, so a Nothing Obra_ctrc throws before any row is added or changed.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objControleComissaoHistInfo As ControleComissaoHistInfo)
        Try
            ValidaDados(objControleComissaoHistInfo)

            ' With rows loaded, the info's primary key is looked up first. If the lookup leaves
            ' DefaultView at EOF, no row matched and a new one is appended; otherwise the
            ' assignments below overwrite the matched row. With no rows loaded there is nothing to
            ' search, so a new row is appended at once.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objControleComissaoHistInfo)
                If Me.DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If

            ' The six key columns are copied without null checks, so every key value in the info
            ' is written as it is.
            Me.NumVhist_ctrc = objControleComissaoHistInfo.NumVhist_ctrc
            Me.NumComissao_ctrc = objControleComissaoHistInfo.NumComissao_ctrc
            Me.Empresa_ctrc = objControleComissaoHistInfo.Empresa_ctrc
            Me.Obra_ctrc = objControleComissaoHistInfo.Obra_ctrc
            Me.NumVenda_ctrc = objControleComissaoHistInfo.NumVenda_ctrc
            Me.CodPes_ctrc = objControleComissaoHistInfo.CodPes_ctrc
            ' For each nullable column, a null in the info leads to SetColumnNull on this entity
            ' instead of reading the info's property, so the null carries over into the row.
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.CodCargo_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.CodCargo_ctrc)
            Else
                Me.CodCargo_ctrc = objControleComissaoHistInfo.CodCargo_ctrc
            End If
            ' ValComissao_ctrc is copied with no null check, as are Status_ctrc,
            ' GerarProcesso_ctrc, ValAcrescimo_ctrc, ValDesconto_ctrc, PgtoDireto_ctrc and
            ' TipoLanc_ctrc further down.
            Me.ValComissao_ctrc = objControleComissaoHistInfo.ValComissao_ctrc
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.DataPgto_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.DataPgto_ctrc)
            Else
                Me.DataPgto_ctrc = objControleComissaoHistInfo.DataPgto_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.PorcentVenda_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.PorcentVenda_ctrc)
            Else
                Me.PorcentVenda_ctrc = objControleComissaoHistInfo.PorcentVenda_ctrc
            End If
            Me.Status_ctrc = objControleComissaoHistInfo.Status_ctrc
            Me.GerarProcesso_ctrc = objControleComissaoHistInfo.GerarProcesso_ctrc
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.NumProc_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.NumProc_ctrc)
            Else
                Me.NumProc_ctrc = objControleComissaoHistInfo.NumProc_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.DataLiberacao_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.DataLiberacao_ctrc)
            Else
                Me.DataLiberacao_ctrc = objControleComissaoHistInfo.DataLiberacao_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.UsrPagou_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.UsrPagou_ctrc)
            Else
                Me.UsrPagou_ctrc = objControleComissaoHistInfo.UsrPagou_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.UsrCancelou_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.UsrCancelou_ctrc)
            Else
                Me.UsrCancelou_ctrc = objControleComissaoHistInfo.UsrCancelou_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.DataCancelou_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.DataCancelou_ctrc)
            Else
                Me.DataCancelou_ctrc = objControleComissaoHistInfo.DataCancelou_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.Obs_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.Obs_ctrc)
            Else
                Me.Obs_ctrc = objControleComissaoHistInfo.Obs_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.Anexos_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.Anexos_ctrc)
            Else
                Me.Anexos_ctrc = objControleComissaoHistInfo.Anexos_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.EmpresaProc_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.EmpresaProc_ctrc)
            Else
                Me.EmpresaProc_ctrc = objControleComissaoHistInfo.EmpresaProc_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.ObraProc_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.ObraProc_ctrc)
            Else
                Me.ObraProc_ctrc = objControleComissaoHistInfo.ObraProc_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.DataAcrescimo_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.DataAcrescimo_ctrc)
            Else
                Me.DataAcrescimo_ctrc = objControleComissaoHistInfo.DataAcrescimo_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.UsrAcrescimo_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.UsrAcrescimo_ctrc)
            Else
                Me.UsrAcrescimo_ctrc = objControleComissaoHistInfo.UsrAcrescimo_ctrc
            End If
            ' ValAcrescimo_ctrc is copied directly, unlike the date and user columns on either
            ' side of it, which go through the null check.
            Me.ValAcrescimo_ctrc = objControleComissaoHistInfo.ValAcrescimo_ctrc
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.DataDesconto_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.DataDesconto_ctrc)
            Else
                Me.DataDesconto_ctrc = objControleComissaoHistInfo.DataDesconto_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.UsrDesconto_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.UsrDesconto_ctrc)
            Else
                Me.UsrDesconto_ctrc = objControleComissaoHistInfo.UsrDesconto_ctrc
            End If
            Me.ValDesconto_ctrc = objControleComissaoHistInfo.ValDesconto_ctrc
            Me.PgtoDireto_ctrc = objControleComissaoHistInfo.PgtoDireto_ctrc
            Me.TipoLanc_ctrc = objControleComissaoHistInfo.TipoLanc_ctrc
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.NumRecibo_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.NumRecibo_ctrc)
            Else
                Me.NumRecibo_ctrc = objControleComissaoHistInfo.NumRecibo_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.UsrLiberacao_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.UsrLiberacao_ctrc)
            Else
                Me.UsrLiberacao_ctrc = objControleComissaoHistInfo.UsrLiberacao_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.EmpresaBanco_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.EmpresaBanco_ctrc)
            Else
                Me.EmpresaBanco_ctrc = objControleComissaoHistInfo.EmpresaBanco_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.NumeroBanco_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.NumeroBanco_ctrc)
            Else
                Me.NumeroBanco_ctrc = objControleComissaoHistInfo.NumeroBanco_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.ContaBanco_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.ContaBanco_ctrc)
            Else
                Me.ContaBanco_ctrc = objControleComissaoHistInfo.ContaBanco_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.DataPrevPgto_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.DataPrevPgto_ctrc)
            Else
                Me.DataPrevPgto_ctrc = objControleComissaoHistInfo.DataPrevPgto_ctrc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.NumParc_ctrc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.NumParc_ctrc)
            Else
                Me.NumParc_ctrc = objControleComissaoHistInfo.NumParc_ctrc
            End If
            ' These last three columns use the _ctc spelling, which must match the ColumnNames
            ' entries and the properties of the info object.
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.NumParcGer_ctc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.NumParcGer_ctc)
            Else
                Me.NumParcGer_ctc = objControleComissaoHistInfo.NumParcGer_ctc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.TipoPar_ctc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.TipoPar_ctc)
            Else
                Me.TipoPar_ctc = objControleComissaoHistInfo.TipoPar_ctc
            End If
            If objControleComissaoHistInfo.IsColumnNull(objControleComissaoHistInfo.ColumnNames.StatusEscritura_ctc) Then
                MyBase.SetColumnNull(objControleComissaoHistInfo.ColumnNames.StatusEscritura_ctc)
            Else
                Me.StatusEscritura_ctc = objControleComissaoHistInfo.StatusEscritura_ctc
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation comes before MyBase.Insert, so a Nothing Obra_ctrc raises
    ''' ExceptionValoresInvalidos and the base insert never runs. Unlike AddNew, no fields are
    ''' copied here; the whole info object goes to the base class.
    ''' </summary>
    Public Sub Insert(ByVal objControleComissaoHistInfo As ControleComissaoHistInfo)
        Try
            ValidaDados(objControleComissaoHistInfo)
            MyBase.Insert(objControleComissaoHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region " Alter "

    ''' <summary>
    ''' Follows the same order as Insert: validate first, then pass the info object unchanged to
    ''' MyBase.Alter.
    ''' </summary>
    Public Sub Alter(ByVal objControleComissaoHistInfo As ControleComissaoHistInfo)
        Try
            ValidaDados(objControleComissaoHistInfo)
            MyBase.Alter(objControleComissaoHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region " Delete "

    ''' <summary>
    ''' Builds an info object in which only the six key fields are set, then hands it to the info
    ''' overload. ValidaDELETE therefore runs twice on this path, once here and once inside that
    ''' overload.
    ''' </summary>
    Public Sub Delete(ByVal CodPes_ctrc As Integer, ByVal Empresa_ctrc As Short, ByVal NumComissao_ctrc As Integer, ByVal NumVenda_ctrc As Integer, ByVal NumVhist_ctrc As Integer, ByVal Obra_ctrc As String)
        Try
            ValidaDELETE(CodPes_ctrc, Empresa_ctrc, NumComissao_ctrc, NumVenda_ctrc, NumVhist_ctrc, Obra_ctrc)

            Dim objInfo As New ControleComissaoHistInfo
            objInfo.CodPes_ctrc = CodPes_ctrc
            objInfo.Empresa_ctrc = Empresa_ctrc
            objInfo.NumComissao_ctrc = NumComissao_ctrc
            objInfo.NumVenda_ctrc = NumVenda_ctrc
            objInfo.NumVhist_ctrc = NumVhist_ctrc
            objInfo.Obra_ctrc = Obra_ctrc

            Me.Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The row is deleted through MyBase.Delete first. After that, any loaded rows are searched so
    ''' the same record can also be removed from the data held in memory.
    ''' </summary>
    Public Sub Delete(ByVal objControleComissaoHistInfo As ControleComissaoHistInfo)
        Dim objControleComissaoHist As ControleComissaoHist
        objControleComissaoHist = New ControleComissaoHist
        Try
            ValidaDELETE(objControleComissaoHistInfo.CodPes_ctrc, objControleComissaoHistInfo.Empresa_ctrc, objControleComissaoHistInfo.NumComissao_ctrc, objControleComissaoHistInfo.NumVenda_ctrc, objControleComissaoHistInfo.NumVhist_ctrc, objControleComissaoHistInfo.Obra_ctrc)
            MyBase.Delete(objControleComissaoHistInfo)
            ' With no rows loaded there is nothing to remove in memory, so the saving and
            ' restoring of the cursor position and filter is skipped as well.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()  'Deletou um registro; Se existe mais de um registro e chave-primaria.

                ' A fresh info with only the key fields copied feeds the lookup, so only the
                ' primary key decides which loaded row is found.
                Dim objInfo As New ControleComissaoHistInfo
                objInfo.CodPes_ctrc = objControleComissaoHistInfo.CodPes_ctrc
                objInfo.Empresa_ctrc = objControleComissaoHistInfo.Empresa_ctrc
                objInfo.NumComissao_ctrc = objControleComissaoHistInfo.NumComissao_ctrc
                objInfo.NumVenda_ctrc = objControleComissaoHistInfo.NumVenda_ctrc
                objInfo.NumVhist_ctrc = objControleComissaoHistInfo.NumVhist_ctrc
                objInfo.Obra_ctrc = objControleComissaoHistInfo.Obra_ctrc

                ' FindByPrimaryKey moves the cursor and can change the view, which is why the
                ' position and filter were saved just above and are restored afterwards, whether
                ' or not a row matched.
                MyBase.FindByPrimaryKey(objInfo)
                ' At EOF no loaded row has this key, so nothing is removed in memory and only the
                ' saved position and filter are restored.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    ' AcceptChanges follows the view delete so the removal is settled in the
                    ' loaded data right away; the base delete above has already handled the
                    ' record.
                    Me.AcceptChanges()
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region " GetInfoData "

    ''' <summary>
    ''' Copies the row under the cursor into a new info object, one field at a time, in the same
    ''' column order as AddNew.
    ''' </summary>
    Public Function GetInfoData() As ControleComissaoHistInfo

        Dim objControleComissaoHistInfo As New ControleComissaoHistInfo

        ' The fields are skipped when EOF or BOF holds, where there is no current row. A new
        ' info with its default values is then returned, never Nothing.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then

            objControleComissaoHistInfo.NumVhist_ctrc = Me.NumVhist_ctrc
            objControleComissaoHistInfo.NumComissao_ctrc = Me.NumComissao_ctrc
            objControleComissaoHistInfo.Empresa_ctrc = Me.Empresa_ctrc
            objControleComissaoHistInfo.Obra_ctrc = Me.Obra_ctrc
            objControleComissaoHistInfo.NumVenda_ctrc = Me.NumVenda_ctrc
            objControleComissaoHistInfo.CodPes_ctrc = Me.CodPes_ctrc
            ' Nullable columns are copied only when they are not null, so a null leaves the info
            ' property at its default and not at a value read from the row. These checks use
            ' column names as strings, which must match the ColumnNames entries that AddNew uses.
            If Not Me.IsColumnNull("CodCargo_ctrc") Then
                objControleComissaoHistInfo.CodCargo_ctrc = Me.CodCargo_ctrc
            End If
            ' ValComissao_ctrc, like the key fields, Status_ctrc, GerarProcesso_ctrc and the other
            ' value and type columns, is read without a null check.
            objControleComissaoHistInfo.ValComissao_ctrc = Me.ValComissao_ctrc
            If Not Me.IsColumnNull("DataPgto_ctrc") Then
                objControleComissaoHistInfo.DataPgto_ctrc = Me.DataPgto_ctrc
            End If
            If Not Me.IsColumnNull("PorcentVenda_ctrc") Then
                objControleComissaoHistInfo.PorcentVenda_ctrc = Me.PorcentVenda_ctrc
            End If
            objControleComissaoHistInfo.Status_ctrc = Me.Status_ctrc
            objControleComissaoHistInfo.GerarProcesso_ctrc = Me.GerarProcesso_ctrc
            If Not Me.IsColumnNull("NumProc_ctrc") Then
                objControleComissaoHistInfo.NumProc_ctrc = Me.NumProc_ctrc
            End If
            If Not Me.IsColumnNull("DataLiberacao_ctrc") Then
                objControleComissaoHistInfo.DataLiberacao_ctrc = Me.DataLiberacao_ctrc
            End If
            If Not Me.IsColumnNull("UsrPagou_ctrc") Then
                objControleComissaoHistInfo.UsrPagou_ctrc = Me.UsrPagou_ctrc
            End If
            If Not Me.IsColumnNull("UsrCancelou_ctrc") Then
                objControleComissaoHistInfo.UsrCancelou_ctrc = Me.UsrCancelou_ctrc
            End If
            If Not Me.IsColumnNull("DataCancelou_ctrc") Then
                objControleComissaoHistInfo.DataCancelou_ctrc = Me.DataCancelou_ctrc
            End If
            If Not Me.IsColumnNull("Obs_ctrc") Then
                objControleComissaoHistInfo.Obs_ctrc = Me.Obs_ctrc
            End If
            If Not Me.IsColumnNull("Anexos_ctrc") Then
                objControleComissaoHistInfo.Anexos_ctrc = Me.Anexos_ctrc
            End If
            If Not Me.IsColumnNull("EmpresaProc_ctrc") Then
                objControleComissaoHistInfo.EmpresaProc_ctrc = Me.EmpresaProc_ctrc
            End If
            If Not Me.IsColumnNull("ObraProc_ctrc") Then
                objControleComissaoHistInfo.ObraProc_ctrc = Me.ObraProc_ctrc
            End If
            If Not Me.IsColumnNull("DataAcrescimo_ctrc") Then
                objControleComissaoHistInfo.DataAcrescimo_ctrc = Me.DataAcrescimo_ctrc
            End If
            If Not Me.IsColumnNull("UsrAcrescimo_ctrc") Then
                objControleComissaoHistInfo.UsrAcrescimo_ctrc = Me.UsrAcrescimo_ctrc
            End If
            objControleComissaoHistInfo.ValAcrescimo_ctrc = Me.ValAcrescimo_ctrc
            If Not Me.IsColumnNull("DataDesconto_ctrc") Then
                objControleComissaoHistInfo.DataDesconto_ctrc = Me.DataDesconto_ctrc
            End If
            If Not Me.IsColumnNull("UsrDesconto_ctrc") Then
                objControleComissaoHistInfo.UsrDesconto_ctrc = Me.UsrDesconto_ctrc
            End If
            objControleComissaoHistInfo.ValDesconto_ctrc = Me.ValDesconto_ctrc
            objControleComissaoHistInfo.PgtoDireto_ctrc = Me.PgtoDireto_ctrc
            objControleComissaoHistInfo.TipoLanc_ctrc = Me.TipoLanc_ctrc
            If Not Me.IsColumnNull("NumRecibo_ctrc") Then
                objControleComissaoHistInfo.NumRecibo_ctrc = Me.NumRecibo_ctrc
            End If
            If Not Me.IsColumnNull("UsrLiberacao_ctrc") Then
                objControleComissaoHistInfo.UsrLiberacao_ctrc = Me.UsrLiberacao_ctrc
            End If
            If Not Me.IsColumnNull("EmpresaBanco_ctrc") Then
                objControleComissaoHistInfo.EmpresaBanco_ctrc = Me.EmpresaBanco_ctrc
            End If
            If Not Me.IsColumnNull("NumeroBanco_ctrc") Then
                objControleComissaoHistInfo.NumeroBanco_ctrc = Me.NumeroBanco_ctrc
            End If
            If Not Me.IsColumnNull("ContaBanco_ctrc") Then
                objControleComissaoHistInfo.ContaBanco_ctrc = Me.ContaBanco_ctrc
            End If
            If Not Me.IsColumnNull("DataPrevPgto_ctrc") Then
                objControleComissaoHistInfo.DataPrevPgto_ctrc = Me.DataPrevPgto_ctrc
            End If
            If Not Me.IsColumnNull("NumParc_ctrc") Then
                objControleComissaoHistInfo.NumParc_ctrc = Me.NumParc_ctrc
            End If
            If Not Me.IsColumnNull("NumParcGer_ctc") Then
                objControleComissaoHistInfo.NumParcGer_ctc = Me.NumParcGer_ctc
            End If
            If Not Me.IsColumnNull("TipoPar_ctc") Then
                objControleComissaoHistInfo.TipoPar_ctc = Me.TipoPar_ctc
            End If
            If Not Me.IsColumnNull("StatusEscritura_ctc") Then
                objControleComissaoHistInfo.StatusEscritura_ctc = Me.StatusEscritura_ctc
            End If
        End If

        ' Assigning to the function name sets the return value. The object is returned in both
        ' cases: filled from the row, or with only its defaults when there is no current row.
        GetInfoData = objControleComissaoHistInfo

    End Function

#End Region

End Class
