' Adds the record-level operations of the PlanilhaGe entity on top of SqlClientEntity. These copy
' a PlanilhaGeInfo into the loaded rows, insert, alter and delete through the base class, and read
' the current row back out. Each write path calls ValidaDados or ValidaDELETE before it touches
' rows or calls the base. AddNew and Delete both position the loaded set with FindByPrimaryKey and
' then test DefaultView.EOF, so they share the entity's current-row cursor. Delete saves and
' restores position and filter around its search, while AddNew leaves the cursor on the row it
' filled. The nested Parameters class supplies one ADO parameter per column.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PlanilhaGe
    Inherits SqlClientEntity

#Region "Construtor"

    ''' <summary>
    ''' Fills the entity's current row from the info object, reusing an already loaded row with the
    ''' same key when there is one. With RowCount 0, the lookup is skipped and a row is added. With
    ''' RowCount 3, FindByPrimaryKey runs, and MyBase.AddNew is called only if the view ends at EOF,
    ''' meaning no match was found. On a match the found row is overwritten in place, so two calls
    ''' with one key leave one row, not two.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPlanilhaGeInfo As PlanilhaGeInfo)
        Try
            ValidaDados(objPlanilhaGeInfo)

            ' An integer used as an If condition is True when nonzero, so this branch means "some
            ' rows are loaded".
            If Me.RowCount Then

                ' The search moves the cursor. On a hit, every assignment below writes into that
                ' existing row instead of a new one.
                Me.FindByPrimaryKey(objPlanilhaGeInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            ' Key fields are copied without any null check. Num_pla is never assigned here, so a
            ' reused row keeps its old number and a new row gets none from this method.
            Me.Empresa_pla = objPlanilhaGeInfo.Empresa_pla
            Me.Obra_pla = objPlanilhaGeInfo.Obra_pla
            Me.NumOrca_pla = objPlanilhaGeInfo.NumOrca_pla
            Me.Serv_pla = objPlanilhaGeInfo.Serv_pla
            Me.Item_pla = objPlanilhaGeInfo.Item_pla
            ' Each nullable column is either set to null or copied. The explicit SetColumnNull
            ' matters when the row is a reused one: skipping it would leave the previous value in
            ' place instead of clearing it.
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.Descr_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.Descr_pla)
            Else
                Me.Descr_pla = objPlanilhaGeInfo.Descr_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.Unid_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.Unid_pla)
            Else
                Me.Unid_pla = objPlanilhaGeInfo.Unid_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.ProdEq_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.ProdEq_pla)
            Else
                Me.ProdEq_pla = objPlanilhaGeInfo.ProdEq_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.Custo_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.Custo_pla)
            Else
                Me.Custo_pla = objPlanilhaGeInfo.Custo_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.Qdade_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.Qdade_pla)
            Else
                Me.Qdade_pla = objPlanilhaGeInfo.Qdade_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.Dini_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.Dini_pla)
            Else
                Me.Dini_pla = objPlanilhaGeInfo.Dini_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.Dfim_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.Dfim_pla)
            Else
                Me.Dfim_pla = objPlanilhaGeInfo.Dfim_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.BDI_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.BDI_pla)
            Else
                Me.BDI_pla = objPlanilhaGeInfo.BDI_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.CustoPorcent_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.CustoPorcent_pla)
            Else
                Me.CustoPorcent_pla = objPlanilhaGeInfo.CustoPorcent_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.CustoUnitMao_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.CustoUnitMao_pla)
            Else
                Me.CustoUnitMao_pla = objPlanilhaGeInfo.CustoUnitMao_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.CustoUnitEquip_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.CustoUnitEquip_pla)
            Else
                Me.CustoUnitEquip_pla = objPlanilhaGeInfo.CustoUnitEquip_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.CustoUnitMat_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.CustoUnitMat_pla)
            Else
                Me.CustoUnitMat_pla = objPlanilhaGeInfo.CustoUnitMat_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.CustoUnitServ_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.CustoUnitServ_pla)
            Else
                Me.CustoUnitServ_pla = objPlanilhaGeInfo.CustoUnitServ_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.CustoUnit_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.CustoUnit_pla)
            Else
                Me.CustoUnit_pla = objPlanilhaGeInfo.CustoUnit_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.CustoTot_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.CustoTot_pla)
            Else
                Me.CustoTot_pla = objPlanilhaGeInfo.CustoTot_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.CustoUnitTrans_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.CustoUnitTrans_pla)
            Else
                Me.CustoUnitTrans_pla = objPlanilhaGeInfo.CustoUnitTrans_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.CivilPes_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.CivilPes_pla)
            Else
                Me.CivilPes_pla = objPlanilhaGeInfo.CivilPes_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.Anexos_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.Anexos_pla)
            Else
                Me.Anexos_pla = objPlanilhaGeInfo.Anexos_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.DescrDetalhe_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.DescrDetalhe_pla)
            Else
                Me.DescrDetalhe_pla = objPlanilhaGeInfo.DescrDetalhe_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.CodCateg_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.CodCateg_pla)
            Else
                Me.CodCateg_pla = objPlanilhaGeInfo.CodCateg_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.ItemQtdeUnid_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.ItemQtdeUnid_pla)
            Else
                Me.ItemQtdeUnid_pla = objPlanilhaGeInfo.ItemQtdeUnid_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.ItemPai_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.ItemPai_pla)
            Else
                Me.ItemPai_pla = objPlanilhaGeInfo.ItemPai_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.Agrupador_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.Agrupador_pla)
            Else
                Me.Agrupador_pla = objPlanilhaGeInfo.Agrupador_pla
            End If
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.Totalizador_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.Totalizador_pla)
            Else
                Me.Totalizador_pla = objPlanilhaGeInfo.Totalizador_pla
            End If
            ' NumGe_pla is assigned directly like the other key fields, even though it sits among
            ' nullable columns in column order.
            Me.NumGe_pla = objPlanilhaGeInfo.NumGe_pla
            If objPlanilhaGeInfo.IsColumnNull(objPlanilhaGeInfo.ColumnNames.Predecessoras_pla) Then
                Me.SetColumnNull(objPlanilhaGeInfo.ColumnNames.Predecessoras_pla)
            Else
                Me.Predecessoras_pla = objPlanilhaGeInfo.Predecessoras_pla
            End If
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its original stack. Nothing
            ' done to the row before the failure is undone here.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the whole info object to the base Insert. The returned number is read
    ''' from objPlanilhaGeInfo.Num_pla after that call, so it is whatever the info object holds once
    ''' the base call returns. This method computes no number of its own.
    ''' </summary>
    Public Function Insert(ByVal objPlanilhaGeInfo As PlanilhaGeInfo) As Int32
        Try
            ValidaDados(objPlanilhaGeInfo)

            MyBase.Insert(objPlanilhaGeInfo)
            Return objPlanilhaGeInfo.Num_pla

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates and delegates to the base Alter. Unlike Delete, it neither searches nor adjusts
    ''' the loaded rows.
    ''' </summary>
    Public Sub Alter(ByVal objPlanilhaGeInfo As PlanilhaGeInfo)
        Try
            ValidaDados(objPlanilhaGeInfo)

            MyBase.Alter(objPlanilhaGeInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Apaga registros da tabela PlanilhaGe.
    ''' </summary>    
    Public Sub Delete(
    ByVal Empresa_pla As Int16, ByVal Item_pla As String, ByVal NumGe_pla As Int32, ByVal NumOrca_pla As Int32, ByVal Obra_pla As String, ByVal Serv_pla As String)
        Try
            ' Validation runs here and runs again inside the Delete(PlanilhaGeInfo) overload,
            ' because that overload receives the same six values.
            ValidaDELETE(Empresa_pla, Item_pla, NumGe_pla, NumOrca_pla, Obra_pla, Serv_pla)

            ' Only the six key fields are set. The overload below uses them alone, both for the
            ' base delete and for the lookup of the loaded row.
            Dim objPlanilhaGeInfo As New PlanilhaGeInfo
            objPlanilhaGeInfo.Empresa_pla = Empresa_pla
            objPlanilhaGeInfo.Item_pla = Item_pla
            objPlanilhaGeInfo.NumGe_pla = NumGe_pla
            objPlanilhaGeInfo.NumOrca_pla = NumOrca_pla
            objPlanilhaGeInfo.Obra_pla = Obra_pla
            objPlanilhaGeInfo.Serv_pla = Serv_pla

            Delete(objPlanilhaGeInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Apaga registros da tabela PlanilhaGe.
    ''' </summary>
    Public Sub Delete(ByVal objPlanilhaGeInfo As PlanilhaGeInfo)
        Dim objPlanilhaGe = New PlanilhaGe
        Try
            ValidaDELETE(objPlanilhaGeInfo.Empresa_pla, objPlanilhaGeInfo.Item_pla, objPlanilhaGeInfo.NumGe_pla, objPlanilhaGeInfo.NumOrca_pla, objPlanilhaGeInfo.Obra_pla, objPlanilhaGeInfo.Serv_pla)

            ' The base delete comes first, and the in-memory rows are adjusted only afterwards. If
            ' this call throws, the loaded rows stay untouched.
            MyBase.Delete(objPlanilhaGeInfo)

            ' With no rows loaded, there is nothing to mirror, so the cursor and filter are left
            ' alone.
            If Me.RowCount Then
                ' FindByPrimaryKey below moves the cursor, so position and filter are saved here
                ' and put back by RestaurarPosicaoFiltro after the search.
                Me.ArmazenarPosicaoEFiltro()

                'Usei o FindByPrimaryKey pois deleta somente 1 registro.
                Dim objPlanilhaGeInfoFind = New PlanilhaGeInfo

                ' The search uses a separate info object that carries only the key, rather than
                ' the caller's object with its other fields filled.
                objPlanilhaGeInfoFind.Empresa_pla = objPlanilhaGeInfo.Empresa_pla
                objPlanilhaGeInfoFind.Item_pla = objPlanilhaGeInfo.Item_pla
                objPlanilhaGeInfoFind.NumGe_pla = objPlanilhaGeInfo.NumGe_pla
                objPlanilhaGeInfoFind.NumOrca_pla = objPlanilhaGeInfo.NumOrca_pla
                objPlanilhaGeInfoFind.Obra_pla = objPlanilhaGeInfo.Obra_pla
                objPlanilhaGeInfoFind.Serv_pla = objPlanilhaGeInfo.Serv_pla

                Me.FindByPrimaryKey(objPlanilhaGeInfoFind)
                ' EOF after the search means the deleted record was not among the loaded rows. In
                ' that case nothing is removed locally.
                If Me.DefaultView.EOF = False Then
                    ' Removing the found row from the view keeps the in-memory set in line with
                    ' the record already deleted by MyBase.Delete.
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If

                ' Runs whether or not a row was found, putting back the cursor and filter saved
                ' before the search.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This copies the current row into a new PlanilhaGeInfo. When the view is at EOF or BOF, so
    ''' that there is no current row, the object comes back with no fields set.
    ''' </summary>
    Public Function GetInfoData() As PlanilhaGeInfo
        Dim objPlanilhaGeInfo As New PlanilhaGeInfo
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            ' Key fields, NumGe_pla and Num_pla are copied unconditionally. Every other field is
            ' copied only when the row column is not null, so a null leaves that field unset on
            ' the info object.
            objPlanilhaGeInfo.Empresa_pla = Me.Empresa_pla
            objPlanilhaGeInfo.Obra_pla = Me.Obra_pla
            objPlanilhaGeInfo.NumOrca_pla = Me.NumOrca_pla
            objPlanilhaGeInfo.Serv_pla = Me.Serv_pla
            objPlanilhaGeInfo.Item_pla = Me.Item_pla
            ' The column name here is a literal, not a ColumnNames property, so it must stay equal
            ' to the string returned by PlanilhaGeColumnNames.Descr_pla. The same holds for every
            ' literal below.
            If Not Me.IsColumnNull("Descr_pla") Then
                objPlanilhaGeInfo.Descr_pla = Me.Descr_pla
            End If
            If Not Me.IsColumnNull("Unid_pla") Then
                objPlanilhaGeInfo.Unid_pla = Me.Unid_pla
            End If
            If Not Me.IsColumnNull("ProdEq_pla") Then
                objPlanilhaGeInfo.ProdEq_pla = Me.ProdEq_pla
            End If
            If Not Me.IsColumnNull("Custo_pla") Then
                objPlanilhaGeInfo.Custo_pla = Me.Custo_pla
            End If
            If Not Me.IsColumnNull("Qdade_pla") Then
                objPlanilhaGeInfo.Qdade_pla = Me.Qdade_pla
            End If
            If Not Me.IsColumnNull("Dini_pla") Then
                objPlanilhaGeInfo.Dini_pla = Me.Dini_pla
            End If
            If Not Me.IsColumnNull("Dfim_pla") Then
                objPlanilhaGeInfo.Dfim_pla = Me.Dfim_pla
            End If
            If Not Me.IsColumnNull("BDI_pla") Then
                objPlanilhaGeInfo.BDI_pla = Me.BDI_pla
            End If
            If Not Me.IsColumnNull("CustoPorcent_pla") Then
                objPlanilhaGeInfo.CustoPorcent_pla = Me.CustoPorcent_pla
            End If
            If Not Me.IsColumnNull("CustoUnitMao_pla") Then
                objPlanilhaGeInfo.CustoUnitMao_pla = Me.CustoUnitMao_pla
            End If
            If Not Me.IsColumnNull("CustoUnitEquip_pla") Then
                objPlanilhaGeInfo.CustoUnitEquip_pla = Me.CustoUnitEquip_pla
            End If
            If Not Me.IsColumnNull("CustoUnitMat_pla") Then
                objPlanilhaGeInfo.CustoUnitMat_pla = Me.CustoUnitMat_pla
            End If
            If Not Me.IsColumnNull("CustoUnitServ_pla") Then
                objPlanilhaGeInfo.CustoUnitServ_pla = Me.CustoUnitServ_pla
            End If
            If Not Me.IsColumnNull("CustoUnit_pla") Then
                objPlanilhaGeInfo.CustoUnit_pla = Me.CustoUnit_pla
            End If
            If Not Me.IsColumnNull("CustoTot_pla") Then
                objPlanilhaGeInfo.CustoTot_pla = Me.CustoTot_pla
            End If
            If Not Me.IsColumnNull("CustoUnitTrans_pla") Then
                objPlanilhaGeInfo.CustoUnitTrans_pla = Me.CustoUnitTrans_pla
            End If
            If Not Me.IsColumnNull("CivilPes_pla") Then
                objPlanilhaGeInfo.CivilPes_pla = Me.CivilPes_pla
            End If
            If Not Me.IsColumnNull("Anexos_pla") Then
                objPlanilhaGeInfo.Anexos_pla = Me.Anexos_pla
            End If
            If Not Me.IsColumnNull("DescrDetalhe_pla") Then
                objPlanilhaGeInfo.DescrDetalhe_pla = Me.DescrDetalhe_pla
            End If
            If Not Me.IsColumnNull("CodCateg_pla") Then
                objPlanilhaGeInfo.CodCateg_pla = Me.CodCateg_pla
            End If
            If Not Me.IsColumnNull("ItemQtdeUnid_pla") Then
                objPlanilhaGeInfo.ItemQtdeUnid_pla = Me.ItemQtdeUnid_pla
            End If
            If Not Me.IsColumnNull("ItemPai_pla") Then
                objPlanilhaGeInfo.ItemPai_pla = Me.ItemPai_pla
            End If
            If Not Me.IsColumnNull("Agrupador_pla") Then
                objPlanilhaGeInfo.Agrupador_pla = Me.Agrupador_pla
            End If
            If Not Me.IsColumnNull("Totalizador_pla") Then
                objPlanilhaGeInfo.Totalizador_pla = Me.Totalizador_pla
            End If
            objPlanilhaGeInfo.NumGe_pla = Me.NumGe_pla
            ' Num_pla is read back here even though AddNew never writes it, so an info object
            ' built by this method carries the row's number.
            objPlanilhaGeInfo.Num_pla = Me.Num_pla
            If Not Me.IsColumnNull("Predecessoras_pla") Then
                objPlanilhaGeInfo.Predecessoras_pla = Me.Predecessoras_pla
            End If
        End If
        Return objPlanilhaGeInfo
    End Function

#End Region


    ''' <summary>
    ''' ComVisible(False) hides the nested Parameters class from COM clients.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each getter calls CriaADODBAParameter again on every read, so nothing is cached between
        ''' reads. Fixed-size types such as SmallInt, Int, DateTime, TinyInt and Bit pass a size of
        ''' 0.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pla", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_pla As UAUADODB.Parameter
            Get
                ' Obra_pla is built as a VarChar parameter of size 5, the same size as Unid_pla.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_pla", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumOrca_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumOrca_pla", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Serv_pla", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Item_pla As UAUADODB.Parameter
            Get
                ' Item_pla and ItemPai_pla share size 50, so an item value fits either parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Item_pla", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_pla", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property Unid_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Unid_pla", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ProdEq_pla As UAUADODB.Parameter
            Get
                ' Double columns use the four-argument overload with UAUADODB.DataTypeEnum instead
                ' of SqlDbType. ProdEq_pla and Qdade_pla pass 18, 6, while the BDI, cost and
                ' Totalizador columns pass 22, 10.
                Return UAUADODBUtil.CriaADODBAParameter("@ProdEq_pla", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Custo_pla As UAUADODB.Parameter
            Get
                ' Custo_pla goes out as a one-character VarChar, unlike the adDouble Custo*-named
                ' columns that follow.
                Return UAUADODBUtil.CriaADODBAParameter("@Custo_pla", SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property Qdade_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Qdade_pla", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Dini_pla As UAUADODB.Parameter
            Get
                ' Dini_pla and Dfim_pla are DateTime parameters with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Dini_pla", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Dfim_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Dfim_pla", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BDI_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BDI_pla", UAUADODB.DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CustoPorcent_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CustoPorcent_pla", UAUADODB.DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CustoUnitMao_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CustoUnitMao_pla", UAUADODB.DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CustoUnitEquip_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CustoUnitEquip_pla", UAUADODB.DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CustoUnitMat_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CustoUnitMat_pla", UAUADODB.DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CustoUnitServ_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CustoUnitServ_pla", UAUADODB.DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CustoUnit_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CustoUnit_pla", UAUADODB.DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CustoTot_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CustoTot_pla", UAUADODB.DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CustoUnitTrans_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CustoUnitTrans_pla", UAUADODB.DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CivilPes_pla As UAUADODB.Parameter
            Get
                ' CivilPes_pla and Anexos_pla are TinyInt, while ItemQtdeUnid_pla and
                ' Agrupador_pla further down are Bit.
                Return UAUADODBUtil.CriaADODBAParameter("@CivilPes_pla", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_pla", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DescrDetalhe_pla As UAUADODB.Parameter
            Get
                ' DescrDetalhe_pla allows a length of 600, longer than the 255 of Descr_pla.
                Return UAUADODBUtil.CriaADODBAParameter("@DescrDetalhe_pla", SqlDbType.VarChar, 600)
            End Get
        End Property

        Public Shared ReadOnly Property CodCateg_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCateg_pla", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property ItemQtdeUnid_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ItemQtdeUnid_pla", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ItemPai_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ItemPai_pla", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Agrupador_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Agrupador_pla", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Totalizador_pla As UAUADODB.Parameter
            Get
                ' Totalizador_pla is an adDouble parameter like the cost columns, not a Bit like
                ' Agrupador_pla.
                Return UAUADODBUtil.CriaADODBAParameter("@Totalizador_pla", UAUADODB.DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property NumGe_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumGe_pla", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_pla As UAUADODB.Parameter
            Get
                ' Num_pla has a parameter even though AddNew never assigns that column.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_pla", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Predecessoras_pla As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Predecessoras_pla", SqlDbType.VarChar, 255)
            End Get
        End Property

    End Class

End Class
