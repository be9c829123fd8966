' Moves order rows between OrdemCompraInfo objects, the entity's loaded rows and the database
' through the SqlClientEntity base. AddNew copies an info into the loaded data, reusing the row
' with the same key when one is already loaded. Insert and Alter validate an info and hand it to
' the base, and Delete removes the row in the database and then from the loaded data. GetInfoData
' works the other way, reading the view's current row into a new info, and all of these share the
' DefaultView cursor, so key lookups move the current row. Parameters builds typed ADODB
' parameters per column, and OrdemCompraColumnNames returns column names as strings.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _OrdemCompra
	Inherits SqlClientEntity

#Region " Métodos de persistência "

    ''' <summary>Adiciona um item no DataSet dessa Entidade.</summary>
    ''' <param name="objOrdemCompraInfo">Referência Info que será persistida no banco de dados.</param>
    Public Overloads Sub AddNew(ByVal objOrdemCompraInfo As OrdemCompraInfo)

        ' Wrapped so that any exception from validation or from the column writes reaches the
        ' caller; the handler below only rethrows it.
        Try

            ' Validation comes first: if ValidaDados throws, the method stops before a row is
            ' located or created, so the loaded data is left as it was.
            ValidaDados(objOrdemCompraInfo)
            ' With no rows loaded there is nothing to match, so a row is appended directly.
            ' Otherwise FindByPrimaryKey positions the view on the row with the same key. EOF
            ' means no match and a row is appended, while a hit makes the copies below overwrite
            ' that row in place. Example: if a row keyed Empresa 1, Obra "A1", NumeroOC 42 is
            ' already loaded, a second AddNew with that key updates it instead of adding a
            ' duplicate.
            If RowCount <> 0 Then
                MyBase.FindByPrimaryKey(CType(objOrdemCompraInfo, Info))
                If DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If

            ' The key columns are written without a null check, so the info must carry all three;
            ' they are also the fields the lookup above matched on.
            Empresa_Ocp = objOrdemCompraInfo.Empresa_Ocp
            Obra_Ocp = objOrdemCompraInfo.Obra_Ocp
            NumeroOC_Ocp = objOrdemCompraInfo.NumeroOC_Ocp
            ' Each optional column follows the same pattern. A column the info marks as null
            ' becomes null on the row through SetColumnNull instead of receiving the property's
            ' value; otherwise the value is copied. When an existing row is overwritten, this
            ' clears a stale value that skipping the column would have left in place.
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.CodForn_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.CodForn_Ocp) Else CodForn_Ocp = objOrdemCompraInfo.CodForn_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.DataGer_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.DataGer_Ocp) Else DataGer_Ocp = objOrdemCompraInfo.DataGer_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.Usuario_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.Usuario_Ocp) Else Usuario_Ocp = objOrdemCompraInfo.Usuario_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.ObsPag_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.ObsPag_Ocp) Else ObsPag_Ocp = objOrdemCompraInfo.ObsPag_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.EndPag_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.EndPag_Ocp) Else EndPag_Ocp = objOrdemCompraInfo.EndPag_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.ObsEntreg_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.ObsEntreg_Ocp) Else ObsEntreg_Ocp = objOrdemCompraInfo.ObsEntreg_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.EndEntr_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.EndEntr_Ocp) Else EndEntr_Ocp = objOrdemCompraInfo.EndEntr_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.Contato_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.Contato_Ocp) Else Contato_Ocp = objOrdemCompraInfo.Contato_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.Tipo_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.Tipo_Ocp) Else Tipo_Ocp = objOrdemCompraInfo.Tipo_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.EmpPaga_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.EmpPaga_Ocp) Else EmpPaga_Ocp = objOrdemCompraInfo.EmpPaga_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.EmpFatura_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.EmpFatura_Ocp) Else EmpFatura_Ocp = objOrdemCompraInfo.EmpFatura_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.Desc_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.Desc_Ocp) Else Desc_Ocp = objOrdemCompraInfo.Desc_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.TipoPgto_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.TipoPgto_Ocp) Else TipoPgto_Ocp = objOrdemCompraInfo.TipoPgto_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.TemFrete_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.TemFrete_Ocp) Else TemFrete_Ocp = objOrdemCompraInfo.TemFrete_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.TipoEndPag_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.TipoEndPag_Ocp) Else TipoEndPag_Ocp = objOrdemCompraInfo.TipoEndPag_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.TipoEndEntr_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.TipoEndEntr_Ocp) Else TipoEndEntr_Ocp = objOrdemCompraInfo.TipoEndEntr_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.NumCot_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.NumCot_Ocp) Else NumCot_Ocp = objOrdemCompraInfo.NumCot_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.Origem_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.Origem_Ocp) Else Origem_Ocp = objOrdemCompraInfo.Origem_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.Obs_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.Obs_Ocp) Else Obs_Ocp = objOrdemCompraInfo.Obs_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.TransfCusto_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.TransfCusto_Ocp) Else TransfCusto_Ocp = objOrdemCompraInfo.TransfCusto_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.Anexos_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.Anexos_Ocp) Else Anexos_Ocp = objOrdemCompraInfo.Anexos_Ocp
            ' The two decimal-place columns are copied unconditionally like the keys, matching
            ' GetInfoData, which also reads them without a null test.
            CasaDecQtde_Ocp = objOrdemCompraInfo.CasaDecQtde_Ocp
            CasaDecPreco_Ocp = objOrdemCompraInfo.CasaDecPreco_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.NumAc_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.NumAc_Ocp) Else NumAc_Ocp = objOrdemCompraInfo.NumAc_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.StatusEnvio_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.StatusEnvio_Ocp) Else StatusEnvio_Ocp = objOrdemCompraInfo.StatusEnvio_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.DataEnvioEmail_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.DataEnvioEmail_Ocp) Else DataEnvioEmail_Ocp = objOrdemCompraInfo.DataEnvioEmail_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.EMailFornecedor_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.EMailFornecedor_Ocp) Else EMailFornecedor_Ocp = objOrdemCompraInfo.EMailFornecedor_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.QuemConfReceb_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.QuemConfReceb_Ocp) Else QuemConfReceb_Ocp = objOrdemCompraInfo.QuemConfReceb_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.DataConfReceb_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.DataConfReceb_Ocp) Else DataConfReceb_Ocp = objOrdemCompraInfo.DataConfReceb_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.QtdeDiasEntreg_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.QtdeDiasEntreg_Ocp) Else QtdeDiasEntreg_Ocp = objOrdemCompraInfo.QtdeDiasEntreg_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.StatusConfForn_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.StatusConfForn_Ocp) Else StatusConfForn_Ocp = objOrdemCompraInfo.StatusConfForn_Ocp
            If objOrdemCompraInfo.IsColumnNull(objOrdemCompraInfo.ColumnNames.ObsConfForn_Ocp) Then SetColumnNull(objOrdemCompraInfo.ColumnNames.ObsConfForn_Ocp) Else ObsConfForn_Ocp = objOrdemCompraInfo.ObsConfForn_Ocp

        Catch ex As Exception

            ' A bare Throw rethrows the same exception with its original stack trace; nothing is
            ' logged or wrapped here.
            Throw
        End Try
    End Sub

    ''' <summary>Persiste o item nessa entidade ao banco de dados.</summary>
    ''' <param name="objOrdemCompraInfo">Referência Info que será persistida no banco de dados.</param>
    Public Overloads Sub Insert(ByVal objOrdemCompraInfo As OrdemCompraInfo)

        Try
            ' Validates before the base insert, so an info that ValidaDados rejects never reaches
            ' the database call.
            ValidaDados(objOrdemCompraInfo)
            MyBase.Insert(CType(objOrdemCompraInfo, Info))

        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validate-then-delegate order as Insert, handing the info to the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objOrdemCompraInfo As OrdemCompraInfo)

        Try
            ValidaDados(objOrdemCompraInfo)
            MyBase.Alter(CType(objOrdemCompraInfo, Info))

        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Key-only entry point: after checking the key it builds an info holding just Empresa,
    ''' NumeroOC and Obra and passes it to the info overload, which performs the database and local
    ''' removal. The parameter order here (Empresa, NumeroOC, Obra) differs from the column order
    ''' used elsewhere (Empresa, Obra, NumeroOC), so positional callers must follow this signature.
    ''' </summary>
    Public Overloads Sub Delete(Empresa_Ocp As Short, NumeroOC_Ocp As Integer, Obra_Ocp As String)

        Try
            ValidaDELETE(Empresa_Ocp, NumeroOC_Ocp, Obra_Ocp)

            Dim objOrdemCompraInfoDelete As New OrdemCompraInfo
            objOrdemCompraInfoDelete.Empresa_Ocp = Empresa_Ocp
            objOrdemCompraInfoDelete.NumeroOC_Ocp = NumeroOC_Ocp
            objOrdemCompraInfoDelete.Obra_Ocp = Obra_Ocp
            Delete(objOrdemCompraInfoDelete)

        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in two stages. The base removes the row in the database, and then any matching row
    ''' already loaded in this entity is removed too, so the loaded data stops showing the deleted
    ''' order.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objOrdemCompraInfo As OrdemCompraInfo)
        Dim objOrdemCompra As New OrdemCompra
        Try
            ' ValidaDELETE runs before MyBase.Delete, so if it throws, neither the database row
            ' nor the loaded row is touched.
            ValidaDELETE(objOrdemCompraInfo.Empresa_Ocp, objOrdemCompraInfo.NumeroOC_Ocp, objOrdemCompraInfo.Obra_Ocp)
            MyBase.Delete(CType(objOrdemCompraInfo, Info))

            ' With no rows loaded there is no local copy to remove, and the position and filter
            ' are left alone.
            If RowCount <> 0 Then
                ' FindByPrimaryKey below moves the view's current row. The position and filter are
                ' stored first and restored by RestaurarPosicaoFiltro after the lookup and
                ' removal, whether or not a row was found.
                ArmazenarPosicaoEFiltro()
                ' A fresh info carrying only the three key fields is used for the lookup, so only
                ' the key decides which loaded row is matched.
                Dim objOrdemCompraInfoAux As New OrdemCompraInfo
                objOrdemCompraInfoAux.Empresa_Ocp = objOrdemCompraInfo.Empresa_Ocp
                objOrdemCompraInfoAux.NumeroOC_Ocp = objOrdemCompraInfo.NumeroOC_Ocp
                objOrdemCompraInfoAux.Obra_Ocp = objOrdemCompraInfo.Obra_Ocp
                MyBase.FindByPrimaryKey(CType(objOrdemCompraInfoAux, Info))

                ' EOF after the lookup means the order was not among the loaded rows; the database
                ' delete above still stands and only the local step is skipped.
                If Not DefaultView.EOF Then
                    DefaultView.Delete()
                    ' The database row was already deleted by MyBase.Delete, so the local removal
                    ' is accepted at once instead of being kept as a change for a later save.
                    AcceptChanges()
                End If
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception

            Throw
        End Try

    End Sub

#End Region

#Region "FILL INFO"

	''' <summary>
	''' The result depends on where the view's cursor stands, so the wanted row must be current
	''' before this is called.
	''' </summary>
	Public Function GetInfoData() As OrdemCompraInfo
		Dim objDadosInfo As New OrdemCompraInfo

		' EOF or BOF means there is no current row. In that case the info comes back with every
		' field at its default value.
		If DefaultView.EOF OrElse DefaultView.BOF Then
			Return objDadosInfo
		End If

		' Key columns are copied without a null test, mirroring AddNew.
		objDadosInfo.Empresa_Ocp = Empresa_Ocp
		objDadosInfo.Obra_Ocp = Obra_Ocp
		objDadosInfo.NumeroOC_Ocp = NumeroOC_Ocp
		' Optional columns are copied only when not null. For a null column the info property is
		' not set and keeps whatever value a new OrdemCompraInfo starts with. The column names are
		' literal strings here, matching those that OrdemCompraColumnNames returns.
		If Not IsColumnNull("CodForn_Ocp") Then objDadosInfo.CodForn_Ocp = CodForn_Ocp
		If Not IsColumnNull("DataGer_Ocp") Then objDadosInfo.DataGer_Ocp = DataGer_Ocp
		If Not IsColumnNull("Usuario_Ocp") Then objDadosInfo.Usuario_Ocp = Usuario_Ocp
		If Not IsColumnNull("ObsPag_Ocp") Then objDadosInfo.ObsPag_Ocp = ObsPag_Ocp
		If Not IsColumnNull("EndPag_Ocp") Then objDadosInfo.EndPag_Ocp = EndPag_Ocp
		If Not IsColumnNull("ObsEntreg_Ocp") Then objDadosInfo.ObsEntreg_Ocp = ObsEntreg_Ocp
		If Not IsColumnNull("EndEntr_Ocp") Then objDadosInfo.EndEntr_Ocp = EndEntr_Ocp
		If Not IsColumnNull("Contato_Ocp") Then objDadosInfo.Contato_Ocp = Contato_Ocp
		If Not IsColumnNull("Tipo_Ocp") Then objDadosInfo.Tipo_Ocp = Tipo_Ocp
		If Not IsColumnNull("EmpPaga_Ocp") Then objDadosInfo.EmpPaga_Ocp = EmpPaga_Ocp
		If Not IsColumnNull("EmpFatura_Ocp") Then objDadosInfo.EmpFatura_Ocp = EmpFatura_Ocp
		If Not IsColumnNull("Desc_Ocp") Then objDadosInfo.Desc_Ocp = Desc_Ocp
		If Not IsColumnNull("TipoPgto_Ocp") Then objDadosInfo.TipoPgto_Ocp = TipoPgto_Ocp
		If Not IsColumnNull("TemFrete_Ocp") Then objDadosInfo.TemFrete_Ocp = TemFrete_Ocp
		If Not IsColumnNull("TipoEndPag_Ocp") Then objDadosInfo.TipoEndPag_Ocp = TipoEndPag_Ocp
		If Not IsColumnNull("TipoEndEntr_Ocp") Then objDadosInfo.TipoEndEntr_Ocp = TipoEndEntr_Ocp
		If Not IsColumnNull("NumCot_Ocp") Then objDadosInfo.NumCot_Ocp = NumCot_Ocp
		If Not IsColumnNull("Origem_Ocp") Then objDadosInfo.Origem_Ocp = Origem_Ocp
		If Not IsColumnNull("Obs_Ocp") Then objDadosInfo.Obs_Ocp = Obs_Ocp
		If Not IsColumnNull("TransfCusto_Ocp") Then objDadosInfo.TransfCusto_Ocp = TransfCusto_Ocp
		If Not IsColumnNull("Anexos_Ocp") Then objDadosInfo.Anexos_Ocp = Anexos_Ocp
		' Decimal-place columns are read unconditionally, just as AddNew writes them
		' unconditionally.
		objDadosInfo.CasaDecQtde_Ocp = CasaDecQtde_Ocp
		objDadosInfo.CasaDecPreco_Ocp = CasaDecPreco_Ocp
		If Not IsColumnNull("NumAc_Ocp") Then objDadosInfo.NumAc_Ocp = NumAc_Ocp
		If Not IsColumnNull("StatusEnvio_Ocp") Then objDadosInfo.StatusEnvio_Ocp = StatusEnvio_Ocp
		If Not IsColumnNull("DataEnvioEmail_Ocp") Then objDadosInfo.DataEnvioEmail_Ocp = DataEnvioEmail_Ocp
		If Not IsColumnNull("EMailFornecedor_Ocp") Then objDadosInfo.EMailFornecedor_Ocp = EMailFornecedor_Ocp
		If Not IsColumnNull("QuemConfReceb_Ocp") Then objDadosInfo.QuemConfReceb_Ocp = QuemConfReceb_Ocp
		If Not IsColumnNull("DataConfReceb_Ocp") Then objDadosInfo.DataConfReceb_Ocp = DataConfReceb_Ocp
		If Not IsColumnNull("QtdeDiasEntreg_Ocp") Then objDadosInfo.QtdeDiasEntreg_Ocp = QtdeDiasEntreg_Ocp
		If Not IsColumnNull("StatusConfForn_Ocp") Then objDadosInfo.StatusConfForn_Ocp = StatusConfForn_Ocp
		If Not IsColumnNull("ObsConfForn_Ocp") Then objDadosInfo.ObsConfForn_Ocp = ObsConfForn_Ocp

		Return objDadosInfo

	End Function

#End Region

#Region "N - Parameters"

    ''' <summary>
    ''' Parameter factory: each shared property calls CriaADODBAParameter on every read instead of
    ''' caching a parameter, passing the "@"-prefixed name, the SQL type and a size. The size is 0
    ''' for fixed-width types and the character length for VarChar and NText.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Class Parameters

        Public Shared ReadOnly Property Empresa_Ocp() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short key taken by the key-only Delete.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Ocp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_Ocp() As UAUADODB.Parameter
            Get
                ' VarChar with length 5, so Obra values longer than five characters do not fit
                ' this parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_Ocp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumeroOC_Ocp() As UAUADODB.Parameter
            Get
                ' Int matches the Integer NumeroOC_Ocp key taken by the key-only Delete.
                Return UAUADODBUtil.CriaADODBAParameter("@NumeroOC_Ocp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodForn_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodForn_Ocp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataGer_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataGer_Ocp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Usuario_Ocp() As UAUADODB.Parameter
            Get
                ' Usuario_Ocp is limited to eight characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Usuario_Ocp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property ObsPag_Ocp() As UAUADODB.Parameter
            Get
                ' ObsPag_Ocp and ObsEntreg_Ocp share a 300-character length, while EndPag_Ocp and
                ' EndEntr_Ocp share 150.
                Return UAUADODBUtil.CriaADODBAParameter("@ObsPag_Ocp", SqlDbType.VarChar, 300)
            End Get
        End Property

        Public Shared ReadOnly Property EndPag_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EndPag_Ocp", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property ObsEntreg_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObsEntreg_Ocp", SqlDbType.VarChar, 300)
            End Get
        End Property

        Public Shared ReadOnly Property EndEntr_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EndEntr_Ocp", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property Contato_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contato_Ocp", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_Ocp() As UAUADODB.Parameter
            Get
                ' TinyInt holds 0 to 255, so the values of Tipo_Ocp and the other TinyInt columns
                ' must stay in that range.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Ocp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpPaga_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpPaga_Ocp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpFatura_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpFatura_Ocp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_Ocp() As UAUADODB.Parameter
            Get
                ' Desc_Ocp is the only parameter built from ADO's DataTypeEnum instead of
                ' SqlDbType, and the only one that passes a fourth argument.
                Return UAUADODBUtil.CriaADODBAParameter("@Desc_Ocp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property TipoPgto_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPgto_Ocp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TemFrete_Ocp() As UAUADODB.Parameter
            Get
                ' TemFrete_Ocp uses Int, unlike the TinyInt columns around it, so it accepts a
                ' much wider range.
                Return UAUADODBUtil.CriaADODBAParameter("@TemFrete_Ocp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoEndPag_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoEndPag_Ocp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoEndEntr_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoEndEntr_Ocp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCot_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCot_Ocp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Origem_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_Ocp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_Ocp() As UAUADODB.Parameter
            Get
                ' 1073741823 is 2^30 − 1, the largest character count an ntext value can hold, so
                ' Obs_Ocp is effectively unbounded in length.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_Ocp", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property TransfCusto_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TransfCusto_Ocp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Ocp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CasaDecQtde_Ocp() As UAUADODB.Parameter
            Get
                ' CasaDecQtde_Ocp and CasaDecPreco_Ocp are TinyInt, and the entity writes and
                ' reads both without null handling.
                Return UAUADODBUtil.CriaADODBAParameter("@CasaDecQtde_Ocp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CasaDecPreco_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CasaDecPreco_Ocp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAc_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAc_Ocp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property StatusEnvio_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusEnvio_Ocp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataEnvioEmail_Ocp() As UAUADODB.Parameter
            Get
                ' DataGer_Ocp, DataEnvioEmail_Ocp and DataConfReceb_Ocp are all DateTime and pass
                ' size 0, like the other fixed-width types.
                Return UAUADODBUtil.CriaADODBAParameter("@DataEnvioEmail_Ocp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EMailFornecedor_Ocp() As UAUADODB.Parameter
            Get
                ' EMailFornecedor_Ocp accepts up to 100 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@EMailFornecedor_Ocp", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property QuemConfReceb_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QuemConfReceb_Ocp", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property DataConfReceb_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataConfReceb_Ocp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeDiasEntreg_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeDiasEntreg_Ocp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property StatusConfForn_Ocp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusConfForn_Ocp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObsConfForn_Ocp() As UAUADODB.Parameter
            Get
                ' ObsConfForn_Ocp is shorter than the other observation fields, at 250 characters
                ' against 300.
                Return UAUADODBUtil.CriaADODBAParameter("@ObsConfForn_Ocp", SqlDbType.VarChar, 250)
            End Get
        End Property

    End Class

#End Region

#Region "O - ColumnNames"

#Region " Create property for each Table column, returning the name of each one "

    <ComClass()> _
	Partial Public Class OrdemCompraColumnNames

#Region "Empresa_Ocp"

        ''' <summary>
        ''' Each property returns its own name as a literal string, so a column can be named through
        ''' a property instead of a retyped literal.
        ''' </summary>
        Public ReadOnly Property Empresa_Ocp() As String
            Get
                Return "Empresa_Ocp"
            End Get
        End Property

#End Region

#Region "Obra_Ocp"

        Public ReadOnly Property Obra_Ocp() As String
            Get
                Return "Obra_Ocp"
            End Get
        End Property

#End Region

#Region "NumeroOC_Ocp"

        Public ReadOnly Property NumeroOC_Ocp() As String
            Get
                Return "NumeroOC_Ocp"
            End Get
        End Property

#End Region

#Region "CodForn_Ocp"

        ''' <summary>
        ''' CodForn_Ocp is the first optional column; from here on, the names are ones that AddNew
        ''' and GetInfoData check for null.
        ''' </summary>
        Public ReadOnly Property CodForn_Ocp() As String
            Get
                Return "CodForn_Ocp"
            End Get
        End Property

#End Region

#Region "DataGer_Ocp"

        Public ReadOnly Property DataGer_Ocp() As String
            Get
                Return "DataGer_Ocp"
            End Get
        End Property

#End Region

#Region "Usuario_Ocp"

        Public ReadOnly Property Usuario_Ocp() As String
            Get
                Return "Usuario_Ocp"
            End Get
        End Property

#End Region

#Region "ObsPag_Ocp"

        Public ReadOnly Property ObsPag_Ocp() As String
            Get
                ' A renamed column must change here and in the matching literal in GetInfoData,
                ' since that method passes its own strings and does not read these properties.
                Return "ObsPag_Ocp"
            End Get
        End Property

#End Region

    End Class

#End Region

#End Region

End Class
