' Adds validated insert, alter and delete operations on ContasPagasInfo objects, a copy of the
' current row into such an object, and a set of named SQL parameter factories, all on top of the
' SqlClientEntity base. Insert and Alter run ValidaDados on the incoming object and then pass the
' same object to the base method of the same name. Delete runs ValidaDELETE on the seven key
' values and deletes through the base class. When this instance holds rows, Delete also removes
' the matching loaded row, saving the view's position and filter before the lookup and restoring
' them after it. GetInfoData goes the other way, turning the current row of DefaultView into a new
' ContasPagasInfo, and the nested Parameters class builds one parameter per column, named after
' the same columns. Every exception from validation or the base calls is rethrown unchanged.
Partial Public MustInherit Class _ContasPagas
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Insert, Alter e Delete Overloads"


    ''' <summary>
    ''' Overloads adds this signature beside the base Insert rather than hiding it. The Try block
    ''' adds no handling of its own; it only rethrows.
    ''' </summary>
    Overloads Sub Insert(ByVal objContasPagasInfo As ContasPagasInfo)

        Try

            ' ValidaDados receives the whole object, so any property, key or not, can be checked.
            ' If it throws, MyBase.Insert is never called.
            ValidaDados(objContasPagasInfo)

            ' Reached only when ValidaDados returned without throwing, and the object is passed on
            ' exactly as the caller gave it.
            MyBase.Insert(objContasPagasInfo)

        Catch ex As Exception

            ' A bare Throw rethrows the caught exception with its original stack trace, so the
            ' caller sees the same error it would see without the Try; ex is not used.
            Throw

        End Try


    End Sub

    ''' <summary>
    ''' Same shape as Insert: the object is validated as a whole, then handed to MyBase.Alter. Any
    ''' property the caller left at its default is passed on as it is; nothing here fills gaps from
    ''' the loaded row.
    ''' </summary>
    Overloads Sub Alter(ByVal objContasPagasInfo As ContasPagasInfo)

        Try

            ValidaDados(objContasPagasInfo)

            ' Runs only after ValidaDados returns, so an object it rejects is never handed to
            ' MyBase.Alter by this call.
            MyBase.Alter(objContasPagasInfo)

        Catch ex As Exception

            Throw

        End Try


    End Sub

    ''' <summary>
    ''' Lets callers that hold only the seven key values delete without building an info object. The
    ''' parameters are in alphabetical order by name, not the order GetInfoData copies them in, so
    ''' positional calls must follow this signature.
    ''' </summary>
    Overloads Sub Delete(ByVal BancoProc_Pag As System.Int16, ByVal Cap_Pag As System.String, ByVal Empresa_pag As System.Int16, ByVal NumChq_Pag As System.String, ByVal NumParc_Pag As System.Int16, ByVal NumProc_Pag As System.Int32, ByVal ObraProc_Pag As System.String)

        Try

            ' The keys are checked before any object is built. The Delete overload called below
            ' checks the same seven values again, so on this path ValidaDELETE runs twice with
            ' identical input.
            ValidaDELETE(BancoProc_Pag, Cap_Pag, Empresa_pag, NumChq_Pag, NumParc_Pag, NumProc_Pag, ObraProc_Pag)

            ' Only the seven key properties are set; every other property stays at its default.
            ' The keys are all the other overload itself reads from the object before handing it
            ' to MyBase.Delete.
            Dim objContasPagasInfo = New ContasPagasInfo()
            objContasPagasInfo.BancoProc_Pag = BancoProc_Pag
            objContasPagasInfo.Cap_Pag = Cap_Pag
            objContasPagasInfo.Empresa_pag = Empresa_pag
            objContasPagasInfo.NumChq_Pag = NumChq_Pag
            objContasPagasInfo.NumParc_Pag = NumParc_Pag
            objContasPagasInfo.NumProc_Pag = NumProc_Pag
            objContasPagasInfo.ObraProc_Pag = ObraProc_Pag

            ' Resolves to the ContasPagasInfo overload below, so the base delete and the cleanup
            ' of loaded rows are shared by both entry points.
            Delete(objContasPagasInfo)

        Catch ex As Exception
            Throw

        End Try


    End Sub

    ''' <summary>
    ''' Deletes by the key values carried in the object and keeps this instance's loaded rows in
    ''' step. The order is fixed: validate, call the base delete, and touch the local rows only
    ''' after that call returns without throwing. A failing base delete therefore leaves the loaded
    ''' rows as they were.
    ''' </summary>
    Overloads Sub Delete(ByVal objContasPagasInfo As ContasPagasInfo)
        Dim objContasPagas = New ContasPagas()
        Try

            ' The argument must not be Nothing, because its properties are read here before any
            ' other check. A null argument therefore throws at this line, before the base delete
            ' is reached.
            ValidaDELETE(objContasPagasInfo.BancoProc_Pag, objContasPagasInfo.Cap_Pag, objContasPagasInfo.Empresa_pag, objContasPagasInfo.NumChq_Pag, objContasPagasInfo.NumParc_Pag, objContasPagasInfo.NumProc_Pag, objContasPagasInfo.ObraProc_Pag)

            ' If this throws, the Catch rethrows it and none of the local steps below run.
            MyBase.Delete(objContasPagasInfo)

            ' When RowCount returns 0, the saving, lookup, removal and restoring steps are all
            ' skipped, and only the base delete has taken effect.
            If MyBase.RowCount() <> 0 Then

                ' Saved before FindByPrimaryKey and restored after it. Whatever the lookup does to
                ' the cursor or filter is undone, and the caller gets the view back as it was.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A second object carrying only the seven key values is used for the lookup, so
                ' none of the caller's non-key properties are passed to FindByPrimaryKey.
                Dim objAuxContasPagasInfo = New ContasPagasInfo()

                objAuxContasPagasInfo.BancoProc_Pag = objContasPagasInfo.BancoProc_Pag
                objAuxContasPagasInfo.Cap_Pag = objContasPagasInfo.Cap_Pag
                objAuxContasPagasInfo.Empresa_pag = objContasPagasInfo.Empresa_pag
                objAuxContasPagasInfo.NumChq_Pag = objContasPagasInfo.NumChq_Pag
                objAuxContasPagasInfo.NumParc_Pag = objContasPagasInfo.NumParc_Pag
                objAuxContasPagasInfo.NumProc_Pag = objContasPagasInfo.NumProc_Pag
                objAuxContasPagasInfo.ObraProc_Pag = objContasPagasInfo.ObraProc_Pag

                MyBase.FindByPrimaryKey(objAuxContasPagasInfo)

                ' EOF after the lookup means the search did not land on a row, for example when a
                ' row with these keys was never loaded into this instance. In that case nothing is
                ' removed locally.
                If Not (Me.DefaultView.EOF) Then
                    ' Removes the row the lookup landed on from DefaultView. The base delete has
                    ' already run, so this step only concerns the rows held in this instance.
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If

                ' Runs whether or not a row was found, putting back the position and filter saved
                ' above. It is reached only if nothing between the two calls threw.
                MyBase.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception

            Throw

        End Try

    End Sub

#End Region

#Region "GetInfoData"

    ''' <summary>
    ''' Copies the current row into a new ContasPagasInfo. With no current row the object comes back
    ''' with every property at its default. The key columns, CodForn_Pag and DataVencParc_Pag are
    ''' copied without a null check, so those columns are expected to hold a value on every row.
    ''' </summary>
    Public Function GetInfoData() As ContasPagasInfo

        ' Created before the row check, so the function never returns Nothing. An empty view, or
        ' one positioned past either end, still yields an object.
        Dim objContasPagasInfo = New ContasPagasInfo()

        ' EOF or BOF is true when there is no current row. Because of AndAlso, the copy is
        ' skipped when either flag is set.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' Each right-hand name is this class's own member of the same name, read while the
            ' view is on its current row. The info object is filled from those members, not by
            ' indexing DefaultView directly.
            objContasPagasInfo.NumProc_Pag = NumProc_Pag

            objContasPagasInfo.Empresa_pag = Empresa_pag

            objContasPagasInfo.NumParc_Pag = NumParc_Pag

            objContasPagasInfo.ObraProc_Pag = ObraProc_Pag

            objContasPagasInfo.BancoProc_Pag = BancoProc_Pag

            objContasPagasInfo.NumChq_Pag = NumChq_Pag

            objContasPagasInfo.Cap_Pag = Cap_Pag

            objContasPagasInfo.CodForn_Pag = CodForn_Pag

            ' The same pattern applies to each nullable column below. The typed property is read
            ' only when the column holds a value. On null, the info property keeps its default.
            If Not IsColumnNull("Conta_Pag") Then
                objContasPagasInfo.Conta_Pag = Conta_Pag
            End If

            If Not IsColumnNull("User_Pag") Then
                objContasPagasInfo.User_Pag = User_Pag
            End If

            If Not IsColumnNull("DataProc_Pag") Then
                objContasPagasInfo.DataProc_Pag = DataProc_Pag
            End If

            If Not IsColumnNull("TipoProc_Pag") Then
                objContasPagasInfo.TipoProc_Pag = TipoProc_Pag
            End If

            If Not IsColumnNull("DataEmissao_Pag") Then
                objContasPagasInfo.DataEmissao_Pag = DataEmissao_Pag
            End If

            ' Example: a row whose ValorProc_Pag column is null leaves ValorProc_Pag on the
            ' returned object at its type's default. A caller cannot then tell that null from a
            ' stored value equal to the default.
            If Not IsColumnNull("ValorProc_Pag") Then
                objContasPagasInfo.ValorProc_Pag = ValorProc_Pag
            End If

            If Not IsColumnNull("ProvisaoProc_Pag") Then
                objContasPagasInfo.ProvisaoProc_Pag = ProvisaoProc_Pag
            End If

            If Not IsColumnNull("DocFiscal_Pag") Then
                objContasPagasInfo.DocFiscal_Pag = DocFiscal_Pag
            End If

            If Not IsColumnNull("Status_Pag") Then
                objContasPagasInfo.Status_Pag = Status_Pag
            End If

            If Not IsColumnNull("PrioProc_Pag") Then
                objContasPagasInfo.PrioProc_Pag = PrioProc_Pag
            End If

            If Not IsColumnNull("UsrConfDt_Pag") Then
                objContasPagasInfo.UsrConfDt_Pag = UsrConfDt_Pag
            End If

            If Not IsColumnNull("UsrConfVl_Pag") Then
                objContasPagasInfo.UsrConfVl_Pag = UsrConfVl_Pag
            End If

            If Not IsColumnNull("UsrConfQdade_Pag") Then
                objContasPagasInfo.UsrConfQdade_Pag = UsrConfQdade_Pag
            End If

            If Not IsColumnNull("ConfProc_Pag") Then
                objContasPagasInfo.ConfProc_Pag = ConfProc_Pag
            End If

            If Not IsColumnNull("TipoChq_Pag") Then
                objContasPagasInfo.TipoChq_Pag = TipoChq_Pag
            End If

            If Not IsColumnNull("ChqNome_Pag") Then
                objContasPagasInfo.ChqNome_Pag = ChqNome_Pag
            End If

            If Not IsColumnNull("AcrescParc_Pag") Then
                objContasPagasInfo.AcrescParc_Pag = AcrescParc_Pag
            End If

            If Not IsColumnNull("DescParc_Pag") Then
                objContasPagasInfo.DescParc_Pag = DescParc_Pag
            End If

            If Not IsColumnNull("IntExt_Pag") Then
                objContasPagasInfo.IntExt_Pag = IntExt_Pag
            End If

            If Not IsColumnNull("ObrFiscal_Pag") Then
                objContasPagasInfo.ObrFiscal_Pag = ObrFiscal_Pag
            End If

            If Not IsColumnNull("DataConfDt_Pag") Then
                objContasPagasInfo.DataConfDt_Pag = DataConfDt_Pag
            End If

            If Not IsColumnNull("DataConfVl_Pag") Then
                objContasPagasInfo.DataConfVl_Pag = DataConfVl_Pag
            End If

            If Not IsColumnNull("DataConfQdade_Pag") Then
                objContasPagasInfo.DataConfQdade_Pag = DataConfQdade_Pag
            End If

            If Not IsColumnNull("ObsPag_Pag") Then
                objContasPagasInfo.ObsPag_Pag = ObsPag_Pag
            End If

            If Not IsColumnNull("ObsEntreg_Pag") Then
                objContasPagasInfo.ObsEntreg_Pag = ObsEntreg_Pag
            End If

            If Not IsColumnNull("DtDocFisc_Pag") Then
                objContasPagasInfo.DtDocFisc_Pag = DtDocFisc_Pag
            End If

            If Not IsColumnNull("NumFiscal_Pag") Then
                objContasPagasInfo.NumFiscal_Pag = NumFiscal_Pag
            End If

            If Not IsColumnNull("NumCot_Pag") Then
                objContasPagasInfo.NumCot_Pag = NumCot_Pag
            End If

            If Not IsColumnNull("EndEntr_Pag") Then
                objContasPagasInfo.EndEntr_Pag = EndEntr_Pag
            End If

            If Not IsColumnNull("Endpag_Pag") Then
                objContasPagasInfo.Endpag_Pag = Endpag_Pag
            End If

            If Not IsColumnNull("CodMed_Pag") Then
                objContasPagasInfo.CodMed_Pag = CodMed_Pag
            End If

            If Not IsColumnNull("Contrato_Pag") Then
                objContasPagasInfo.Contrato_Pag = Contrato_Pag
            End If

            If Not IsColumnNull("EmpPaga_Pag") Then
                objContasPagasInfo.EmpPaga_Pag = EmpPaga_Pag
            End If

            If Not IsColumnNull("EmpFatura_Pag") Then
                objContasPagasInfo.EmpFatura_Pag = EmpFatura_Pag
            End If

            If Not IsColumnNull("OrdemCompra_Pag") Then
                objContasPagasInfo.OrdemCompra_Pag = OrdemCompra_Pag
            End If

            If Not IsColumnNull("CategProc_Pag") Then
                objContasPagasInfo.CategProc_Pag = CategProc_Pag
            End If

            If Not IsColumnNull("HistLanc_Pag") Then
                objContasPagasInfo.HistLanc_Pag = HistLanc_Pag
            End If

            If Not IsColumnNull("CategMovFin_Pag") Then
                objContasPagasInfo.CategMovFin_Pag = CategMovFin_Pag
            End If

            If Not IsColumnNull("Anexos_pag") Then
                objContasPagasInfo.Anexos_pag = Anexos_pag
            End If

            If Not IsColumnNull("NumEnt_Pag") Then
                objContasPagasInfo.NumEnt_Pag = NumEnt_Pag
            End If

            ' Sits among the guarded columns but has no IsColumnNull check. On a row where this
            ' column is null, the outcome depends entirely on what the typed member does when it
            ' reads a null.
            objContasPagasInfo.DataVencParc_Pag = DataVencParc_Pag

            If Not IsColumnNull("HistLancPago_Pag") Then
                objContasPagasInfo.HistLancPago_Pag = HistLancPago_Pag
            End If

            If Not IsColumnNull("AutenticaPgtoElet_Pag") Then
                objContasPagasInfo.AutenticaPgtoElet_Pag = AutenticaPgtoElet_Pag
            End If

            If Not IsColumnNull("TipoPagParc_pag") Then
                objContasPagasInfo.TipoPagParc_pag = TipoPagParc_pag
            End If

            If Not IsColumnNull("StatusBoleto_pag") Then
                objContasPagasInfo.StatusBoleto_pag = StatusBoleto_pag
            End If

            If Not IsColumnNull("CodigoBarra_pag") Then
                objContasPagasInfo.CodigoBarra_pag = CodigoBarra_pag
            End If

            If Not IsColumnNull("NossoNumero_pag") Then
                objContasPagasInfo.NossoNumero_pag = NossoNumero_pag
            End If

            If Not IsColumnNull("DataPag_pag") Then
                objContasPagasInfo.DataPag_pag = DataPag_pag
            End If

            If Not IsColumnNull("ConvenioConta_pag") Then
                objContasPagasInfo.ConvenioConta_pag = ConvenioConta_pag
            End If

            If Not IsColumnNull("DataAprovEmissao_pag") Then
                objContasPagasInfo.DataAprovEmissao_pag = DataAprovEmissao_pag
            End If


            If Not IsColumnNull("UsrAprovEmissao_pag") Then
                objContasPagasInfo.UsrAprovEmissao_pag = UsrAprovEmissao_pag
            End If

            If Not IsColumnNull("DataInicioCorrecao_Pag") Then
                objContasPagasInfo.DataInicioCorrecao_Pag = DataInicioCorrecao_Pag
            End If

            If Not IsColumnNull("IndiceReajuste_pag") Then
                objContasPagasInfo.IndiceReajuste_pag = IndiceReajuste_pag
            End If

            If Not IsColumnNull("EnviadoComoRiscoSacado_pag") Then
                objContasPagasInfo.EnviadoComoRiscoSacado_pag = EnviadoComoRiscoSacado_pag
            End If

            If Not IsColumnNull("CodPesNovoBeneficiario_pag") Then
                objContasPagasInfo.CodPesNovoBeneficiario_pag = CodPesNovoBeneficiario_pag
            End If

            If Not IsColumnNull("PixCopiaCola_pag") Then
                objContasPagasInfo.PixCopiaCola_pag = PixCopiaCola_pag
            End If

            If Not IsColumnNull("PixTxid_pag") Then
                objContasPagasInfo.PixTxid_pag = PixTxid_pag
            End If

        End If

        ' A fresh object is built on every call, so two calls on the same row give two distinct
        ' instances, and changing one does not change the other.
        Return objContasPagasInfo
    End Function

#End Region
    <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class Parameters


        ' Propriedades Informações - Parameters
#Region "Parameters"


        ''' <summary>
        ''' Each property here calls CriaADODBAParameter on every read, and nothing is cached in
        ''' this class. The name is the column name with an @ prefix, matching the names GetInfoData
        ''' reads. The third argument acts as a size: 0 for fixed-size types such as Int, SmallInt,
        ''' TinyInt and DateTime, and the character count for VarChar.
        ''' </summary>
        Public Shared ReadOnly Property NumProc_Pag() As UAUADODB.Parameter
            Get

                ' NumProc_Pag is the one key declared Int. The numeric keys Empresa_pag,
                ' NumParc_Pag and BancoProc_Pag are SmallInt, matching the Int32 versus Int16
                ' types of the key-based Delete.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProc_Pag", System.Data.SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property Empresa_pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_pag", System.Data.SqlDbType.SmallInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property NumParc_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParc_Pag", System.Data.SqlDbType.SmallInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property ObraProc_Pag() As UAUADODB.Parameter
            Get

                ' VarChar of length 5, the same length given to ConfProc_Pag, ObrFiscal_Pag,
                ' CategProc_Pag, CategMovFin_Pag and IndiceReajuste_pag.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraProc_Pag", System.Data.SqlDbType.VarChar, 5)

            End Get
        End Property

        Public Shared ReadOnly Property BancoProc_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BancoProc_Pag", System.Data.SqlDbType.SmallInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property NumChq_Pag() As UAUADODB.Parameter
            Get

                ' A key held as VarChar of up to 15 characters, matching the String type the
                ' key-based Delete takes for it. Cap_Pag, the other text key, allows up to 30.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumChq_Pag", System.Data.SqlDbType.VarChar, 15)

            End Get
        End Property

        Public Shared ReadOnly Property Cap_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Cap_Pag", System.Data.SqlDbType.VarChar, 30)

            End Get
        End Property

        Public Shared ReadOnly Property CodForn_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodForn_Pag", System.Data.SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property Conta_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Conta_Pag", System.Data.SqlDbType.VarChar, 20)

            End Get
        End Property

        Public Shared ReadOnly Property User_Pag() As UAUADODB.Parameter
            Get

                ' User_Pag, UsrConfDt_Pag, UsrConfVl_Pag, UsrConfQdade_Pag and UsrAprovEmissao_pag
                ' all share VarChar 8, so any of them takes at most eight characters.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@User_Pag", System.Data.SqlDbType.VarChar, 8)

            End Get
        End Property

        Public Shared ReadOnly Property DataProc_Pag() As UAUADODB.Parameter
            Get

                ' Every DateTime parameter in this class is given size 0, like the other
                ' fixed-size types.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataProc_Pag", System.Data.SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property TipoProc_Pag() As UAUADODB.Parameter
            Get

                ' TinyInt is used for TipoProc_Pag, ProvisaoProc_Pag, Status_Pag, PrioProc_Pag,
                ' Anexos_pag and StatusBoleto_pag. That SQL type holds 0 to 255, so a value
                ' outside that range does not fit the declared type.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoProc_Pag", System.Data.SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property DataEmissao_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataEmissao_Pag", System.Data.SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property ValorProc_Pag() As UAUADODB.Parameter
            Get

                ' These columns use a four-argument form: UAUADODB.DataTypeEnum.adDouble instead
                ' of a SqlDbType, followed by 18 and the Short literal 6S in place of a single
                ' size. DocFiscal_Pag, AcrescParc_Pag and DescParc_Pag are built the same way.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorProc_Pag", UAUADODB.DataTypeEnum.adDouble, 18, 6S)

            End Get
        End Property

        Public Shared ReadOnly Property ProvisaoProc_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ProvisaoProc_Pag", System.Data.SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property DocFiscal_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DocFiscal_Pag", UAUADODB.DataTypeEnum.adDouble, 18, 6S)

            End Get
        End Property

        Public Shared ReadOnly Property Status_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Status_Pag", System.Data.SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property PrioProc_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PrioProc_Pag", System.Data.SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property UsrConfDt_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrConfDt_Pag", System.Data.SqlDbType.VarChar, 8)

            End Get
        End Property

        Public Shared ReadOnly Property UsrConfVl_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrConfVl_Pag", System.Data.SqlDbType.VarChar, 8)

            End Get
        End Property

        Public Shared ReadOnly Property UsrConfQdade_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrConfQdade_Pag", System.Data.SqlDbType.VarChar, 8)

            End Get
        End Property

        Public Shared ReadOnly Property ConfProc_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ConfProc_Pag", System.Data.SqlDbType.VarChar, 5)

            End Get
        End Property

        Public Shared ReadOnly Property TipoChq_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoChq_Pag", System.Data.SqlDbType.VarChar, 20)

            End Get
        End Property

        Public Shared ReadOnly Property ChqNome_Pag() As UAUADODB.Parameter
            Get

                ' VarChar 150, shared with EndEntr_Pag and Endpag_Pag; text longer than 150
                ' characters does not fit the declared size.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ChqNome_Pag", System.Data.SqlDbType.VarChar, 150)

            End Get
        End Property

        Public Shared ReadOnly Property AcrescParc_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AcrescParc_Pag", UAUADODB.DataTypeEnum.adDouble, 18, 6S)

            End Get
        End Property

        Public Shared ReadOnly Property DescParc_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DescParc_Pag", UAUADODB.DataTypeEnum.adDouble, 18, 6S)

            End Get
        End Property

        Public Shared ReadOnly Property IntExt_Pag() As UAUADODB.Parameter
            Get

                ' Length 1, so this parameter carries a single character.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IntExt_Pag", System.Data.SqlDbType.VarChar, 1)

            End Get
        End Property

        Public Shared ReadOnly Property ObrFiscal_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObrFiscal_Pag", System.Data.SqlDbType.VarChar, 5)

            End Get
        End Property

        Public Shared ReadOnly Property DataConfDt_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataConfDt_Pag", System.Data.SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property DataConfVl_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataConfVl_Pag", System.Data.SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property DataConfQdade_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataConfQdade_Pag", System.Data.SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property ObsPag_Pag() As UAUADODB.Parameter
            Get

                ' ObsPag_Pag and ObsEntreg_Pag take up to 400 characters. HistLanc_Pag and
                ' HistLancPago_Pag take up to 500, the largest size in this class.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObsPag_Pag", System.Data.SqlDbType.VarChar, 400)

            End Get
        End Property

        Public Shared ReadOnly Property ObsEntreg_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObsEntreg_Pag", System.Data.SqlDbType.VarChar, 400)

            End Get
        End Property

        Public Shared ReadOnly Property DtDocFisc_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtDocFisc_Pag", System.Data.SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property NumFiscal_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumFiscal_Pag", System.Data.SqlDbType.VarChar, 20)

            End Get
        End Property

        Public Shared ReadOnly Property NumCot_Pag() As UAUADODB.Parameter
            Get

                ' NumCot_Pag, CodMed_Pag, Contrato_Pag, OrdemCompra_Pag and NumEnt_Pag are Int
                ' with size 0, like NumProc_Pag and CodForn_Pag.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCot_Pag", System.Data.SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property EndEntr_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EndEntr_Pag", System.Data.SqlDbType.VarChar, 150)

            End Get
        End Property

        Public Shared ReadOnly Property Endpag_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Endpag_Pag", System.Data.SqlDbType.VarChar, 150)

            End Get
        End Property

        Public Shared ReadOnly Property CodMed_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodMed_Pag", System.Data.SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property Contrato_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_Pag", System.Data.SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property EmpPaga_Pag() As UAUADODB.Parameter
            Get

                ' EmpPaga_Pag and EmpFatura_Pag are Int while the key Empresa_pag is SmallInt, so
                ' these two can hold values above 32767 that Empresa_pag cannot.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpPaga_Pag", System.Data.SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property EmpFatura_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpFatura_Pag", System.Data.SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property OrdemCompra_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@OrdemCompra_Pag", System.Data.SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property CategProc_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CategProc_Pag", System.Data.SqlDbType.VarChar, 5)

            End Get
        End Property

        Public Shared ReadOnly Property HistLanc_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HistLanc_Pag", System.Data.SqlDbType.VarChar, 500)

            End Get
        End Property

        Public Shared ReadOnly Property CategMovFin_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CategMovFin_Pag", System.Data.SqlDbType.VarChar, 5)

            End Get
        End Property

        Public Shared ReadOnly Property Anexos_pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_pag", System.Data.SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property NumEnt_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumEnt_Pag", System.Data.SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property DataVencParc_Pag() As UAUADODB.Parameter
            Get

                ' Declared like every other DateTime here. DataVencParc_Pag is the only date
                ' GetInfoData copies without an IsColumnNull check.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataVencParc_Pag", System.Data.SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property HistLancPago_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HistLancPago_Pag", System.Data.SqlDbType.VarChar, 500)

            End Get
        End Property

        Public Shared ReadOnly Property AutenticaPgtoElet_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AutenticaPgtoElet_Pag", System.Data.SqlDbType.VarChar, 100)

            End Get
        End Property

        Public Shared ReadOnly Property TipoPagParc_pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoPagParc_pag", System.Data.SqlDbType.VarChar, 15)

            End Get
        End Property

        Public Shared ReadOnly Property StatusBoleto_pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@StatusBoleto_pag", System.Data.SqlDbType.TinyInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property CodigoBarra_pag() As UAUADODB.Parameter
            Get

                ' CodigoBarra_pag is VarChar 54, NossoNumero_pag VarChar 30 and ConvenioConta_pag
                ' VarChar 25. Being text, their values keep any leading zeros.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodigoBarra_pag", System.Data.SqlDbType.VarChar, 54)

            End Get
        End Property

        Public Shared ReadOnly Property NossoNumero_pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NossoNumero_pag", System.Data.SqlDbType.VarChar, 30)

            End Get
        End Property

        Public Shared ReadOnly Property DataPag_pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataPag_pag", System.Data.SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property ConvenioConta_pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ConvenioConta_pag", System.Data.SqlDbType.VarChar, 25)

            End Get
        End Property

        Public Shared ReadOnly Property DataAprovEmissao_pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAprovEmissao_pag", System.Data.SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property UsrAprovEmissao_pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAprovEmissao_pag", System.Data.SqlDbType.VarChar, 8)

            End Get
        End Property

        Public Shared ReadOnly Property DataInicioCorrecao_Pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataInicioCorrecao_Pag", System.Data.SqlDbType.DateTime, 0)

            End Get
        End Property

        Public Shared ReadOnly Property IndiceReajuste_pag() As UAUADODB.Parameter
            Get

                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IndiceReajuste_pag", System.Data.SqlDbType.VarChar, 5)

            End Get
        End Property

#End Region

    End Class
End Class
