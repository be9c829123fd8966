' Maps one database row of payroll figures for a holding run onto a recordset-backed entity,
' moving data between that row and a DecimoTerceiroInfo object in both directions. AddNew checks
' the data, then either reuses the row already held under the same primary key or appends a new
' one, and copies every field across, keeping database NULLs for optional columns. Insert, Alter
' and Delete check the data and then hand the object to the base entity; Delete also removes the
' matching row from the recordset held in memory, so that what is cached stays in line with the
' table. GetInfoData does the reverse copy from the current row. The nested Parameters and
' DecimoTerceiroColumnNames classes hold the ADO parameter definitions and the literal column
' names for the same set of columns.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _DecimoTerceiro
    Inherits SqlClientEntity

#If False Then
    ''' <summary>
    ''' Everything between #If False and #End If is never compiled; it lists each column with its
    ''' .NET type (Int16 for smallint, Byte for tinyint, Double for the money and rate columns) as a
    ''' reference for the assignments below.
    ''' </summary>
    Public Overridable Property NumCapRH_DTer() As Integer
    Public Overridable Property DataFolha_DTer() As DateTime
    Public Overridable Property Empresa_DTer() As Int16
    Public Overridable Property Obra_DTer() As String
    Public Overridable Property ValBruto_DTer() As Double
    Public Overridable Property ValProvento_DTer() As Double
    Public Overridable Property ValDesconto_DTer() As Double
    Public Overridable Property ValLiquido_DTer() As Double
    Public Overridable Property ValFgts_DTer() As Double
    Public Overridable Property ValTribFgts_Dter() As Double
    Public Overridable Property ValTribInss_Dter() As Double
    Public Overridable Property ValTribIrrf_Dter() As Double
    Public Overridable Property PorcAliqIrrf_Dter() As Double
    Public Overridable Property PorcAliqInss_Dter() As Double
    Public Overridable Property ValDepIrrf_Dter() As Double
    Public Overridable Property QtdeHExtra_Dter() As Double
    Public Overridable Property ValRemuneracao_Dter() As Double
    Public Overridable Property QtdeRemuneracao_Dter() As Int16
    Public Overridable Property UsrCad_Dter() As String
    Public Overridable Property DataCad_Dter() As DateTime
    Public Overridable Property NumProc_Dter() As Integer
    Public Overridable Property LancManual_DTer() As Boolean
    Public Overridable Property EmpresaProc_Dter() As Int16
    Public Overridable Property ObraProc_Dter() As String
    Public Overridable Property DataPgto_Dter() As DateTime
    Public Overridable Property CAP_Dter() As String
    Public Overridable Property DataPrevistaPgto_Dter() As DateTime
    Public Overridable Property ValSalBase_DTer() As Double
    Public Overridable Property DescontaFaltas_DTer() As Boolean
    Public Overridable Property CodCargo_DTer() As String
    Public Overridable Property NumFunc_DTer() As Integer
    Public Overridable Property CodDep_DTer() As String
    Public Overridable Property Reintegrado_DTer() As Byte
    Public Overridable Property BaseBrutaIRRF_Dter() As Double
    Public Overridable Property VlrDedIRRFPensao_Dter() As Double
    Public Overridable Property IndicaCalculoIRRF_Dter() As Byte
#End If

    ''' <summary>
    ''' Collects the name of each required field that is unset into one comma-separated string and
    ''' throws once, so the caller sees every missing field together rather than only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDecimoTerceiroInfo As DecimoTerceiroInfo)
        Dim strCampos As String = ""
        Try
            ' The time-only literal #12:00:00 AM# carries the date 1/1/0001, which is the default
            ' value of DateTime, so this catches a date that was never assigned; any real date,
            ' even midnight on another day, passes.
            If objDecimoTerceiroInfo.DataFolha_DTer = #12:00:00 AM# Then
                strCampos += "DataFolha_DTer,"
            End If
            ' Only Nothing is rejected here; an empty string for Obra_DTer or UsrCad_Dter passes
            ' this check.
            If objDecimoTerceiroInfo.Obra_DTer Is Nothing Then
                strCampos += "Obra_DTer,"
            End If
            If objDecimoTerceiroInfo.UsrCad_Dter Is Nothing Then
                strCampos += "UsrCad_Dter,"
            End If
            If objDecimoTerceiroInfo.DataCad_Dter = #12:00:00 AM# Then
                strCampos += "DataCad_Dter,"
            End If
            If objDecimoTerceiroInfo.DataPrevistaPgto_Dter = #12:00:00 AM# Then
                strCampos += "DataPrevistaPgto_Dter,"
            End If
            ' Example: with Obra_DTer left as Nothing and DataCad_Dter unset, strCampos is
            ' "Obra_DTer,DataCad_Dter," with a trailing comma, and it goes in as the second
            ' argument with an empty first argument.
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace; the
            ' Try/Catch does nothing else here.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills the recordset's current row from the info object, reusing the row with the same key
    ''' when one is already loaded, so calling it twice for one key leaves a single row holding the
    ''' second set of values.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDecimoTerceiroInfo As DecimoTerceiroInfo)
        Try
            ValidaDados(objDecimoTerceiroInfo)
            ' An empty recordset has nothing to search, so a new row is appended directly without
            ' the key lookup.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objDecimoTerceiroInfo)
                ' EOF after FindByPrimaryKey means no loaded row has this key; when a row is found
                ' the cursor stays on it and the assignments below overwrite it in place.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' These columns are copied without a null check; each one takes the info object's
            ' value even when that is its type default, such as 0 or Nothing.
            NumCapRH_DTer = objDecimoTerceiroInfo.NumCapRH_DTer
            DataFolha_DTer = objDecimoTerceiroInfo.DataFolha_DTer
            Empresa_DTer = objDecimoTerceiroInfo.Empresa_DTer
            Obra_DTer = objDecimoTerceiroInfo.Obra_DTer
            ValBruto_DTer = objDecimoTerceiroInfo.ValBruto_DTer
            ValProvento_DTer = objDecimoTerceiroInfo.ValProvento_DTer
            ValDesconto_DTer = objDecimoTerceiroInfo.ValDesconto_DTer
            ValLiquido_DTer = objDecimoTerceiroInfo.ValLiquido_DTer
            ValFgts_DTer = objDecimoTerceiroInfo.ValFgts_DTer
            ValTribFgts_Dter = objDecimoTerceiroInfo.ValTribFgts_Dter
            ValTribInss_Dter = objDecimoTerceiroInfo.ValTribInss_Dter
            ValTribIrrf_Dter = objDecimoTerceiroInfo.ValTribIrrf_Dter
            PorcAliqIrrf_Dter = objDecimoTerceiroInfo.PorcAliqIrrf_Dter
            PorcAliqInss_Dter = objDecimoTerceiroInfo.PorcAliqInss_Dter
            ValDepIrrf_Dter = objDecimoTerceiroInfo.ValDepIrrf_Dter
            QtdeHExtra_Dter = objDecimoTerceiroInfo.QtdeHExtra_Dter
            ValRemuneracao_Dter = objDecimoTerceiroInfo.ValRemuneracao_Dter
            QtdeRemuneracao_Dter = objDecimoTerceiroInfo.QtdeRemuneracao_Dter
            UsrCad_Dter = objDecimoTerceiroInfo.UsrCad_Dter
            DataCad_Dter = objDecimoTerceiroInfo.DataCad_Dter
            ' Optional columns follow one pattern: when the info object marks the column as null,
            ' the row column is set to NULL instead of taking the property's default value, so a
            ' missing NumProc_Dter is stored as NULL rather than 0.
            If objDecimoTerceiroInfo.IsColumnNull(objDecimoTerceiroInfo.ColumnNames().NumProc_Dter) Then
                MyBase.SetColumnNull(objDecimoTerceiroInfo.ColumnNames().NumProc_Dter)
            Else
                NumProc_Dter = objDecimoTerceiroInfo.NumProc_Dter
            End If
            If objDecimoTerceiroInfo.IsColumnNull(objDecimoTerceiroInfo.ColumnNames().LancManual_DTer) Then
                MyBase.SetColumnNull(objDecimoTerceiroInfo.ColumnNames().LancManual_DTer)
            Else
                LancManual_DTer = objDecimoTerceiroInfo.LancManual_DTer
            End If
            If objDecimoTerceiroInfo.IsColumnNull(objDecimoTerceiroInfo.ColumnNames().EmpresaProc_Dter) Then
                MyBase.SetColumnNull(objDecimoTerceiroInfo.ColumnNames().EmpresaProc_Dter)
            Else
                EmpresaProc_Dter = objDecimoTerceiroInfo.EmpresaProc_Dter
            End If
            If objDecimoTerceiroInfo.IsColumnNull(objDecimoTerceiroInfo.ColumnNames().ObraProc_Dter) Then
                MyBase.SetColumnNull(objDecimoTerceiroInfo.ColumnNames().ObraProc_Dter)
            Else
                ObraProc_Dter = objDecimoTerceiroInfo.ObraProc_Dter
            End If
            If objDecimoTerceiroInfo.IsColumnNull(objDecimoTerceiroInfo.ColumnNames().DataPgto_Dter) Then
                MyBase.SetColumnNull(objDecimoTerceiroInfo.ColumnNames().DataPgto_Dter)
            Else
                DataPgto_Dter = objDecimoTerceiroInfo.DataPgto_Dter
            End If
            If objDecimoTerceiroInfo.IsColumnNull(objDecimoTerceiroInfo.ColumnNames().CAP_Dter) Then
                MyBase.SetColumnNull(objDecimoTerceiroInfo.ColumnNames().CAP_Dter)
            Else
                CAP_Dter = objDecimoTerceiroInfo.CAP_Dter
            End If
            ' DataPrevistaPgto_Dter, ValSalBase_DTer and DescontaFaltas_DTer sit between optional
            ' columns but are copied without the null check.
            DataPrevistaPgto_Dter = objDecimoTerceiroInfo.DataPrevistaPgto_Dter
            ValSalBase_DTer = objDecimoTerceiroInfo.ValSalBase_DTer
            DescontaFaltas_DTer = objDecimoTerceiroInfo.DescontaFaltas_DTer
            If objDecimoTerceiroInfo.IsColumnNull(objDecimoTerceiroInfo.ColumnNames().CodCargo_DTer) Then
                MyBase.SetColumnNull(objDecimoTerceiroInfo.ColumnNames().CodCargo_DTer)
            Else
                CodCargo_DTer = objDecimoTerceiroInfo.CodCargo_DTer
            End If
            If objDecimoTerceiroInfo.IsColumnNull(objDecimoTerceiroInfo.ColumnNames().NumFunc_DTer) Then
                MyBase.SetColumnNull(objDecimoTerceiroInfo.ColumnNames().NumFunc_DTer)
            Else
                NumFunc_DTer = objDecimoTerceiroInfo.NumFunc_DTer
            End If
            If objDecimoTerceiroInfo.IsColumnNull(objDecimoTerceiroInfo.ColumnNames().CodDep_DTer) Then
                MyBase.SetColumnNull(objDecimoTerceiroInfo.ColumnNames().CodDep_DTer)
            Else
                CodDep_DTer = objDecimoTerceiroInfo.CodDep_DTer
            End If
            ' Reintegrado_DTer is copied as-is; a Byte has no null state on the info side.
            Reintegrado_DTer = objDecimoTerceiroInfo.Reintegrado_DTer
            If objDecimoTerceiroInfo.IsColumnNull(objDecimoTerceiroInfo.ColumnNames().BaseBrutaIRRF_Dter) Then
                MyBase.SetColumnNull(objDecimoTerceiroInfo.ColumnNames().BaseBrutaIRRF_Dter)
            Else
                BaseBrutaIRRF_Dter = objDecimoTerceiroInfo.BaseBrutaIRRF_Dter
            End If
            If objDecimoTerceiroInfo.IsColumnNull(objDecimoTerceiroInfo.ColumnNames().VlrDedIRRFPensao_Dter) Then
                MyBase.SetColumnNull(objDecimoTerceiroInfo.ColumnNames().VlrDedIRRFPensao_Dter)
            Else
                VlrDedIRRFPensao_Dter = objDecimoTerceiroInfo.VlrDedIRRFPensao_Dter
            End If
            If objDecimoTerceiroInfo.IsColumnNull(objDecimoTerceiroInfo.ColumnNames().IndicaCalculoIRRF_Dter) Then
                MyBase.SetColumnNull(objDecimoTerceiroInfo.ColumnNames().IndicaCalculoIRRF_Dter)
            Else
                IndicaCalculoIRRF_Dter = objDecimoTerceiroInfo.IndicaCalculoIRRF_Dter
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks the data first, so an object that fails ValidaDados never reaches the base Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objDecimoTerceiroInfo As DecimoTerceiroInfo)
        Try
            ValidaDados(objDecimoTerceiroInfo)
            MyBase.Insert(objDecimoTerceiroInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: the data check runs before the base Alter, and any exception from
    ''' either reaches the caller unchanged.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objDecimoTerceiroInfo As DecimoTerceiroInfo)
        Try
            ValidaDados(objDecimoTerceiroInfo)
            MyBase.Alter(objDecimoTerceiroInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by key alone: the date and number pair that the other overload uses to find the row.
    ''' </summary>
    Public Overloads Sub Delete(ByVal DataFolha_DTer As DateTime, ByVal NumCapRH_DTer As Integer)
        Try
            ValidaDELETE(DataFolha_DTer, NumCapRH_DTer)
            ' Only the two key fields are set; the other fields keep their defaults, which the
            ' delete path below does not read.
            Dim objInfo As New DecimoTerceiroInfo
            objInfo.DataFolha_DTer = DataFolha_DTer
            objInfo.NumCapRH_DTer = NumCapRH_DTer
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base entity and then drops the same row from the recordset in memory, so
    ''' later reads here do not still return it.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objDecimoTerceiroInfo As DecimoTerceiroInfo)
        Dim objDecimoTerceiro As New DecimoTerceiro
        Try
            ' The check receives only the key pair, so the other fields of the object do not
            ' affect whether the delete may run.
            ValidaDELETE(objDecimoTerceiroInfo.DataFolha_DTer, objDecimoTerceiroInfo.NumCapRH_DTer)
            MyBase.Delete(objDecimoTerceiroInfo)
            ' With no rows loaded there is nothing to bring into line, and the lookup is skipped.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor and may change the view, so the current
                ' position and filter are saved first and restored after the local delete.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh object holding only the key is searched for, so no other field of the
                ' caller's object takes part in the lookup.
                Dim objInfoChave As New DecimoTerceiroInfo
                objInfoChave.DataFolha_DTer = objDecimoTerceiroInfo.DataFolha_DTer
                objInfoChave.NumCapRH_DTer = objDecimoTerceiroInfo.NumCapRH_DTer
                MyBase.FindByPrimaryKey(objInfoChave)
                ' EOF means the deleted row was never loaded here, and the local delete is
                ' skipped.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Removes only the current record and then accepts that single change, so
                    ' other pending edits in the recordset stay pending.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Puts the caller's cursor and filter back as they were before the lookup, so code
                ' iterating the recordset carries on from where it was.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new DecimoTerceiroInfo. With no current row it returns an
    ''' object holding only default values, never Nothing.
    ''' </summary>
    Public Function GetInfoData() As DecimoTerceiroInfo
        ' The object is created before the position check, which is why an empty or exhausted
        ' recordset yields a default-filled object instead of Nothing.
        Dim objInfo As New DecimoTerceiroInfo
        ' ADO sets BOF or EOF when the recordset has no current row, and the copy is
        ' skipped in that case.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            objInfo.NumCapRH_DTer = NumCapRH_DTer
            objInfo.DataFolha_DTer = DataFolha_DTer
            objInfo.Empresa_DTer = Empresa_DTer
            objInfo.Obra_DTer = Obra_DTer
            objInfo.ValBruto_DTer = ValBruto_DTer
            objInfo.ValProvento_DTer = ValProvento_DTer
            objInfo.ValDesconto_DTer = ValDesconto_DTer
            objInfo.ValLiquido_DTer = ValLiquido_DTer
            objInfo.ValFgts_DTer = ValFgts_DTer
            objInfo.ValTribFgts_Dter = ValTribFgts_Dter
            objInfo.ValTribInss_Dter = ValTribInss_Dter
            objInfo.ValTribIrrf_Dter = ValTribIrrf_Dter
            objInfo.PorcAliqIrrf_Dter = PorcAliqIrrf_Dter
            objInfo.PorcAliqInss_Dter = PorcAliqInss_Dter
            objInfo.ValDepIrrf_Dter = ValDepIrrf_Dter
            objInfo.QtdeHExtra_Dter = QtdeHExtra_Dter
            objInfo.ValRemuneracao_Dter = ValRemuneracao_Dter
            objInfo.QtdeRemuneracao_Dter = QtdeRemuneracao_Dter
            objInfo.UsrCad_Dter = UsrCad_Dter
            objInfo.DataCad_Dter = DataCad_Dter
            ' For a NULL column the info field is not assigned at all, so it keeps whatever value
            ' a new DecimoTerceiroInfo starts with; the column names here are literal strings and
            ' must match the table exactly.
            If Not MyBase.IsColumnNull("NumProc_Dter") Then
                objInfo.NumProc_Dter = NumProc_Dter
            End If
            If Not MyBase.IsColumnNull("LancManual_DTer") Then
                objInfo.LancManual_DTer = LancManual_DTer
            End If
            If Not MyBase.IsColumnNull("EmpresaProc_Dter") Then
                objInfo.EmpresaProc_Dter = EmpresaProc_Dter
            End If
            If Not MyBase.IsColumnNull("ObraProc_Dter") Then
                objInfo.ObraProc_Dter = ObraProc_Dter
            End If
            If Not MyBase.IsColumnNull("DataPgto_Dter") Then
                objInfo.DataPgto_Dter = DataPgto_Dter
            End If
            If Not MyBase.IsColumnNull("CAP_Dter") Then
                objInfo.CAP_Dter = CAP_Dter
            End If
            ' Copied without a null check, like the other columns that ValidaDadosNotNull or the
            ' schema treat as always present.
            objInfo.DataPrevistaPgto_Dter = DataPrevistaPgto_Dter
            objInfo.ValSalBase_DTer = ValSalBase_DTer
            objInfo.DescontaFaltas_DTer = DescontaFaltas_DTer
            If Not MyBase.IsColumnNull("CodCargo_DTer") Then
                objInfo.CodCargo_DTer = CodCargo_DTer
            End If
            If Not MyBase.IsColumnNull("NumFunc_DTer") Then
                objInfo.NumFunc_DTer = NumFunc_DTer
            End If
            If Not MyBase.IsColumnNull("CodDep_DTer") Then
                objInfo.CodDep_DTer = CodDep_DTer
            End If
            ' Reintegrado_DTer is copied directly between the optional-column checks, with no null
            ' test.
            objInfo.Reintegrado_DTer = Reintegrado_DTer
            If Not MyBase.IsColumnNull("BaseBrutaIRRF_Dter") Then
                objInfo.BaseBrutaIRRF_Dter = BaseBrutaIRRF_Dter
            End If
            If Not MyBase.IsColumnNull("VlrDedIRRFPensao_Dter") Then
                objInfo.VlrDedIRRFPensao_Dter = VlrDedIRRFPensao_Dter
            End If
            If Not MyBase.IsColumnNull("IndicaCalculoIRRF_Dter") Then
                objInfo.IndicaCalculoIRRF_Dter = IndicaCalculoIRRF_Dter
            End If
        End If
        ' The caller always receives a new object; changing it does not touch the recordset until
        ' it is passed back through AddNew or Alter.
        Return objInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Hidden from COM, unlike the column-name class below; each shared property returns an ADO
    ''' parameter named after its column with an @ prefix.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters
        Public Shared ReadOnly Property NumCapRH_DTer() As UAUADODB.Parameter
            Get
                ' The factory is called on every read of the property; nothing is cached in this
                ' class, so each access yields the result of a fresh call.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_DTer", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataFolha_DTer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_DTer", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_DTer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_DTer", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_DTer() As UAUADODB.Parameter
            Get
                ' For VarChar parameters the number after the type matches the column width, here
                ' 5 characters; fixed-size types such as Int and DateTime pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_DTer", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property ValBruto_DTer() As UAUADODB.Parameter
            Get
                ' The money columns use the ADO double type with two extra numbers, 18 and 6,
                ' rather than a SqlDbType value.
                Return UAUADODBUtil.CriaADODBAParameter("@ValBruto_DTer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValProvento_DTer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValProvento_DTer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValDesconto_DTer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDesconto_DTer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValLiquido_DTer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValLiquido_DTer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValFgts_DTer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValFgts_DTer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValTribFgts_Dter() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTribFgts_Dter", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValTribInss_Dter() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTribInss_Dter", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValTribIrrf_Dter() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTribIrrf_Dter", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property PorcAliqIrrf_Dter() As UAUADODB.Parameter
            Get
                ' The two rate columns use 8 and 5 instead of the 18 and 6 used by the money
                ' columns.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcAliqIrrf_Dter", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property
        Public Shared ReadOnly Property PorcAliqInss_Dter() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcAliqInss_Dter", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property
        Public Shared ReadOnly Property ValDepIrrf_Dter() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDepIrrf_Dter", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property QtdeHExtra_Dter() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeHExtra_Dter", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValRemuneracao_Dter() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValRemuneracao_Dter", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property QtdeRemuneracao_Dter() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Int16 type of QtdeRemuneracao_Dter, as it does for the
                ' company columns.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeRemuneracao_Dter", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_Dter() As UAUADODB.Parameter
            Get
                ' UsrCad_Dter is limited to 8 characters at the parameter level.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Dter", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_Dter() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Dter", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumProc_Dter() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_Dter", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property LancManual_DTer() As UAUADODB.Parameter
            Get
                ' Bit parameters carry the Boolean columns LancManual_DTer and
                ' DescontaFaltas_DTer.
                Return UAUADODBUtil.CriaADODBAParameter("@LancManual_DTer", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EmpresaProc_Dter() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_Dter", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ObraProc_Dter() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_Dter", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property DataPgto_Dter() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_Dter", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CAP_Dter() As UAUADODB.Parameter
            Get
                ' CAP_Dter is the widest text column, at 30 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@CAP_Dter", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property DataPrevistaPgto_Dter() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataPrevistaPgto_Dter", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValSalBase_DTer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValSalBase_DTer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property DescontaFaltas_DTer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescontaFaltas_DTer", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodCargo_DTer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_DTer", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumFunc_DTer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumFunc_DTer", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodDep_DTer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodDep_DTer", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Reintegrado_DTer() As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte type used for Reintegrado_DTer and
                ' IndicaCalculoIRRF_Dter.
                Return UAUADODBUtil.CriaADODBAParameter("@Reintegrado_DTer", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property BaseBrutaIRRF_Dter() As UAUADODB.Parameter
            Get
                ' The IRRF base and pension deduction columns use 15 and 6, narrower than the 18
                ' and 6 used by the other money columns.
                Return UAUADODBUtil.CriaADODBAParameter("@BaseBrutaIRRF_Dter", UAUADODB.DataTypeEnum.adDouble, 15, 6)
            End Get
        End Property
        Public Shared ReadOnly Property VlrDedIRRFPensao_Dter() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlrDedIRRFPensao_Dter", UAUADODB.DataTypeEnum.adDouble, 15, 6)
            End Get
        End Property
        Public Shared ReadOnly Property IndicaCalculoIRRF_Dter() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IndicaCalculoIRRF_Dter", SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class
#End Region
#Region "ColumnNames"
    <ComClass()> Partial Public Class DecimoTerceiroColumnNames

        ''' <summary>
        ''' Each property of this COM-visible class returns its column name as a fixed string, one
        ''' per column, in the same order as the Parameters class.
        ''' </summary>
        Public ReadOnly Property NumCapRH_DTer() As String
            Get
                Return "NumCapRH_DTer"
            End Get
        End Property
        Public ReadOnly Property DataFolha_DTer() As String
            Get
                Return "DataFolha_DTer"
            End Get
        End Property
        Public ReadOnly Property Empresa_DTer() As String
            Get
                Return "Empresa_DTer"
            End Get
        End Property
        Public ReadOnly Property Obra_DTer() As String
            Get
                Return "Obra_DTer"
            End Get
        End Property
        Public ReadOnly Property ValBruto_DTer() As String
            Get
                Return "ValBruto_DTer"
            End Get
        End Property
        Public ReadOnly Property ValProvento_DTer() As String
            Get
                Return "ValProvento_DTer"
            End Get
        End Property
        Public ReadOnly Property ValDesconto_DTer() As String
            Get
                Return "ValDesconto_DTer"
            End Get
        End Property
        Public ReadOnly Property ValLiquido_DTer() As String
            Get
                Return "ValLiquido_DTer"
            End Get
        End Property
        Public ReadOnly Property ValFgts_DTer() As String
            Get
                Return "ValFgts_DTer"
            End Get
        End Property
        Public ReadOnly Property ValTribFgts_Dter() As String
            Get
                Return "ValTribFgts_Dter"
            End Get
        End Property
        Public ReadOnly Property ValTribInss_Dter() As String
            Get
                Return "ValTribInss_Dter"
            End Get
        End Property
        Public ReadOnly Property ValTribIrrf_Dter() As String
            Get
                Return "ValTribIrrf_Dter"
            End Get
        End Property
        Public ReadOnly Property PorcAliqIrrf_Dter() As String
            Get
                Return "PorcAliqIrrf_Dter"
            End Get
        End Property
        Public ReadOnly Property PorcAliqInss_Dter() As String
            Get
                Return "PorcAliqInss_Dter"
            End Get
        End Property
        Public ReadOnly Property ValDepIrrf_Dter() As String
            Get
                Return "ValDepIrrf_Dter"
            End Get
        End Property
        Public ReadOnly Property QtdeHExtra_Dter() As String
            Get
                Return "QtdeHExtra_Dter"
            End Get
        End Property
        Public ReadOnly Property ValRemuneracao_Dter() As String
            Get
                Return "ValRemuneracao_Dter"
            End Get
        End Property
        Public ReadOnly Property QtdeRemuneracao_Dter() As String
            Get
                Return "QtdeRemuneracao_Dter"
            End Get
        End Property
        Public ReadOnly Property UsrCad_Dter() As String
            Get
                Return "UsrCad_Dter"
            End Get
        End Property
        Public ReadOnly Property DataCad_Dter() As String
            Get
                Return "DataCad_Dter"
            End Get
        End Property
        Public ReadOnly Property NumProc_Dter() As String
            Get
                ' The strings from here on are the same names that GetInfoData passes as literals
                ' to IsColumnNull; renaming a column means changing both places.
                Return "NumProc_Dter"
            End Get
        End Property
        Public ReadOnly Property LancManual_DTer() As String
            Get
                Return "LancManual_DTer"
            End Get
        End Property
        Public ReadOnly Property EmpresaProc_Dter() As String
            Get
                Return "EmpresaProc_Dter"
            End Get
        End Property
        Public ReadOnly Property ObraProc_Dter() As String
            Get
                Return "ObraProc_Dter"
            End Get
        End Property
        Public ReadOnly Property DataPgto_Dter() As String
            Get
                Return "DataPgto_Dter"
            End Get
        End Property
        Public ReadOnly Property CAP_Dter() As String
            Get
                Return "CAP_Dter"
            End Get
        End Property
        Public ReadOnly Property DataPrevistaPgto_Dter() As String
            Get
                Return "DataPrevistaPgto_Dter"
            End Get
        End Property
        Public ReadOnly Property ValSalBase_DTer() As String
            Get
                Return "ValSalBase_DTer"
            End Get
        End Property
        Public ReadOnly Property DescontaFaltas_DTer() As String
            Get
                Return "DescontaFaltas_DTer"
            End Get
        End Property
        Public ReadOnly Property CodCargo_DTer() As String
            Get
                Return "CodCargo_DTer"
            End Get
        End Property
        Public ReadOnly Property NumFunc_DTer() As String
            Get
                Return "NumFunc_DTer"
            End Get
        End Property
        Public ReadOnly Property CodDep_DTer() As String
            Get
                Return "CodDep_DTer"
            End Get
        End Property
        Public ReadOnly Property Reintegrado_DTer() As String
            Get
                Return "Reintegrado_DTer"
            End Get
        End Property
        Public ReadOnly Property BaseBrutaIRRF_Dter() As String
            Get
                Return "BaseBrutaIRRF_Dter"
            End Get
        End Property
        Public ReadOnly Property VlrDedIRRFPensao_Dter() As String
            Get
                Return "VlrDedIRRFPensao_Dter"
            End Get
        End Property
        Public ReadOnly Property IndicaCalculoIRRF_Dter() As String
            Get
                ' The last column; a column added to the table needs an entry here, in Parameters,
                ' and in both copy methods to round-trip.
                Return "IndicaCalculoIRRF_Dter"
            End Get
        End Property
    End Class
#End Region

End Class
