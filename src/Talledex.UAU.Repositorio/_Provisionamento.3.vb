' Deletes a Provisionamento record through the base entity and then drops the matching row from
' the entity's own view, and copies the current view row into a ProvisionamentoInfo. Delete runs
' ValidaDELETE, then the base Delete. It touches the view only when RowCount is nonzero, locating
' the row by Num_Prov between ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro. GetInfoData
' reads the current row and uses the ColumnNames constants for its null checks. Parameters,
' ProvisionamentoColumnNames and ColumnNames each describe the same columns: as parameters, as
' instance properties and as constants. MyFields holds one field reference per column.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _Provisionamento
    Inherits SqlClientEntity

#Region " Business Code "

    Public Overloads Sub Delete(ByVal objProvisionamentoInfo As ProvisionamentoInfo)
        Dim obj As New Provisionamento
        Try
            ' ValidaDELETE runs before anything is removed. If it throws, the exception reaches
            ' the caller through the Catch and neither the base Delete nor the view update
            ' happens.
            ValidaDELETE(objProvisionamentoInfo.Num_Prov)
            MyBase.Delete(objProvisionamentoInfo)
            ' With RowCount zero after the base Delete, the view is left exactly as it was and the
            ' method returns without error.
            If MyBase.RowCount <> 0 Then
                ' This call and RestaurarPosicaoFiltro below bracket the FindByPrimaryKey lookup
                ' and the local delete, which move the view's current row. Keep any new view work
                ' between the two calls.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh object carries only Num_Prov, the same value given to ValidaDELETE, so
                ' the caller's other property values are not passed to the lookup.
                Dim TempInfo As New ProvisionamentoInfo
                TempInfo.Num_Prov = objProvisionamentoInfo.Num_Prov
                MyBase.FindByPrimaryKey(TempInfo)
                ' EOF after the lookup means no row in the view matched Num_Prov. In that case
                ' nothing is removed locally, but the position and filter are still restored.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both this Delete and the AcceptChanges below to the
                    ' row the lookup made current, so other rows in the view are not affected.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact. The
            ' handler adds no behaviour of its own.
            Throw
        End Try

    End Sub

#End Region

#Region "Nao editar manualmente este código"
    ''' <summary>
    ''' Copies the columns of the current record into a new ProvisionamentoInfo. With no
    ''' current row no column is read and a default-valued object is returned, never
    ''' Nothing.
    ''' </summary>
    Public Function GetInfoData() As ProvisionamentoInfo
        Dim objInfo As New ProvisionamentoInfo
        ' BOF or EOF is true when there is no current row. Either flag on its own skips the
        ' copy.
        If Not ((Me.DefaultView.EOF) OrElse (Me.DefaultView.BOF)) Then
            objInfo.Empresa_Prov = Empresa_Prov
            objInfo.Obra_Prov = Obra_Prov
            objInfo.NumCapRH_Prov = NumCapRH_Prov
            objInfo.DataFolha_Prov = DataFolha_Prov
            objInfo.Tipo_Prov = Tipo_Prov
            objInfo.QtdeAvos_Prov = QtdeAvos_Prov
            objInfo.ValorRemuneracao_Prov = ValorRemuneracao_Prov
            objInfo.ProvisaoRemuneracaoMes_Prov = ProvisaoRemuneracaoMes_Prov
            objInfo.ProvisaoRemuneracaoAcum_Prov = ProvisaoRemuneracaoAcum_Prov
            objInfo.CAPRemuneracao_Prov = CAPRemuneracao_Prov
            objInfo.CAPFGTS_Prov = CAPFGTS_Prov
            objInfo.CAPINSS_Prov = CAPINSS_Prov
            objInfo.ValorFGTSAcum_Prov = ValorFGTSAcum_Prov
            objInfo.ValorInssAcum_Prov = ValorInssAcum_Prov
            objInfo.ValorFGTSMes_Prov = ValorFGTSMes_Prov
            objInfo.ValorInssMes_Prov = ValorInssMes_Prov
            ' ValorBaixaMes_Prov, EmpresaProc_Prov and ObraProc_Prov are the only columns
            ' checked for null here. When one is null, its info property keeps its default
            ' value. All other columns are read directly.
            If Not Me.IsColumnNull(ColumnNames.ValorBaixaMes_Prov) Then
                objInfo.ValorBaixaMes_Prov = ValorBaixaMes_Prov
            End If
            objInfo.BaseRemuneracao_Prov = BaseRemuneracao_Prov
            objInfo.ValorVerbasFixas_Prov = ValorVerbasFixas_Prov
            objInfo.ValorMedias_Prov = ValorMedias_Prov
            objInfo.ValorSalario_Prov = ValorSalario_Prov
            objInfo.DataCad_Prov = DataCad_Prov
            objInfo.UsrCad_Prov = UsrCad_Prov
            objInfo.ValorCalculo_Prov = ValorCalculo_Prov
            objInfo.ValorCalculoTerco_Prov = ValorCalculoTerco_Prov
            objInfo.ValorCalculoDobro_Prov = ValorCalculoDobro_Prov
            objInfo.ValorCalculoDobroTerco_Prov = ValorCalculoDobroTerco_Prov
            ' Num_Prov is the value Delete uses both for validation and for finding the row in the
            ' view, so an info object from here can be passed straight to Delete.
            objInfo.Num_Prov = Num_Prov
            If Not Me.IsColumnNull(ColumnNames.EmpresaProc_Prov) Then
                objInfo.EmpresaProc_Prov = EmpresaProc_Prov
            End If
            If Not Me.IsColumnNull(ColumnNames.ObraProc_Prov) Then
                objInfo.ObraProc_Prov = ObraProc_Prov
            End If
            objInfo.QtdeAvosUmTerco_Prov = QtdeAvosUmTerco_Prov
        End If
        Return objInfo
    End Function

    ''' <summary>
    ''' Each shared property calls CriaADODBAParameter again on every access, so nothing is cached
    ''' here and each read yields the result of a new call. Every name is the matching column name
    ''' with an @ prefix.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
#Region "Descrição dos Parâmetros da Procedure"

        ''' <summary>
        ''' The SqlDbType entries pass a size of 0 for fixed-size types such as SmallInt, Int,
        ''' TinyInt, BigInt and DateTime. Only the VarChar entries pass a nonzero size.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Prov", SqlDbType.SmallInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property Obra_Prov() As UAUADODB.Parameter
            Get
                ' Obra_Prov and ObraProc_Prov are both declared VarChar 5, just as Empresa_Prov
                ' and EmpresaProc_Prov are both SmallInt, so the paired columns accept the same
                ' kinds of values.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_Prov", SqlDbType.VarChar, 5)
            End Get
        End Property


        Public Shared ReadOnly Property NumCapRH_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_Prov", SqlDbType.Int, 0)
            End Get
        End Property


        Public Shared ReadOnly Property DataFolha_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_Prov", SqlDbType.DateTime, 0)
            End Get
        End Property


        Public Shared ReadOnly Property Tipo_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Prov", SqlDbType.TinyInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property QtdeAvos_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeAvos_Prov", SqlDbType.SmallInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property ValorRemuneracao_Prov() As UAUADODB.Parameter
            Get
                ' Unlike the SqlDbType entries, the Valor and Provisao columns use a four-argument
                ' call with UAUADODB.DataTypeEnum.adDouble and the same 18 and 6S pair every time.
                ' Keep that pair identical when adding a similar column.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorRemuneracao_Prov", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property


        Public Shared ReadOnly Property ProvisaoRemuneracaoMes_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ProvisaoRemuneracaoMes_Prov", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property


        Public Shared ReadOnly Property ProvisaoRemuneracaoAcum_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ProvisaoRemuneracaoAcum_Prov", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property


        Public Shared ReadOnly Property CAPRemuneracao_Prov() As UAUADODB.Parameter
            Get
                ' CAPRemuneracao_Prov, CAPFGTS_Prov and CAPINSS_Prov share the VarChar 30
                ' declaration.
                Return UAUADODBUtil.CriaADODBAParameter("@CAPRemuneracao_Prov", SqlDbType.VarChar, 30)
            End Get
        End Property


        Public Shared ReadOnly Property CAPFGTS_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CAPFGTS_Prov", SqlDbType.VarChar, 30)
            End Get
        End Property


        Public Shared ReadOnly Property CAPINSS_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CAPINSS_Prov", SqlDbType.VarChar, 30)
            End Get
        End Property


        Public Shared ReadOnly Property ValorFGTSAcum_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorFGTSAcum_Prov", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property


        Public Shared ReadOnly Property ValorInssAcum_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorInssAcum_Prov", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property


        Public Shared ReadOnly Property ValorFGTSMes_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorFGTSMes_Prov", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property


        Public Shared ReadOnly Property ValorInssMes_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorInssMes_Prov", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property


        Public Shared ReadOnly Property ValorBaixaMes_Prov() As UAUADODB.Parameter
            Get
                ' ValorBaixaMes_Prov is declared like the other double columns, although
                ' GetInfoData treats it as one of the three columns that may be null.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorBaixaMes_Prov", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property


        Public Shared ReadOnly Property BaseRemuneracao_Prov() As UAUADODB.Parameter
            Get
                ' BaseRemuneracao_Prov sits among the value columns but is declared TinyInt, like
                ' Tipo_Prov, not adDouble.
                Return UAUADODBUtil.CriaADODBAParameter("@BaseRemuneracao_Prov", SqlDbType.TinyInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property ValorVerbasFixas_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorVerbasFixas_Prov", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property


        Public Shared ReadOnly Property ValorMedias_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorMedias_Prov", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property


        Public Shared ReadOnly Property ValorSalario_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorSalario_Prov", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property


        Public Shared ReadOnly Property DataCad_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Prov", SqlDbType.DateTime, 0)
            End Get
        End Property


        Public Shared ReadOnly Property UsrCad_Prov() As UAUADODB.Parameter
            Get
                ' UsrCad_Prov is the only VarChar 8 parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Prov", SqlDbType.VarChar, 8)
            End Get
        End Property


        Public Shared ReadOnly Property ValorCalculo_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorCalculo_Prov", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property


        Public Shared ReadOnly Property ValorCalculoTerco_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorCalculoTerco_Prov", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property


        Public Shared ReadOnly Property ValorCalculoDobro_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorCalculoDobro_Prov", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property


        Public Shared ReadOnly Property ValorCalculoDobroTerco_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorCalculoDobroTerco_Prov", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property


        Public Shared ReadOnly Property Num_Prov() As UAUADODB.Parameter
            Get
                ' Num_Prov is the only BigInt parameter. It is the column Delete locates rows by.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Prov", SqlDbType.BigInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property EmpresaProc_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_Prov", SqlDbType.SmallInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property ObraProc_Prov() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_Prov", SqlDbType.VarChar, 5)
            End Get
        End Property


        Public Shared ReadOnly Property QtdeAvosUmTerco_Prov() As UAUADODB.Parameter
            Get
                ' QtdeAvosUmTerco_Prov uses the same SmallInt declaration as QtdeAvos_Prov.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeAvosUmTerco_Prov", SqlDbType.SmallInt, 0)
            End Get
        End Property
#End Region
    End Class

    ''' <summary>
    ''' These instance properties return the same text as the ColumnNames constants but are reached
    ''' through an object of a ComClass. A column rename has to be made here, in ColumnNames and in
    ''' Parameters so that all three stay in step.
    ''' </summary>
    <ComClass()> Public Class ProvisionamentoColumnNames
#Region "Define a Coleção de Campos da Tabela"

        Public ReadOnly Property Empresa_Prov() As String
            Get
                ' Each getter returns a literal equal to its own property name. A typo here would
                ' silently point callers at a different column name from the one in ColumnNames.
                Return "Empresa_Prov"
            End Get
        End Property


        Public ReadOnly Property Obra_Prov() As String
            Get
                Return "Obra_Prov"
            End Get
        End Property


        Public ReadOnly Property NumCapRH_Prov() As String
            Get
                Return "NumCapRH_Prov"
            End Get
        End Property


        Public ReadOnly Property DataFolha_Prov() As String
            Get
                Return "DataFolha_Prov"
            End Get
        End Property


        Public ReadOnly Property Tipo_Prov() As String
            Get
                Return "Tipo_Prov"
            End Get
        End Property


        Public ReadOnly Property QtdeAvos_Prov() As String
            Get
                Return "QtdeAvos_Prov"
            End Get
        End Property


        Public ReadOnly Property ValorRemuneracao_Prov() As String
            Get
                Return "ValorRemuneracao_Prov"
            End Get
        End Property


        Public ReadOnly Property ProvisaoRemuneracaoMes_Prov() As String
            Get
                Return "ProvisaoRemuneracaoMes_Prov"
            End Get
        End Property


        Public ReadOnly Property ProvisaoRemuneracaoAcum_Prov() As String
            Get
                Return "ProvisaoRemuneracaoAcum_Prov"
            End Get
        End Property


        Public ReadOnly Property CAPRemuneracao_Prov() As String
            Get
                Return "CAPRemuneracao_Prov"
            End Get
        End Property


        Public ReadOnly Property CAPFGTS_Prov() As String
            Get
                Return "CAPFGTS_Prov"
            End Get
        End Property


        Public ReadOnly Property CAPINSS_Prov() As String
            Get
                Return "CAPINSS_Prov"
            End Get
        End Property


        Public ReadOnly Property ValorFGTSAcum_Prov() As String
            Get
                Return "ValorFGTSAcum_Prov"
            End Get
        End Property


        Public ReadOnly Property ValorInssAcum_Prov() As String
            Get
                Return "ValorInssAcum_Prov"
            End Get
        End Property


        Public ReadOnly Property ValorFGTSMes_Prov() As String
            Get
                Return "ValorFGTSMes_Prov"
            End Get
        End Property


        Public ReadOnly Property ValorInssMes_Prov() As String
            Get
                Return "ValorInssMes_Prov"
            End Get
        End Property


        Public ReadOnly Property ValorBaixaMes_Prov() As String
            Get
                ' The same text as the ValorBaixaMes_Prov constant that GetInfoData checks for
                ' null.
                Return "ValorBaixaMes_Prov"
            End Get
        End Property


        Public ReadOnly Property BaseRemuneracao_Prov() As String
            Get
                Return "BaseRemuneracao_Prov"
            End Get
        End Property


        Public ReadOnly Property ValorVerbasFixas_Prov() As String
            Get
                Return "ValorVerbasFixas_Prov"
            End Get
        End Property


        Public ReadOnly Property ValorMedias_Prov() As String
            Get
                Return "ValorMedias_Prov"
            End Get
        End Property


        Public ReadOnly Property ValorSalario_Prov() As String
            Get
                Return "ValorSalario_Prov"
            End Get
        End Property


        Public ReadOnly Property DataCad_Prov() As String
            Get
                Return "DataCad_Prov"
            End Get
        End Property


        Public ReadOnly Property UsrCad_Prov() As String
            Get
                Return "UsrCad_Prov"
            End Get
        End Property


        Public ReadOnly Property ValorCalculo_Prov() As String
            Get
                Return "ValorCalculo_Prov"
            End Get
        End Property


        Public ReadOnly Property ValorCalculoTerco_Prov() As String
            Get
                Return "ValorCalculoTerco_Prov"
            End Get
        End Property


        Public ReadOnly Property ValorCalculoDobro_Prov() As String
            Get
                Return "ValorCalculoDobro_Prov"
            End Get
        End Property


        Public ReadOnly Property ValorCalculoDobroTerco_Prov() As String
            Get
                Return "ValorCalculoDobroTerco_Prov"
            End Get
        End Property


        Public ReadOnly Property Num_Prov() As String
            Get
                Return "Num_Prov"
            End Get
        End Property


        Public ReadOnly Property EmpresaProc_Prov() As String
            Get
                Return "EmpresaProc_Prov"
            End Get
        End Property


        Public ReadOnly Property ObraProc_Prov() As String
            Get
                Return "ObraProc_Prov"
            End Get
        End Property


        Public ReadOnly Property QtdeAvosUmTerco_Prov() As String
            Get
                Return "QtdeAvosUmTerco_Prov"
            End Get
        End Property
#End Region
    End Class


    ''' <summary>
    ''' Const values are copied into calling assemblies when they compile, so a changed name
    ''' here only takes effect in callers after they are rebuilt. GetInfoData passes these
    ''' constants to IsColumnNull.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class ColumnNames
#Region "Define a Coleção de Campos da Tabela"

        ''' <summary>
        ''' Each constant's value equals its name, and each matches a ProvisionamentoColumnNames
        ''' property and, without the @, a Parameters name.
        ''' </summary>
        Public Const Empresa_Prov As String = "Empresa_Prov"


        Public Const Obra_Prov As String = "Obra_Prov"


        Public Const NumCapRH_Prov As String = "NumCapRH_Prov"


        Public Const DataFolha_Prov As String = "DataFolha_Prov"


        Public Const Tipo_Prov As String = "Tipo_Prov"


        Public Const QtdeAvos_Prov As String = "QtdeAvos_Prov"


        Public Const ValorRemuneracao_Prov As String = "ValorRemuneracao_Prov"


        Public Const ProvisaoRemuneracaoMes_Prov As String = "ProvisaoRemuneracaoMes_Prov"


        Public Const ProvisaoRemuneracaoAcum_Prov As String = "ProvisaoRemuneracaoAcum_Prov"


        Public Const CAPRemuneracao_Prov As String = "CAPRemuneracao_Prov"


        Public Const CAPFGTS_Prov As String = "CAPFGTS_Prov"


        Public Const CAPINSS_Prov As String = "CAPINSS_Prov"


        Public Const ValorFGTSAcum_Prov As String = "ValorFGTSAcum_Prov"


        Public Const ValorInssAcum_Prov As String = "ValorInssAcum_Prov"


        Public Const ValorFGTSMes_Prov As String = "ValorFGTSMes_Prov"


        Public Const ValorInssMes_Prov As String = "ValorInssMes_Prov"


        ''' <summary>
        ''' One of the three constants GetInfoData passes to IsColumnNull. Changing its text changes
        ''' which column that null check reads, while the value itself is still read through the
        ''' ValorBaixaMes_Prov property.
        ''' </summary>
        Public Const ValorBaixaMes_Prov As String = "ValorBaixaMes_Prov"


        Public Const BaseRemuneracao_Prov As String = "BaseRemuneracao_Prov"


        Public Const ValorVerbasFixas_Prov As String = "ValorVerbasFixas_Prov"


        Public Const ValorMedias_Prov As String = "ValorMedias_Prov"


        Public Const ValorSalario_Prov As String = "ValorSalario_Prov"


        Public Const DataCad_Prov As String = "DataCad_Prov"


        Public Const UsrCad_Prov As String = "UsrCad_Prov"


        Public Const ValorCalculo_Prov As String = "ValorCalculo_Prov"


        Public Const ValorCalculoTerco_Prov As String = "ValorCalculoTerco_Prov"


        Public Const ValorCalculoDobro_Prov As String = "ValorCalculoDobro_Prov"


        Public Const ValorCalculoDobroTerco_Prov As String = "ValorCalculoDobroTerco_Prov"


        ''' <summary>
        ''' The column behind Num_Prov, the value Delete validates and looks up by.
        ''' </summary>
        Public Const Num_Prov As String = "Num_Prov"


        ''' <summary>
        ''' Used with ObraProc_Prov below in GetInfoData's null checks. A null in either column
        ''' leaves the info property at its default rather than copying a value.
        ''' </summary>
        Public Const EmpresaProc_Prov As String = "EmpresaProc_Prov"


        Public Const ObraProc_Prov As String = "ObraProc_Prov"


        Public Const QtdeAvosUmTerco_Prov As String = "QtdeAvosUmTerco_Prov"
#End Region
    End Class

    Partial Private Class MyFields
#Region "Define os Campos de Acesso a base de dados"
        ''' <summary>
        ''' The backing fields start as Nothing. A getter returns Nothing for any field never
        ''' assigned, so code reading these must assign them first.
        ''' </summary>
        Private _Empresa_Prov As UAUADODB.Field
        Private _Obra_Prov As UAUADODB.Field
        Private _NumCapRH_Prov As UAUADODB.Field
        Private _DataFolha_Prov As UAUADODB.Field
        Private _Tipo_Prov As UAUADODB.Field
        Private _QtdeAvos_Prov As UAUADODB.Field
        Private _ValorRemuneracao_Prov As UAUADODB.Field
        Private _ProvisaoRemuneracaoMes_Prov As UAUADODB.Field
        Private _ProvisaoRemuneracaoAcum_Prov As UAUADODB.Field
        Private _CAPRemuneracao_Prov As UAUADODB.Field
        Private _CAPFGTS_Prov As UAUADODB.Field
        Private _CAPINSS_Prov As UAUADODB.Field
        Private _ValorFGTSAcum_Prov As UAUADODB.Field
        Private _ValorInssAcum_Prov As UAUADODB.Field
        Private _ValorFGTSMes_Prov As UAUADODB.Field
        Private _ValorInssMes_Prov As UAUADODB.Field
        Private _ValorBaixaMes_Prov As UAUADODB.Field
        Private _BaseRemuneracao_Prov As UAUADODB.Field
        Private _ValorVerbasFixas_Prov As UAUADODB.Field
        Private _ValorMedias_Prov As UAUADODB.Field
        Private _ValorSalario_Prov As UAUADODB.Field
        Private _DataCad_Prov As UAUADODB.Field
        Private _UsrCad_Prov As UAUADODB.Field
        Private _ValorCalculo_Prov As UAUADODB.Field
        Private _ValorCalculoTerco_Prov As UAUADODB.Field
        Private _ValorCalculoDobro_Prov As UAUADODB.Field
        Private _ValorCalculoDobroTerco_Prov As UAUADODB.Field
        Private _Num_Prov As UAUADODB.Field
        Private _EmpresaProc_Prov As UAUADODB.Field
        Private _ObraProc_Prov As UAUADODB.Field
        Private _QtdeAvosUmTerco_Prov As UAUADODB.Field

        ''' <summary>
        ''' The setter stores the given reference as is, with no check for Nothing or for which
        ''' column it belongs to. Pairing each field with its column is left to the code that
        ''' assigns it.
        ''' </summary>
        Public Property Empresa_Prov() As UAUADODB.Field
            Get
                Return _Empresa_Prov
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Empresa_Prov = value
            End Set
        End Property

        Public Property Obra_Prov() As UAUADODB.Field
            Get
                Return _Obra_Prov
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Obra_Prov = value
            End Set
        End Property

        Public Property NumCapRH_Prov() As UAUADODB.Field
            Get
                Return _NumCapRH_Prov
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumCapRH_Prov = value
            End Set
        End Property

        Public Property DataFolha_Prov() As UAUADODB.Field
            Get
                Return _DataFolha_Prov
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataFolha_Prov = value
            End Set
        End Property

        ''' <summary>
        ''' Tipo_Prov holds whatever Field reference was last assigned. Reading it before assignment
        ''' gives Nothing, like every other property here.
        ''' </summary>
        Public Property Tipo_Prov() As UAUADODB.Field
            Get
                Return _Tipo_Prov
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Tipo_Prov = value
            End Set
        End Property

        Public Property QtdeAvos_Prov() As UAUADODB.Field
            Get
                Return _QtdeAvos_Prov
            End Get
            Set(ByVal value As UAUADODB.Field)
                _QtdeAvos_Prov = value
            End Set
        End Property

        Public Property ValorRemuneracao_Prov() As UAUADODB.Field
            Get
                Return _ValorRemuneracao_Prov
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorRemuneracao_Prov = value
            End Set
        End Property

        Public Property ProvisaoRemuneracaoMes_Prov() As UAUADODB.Field
            Get
                Return _ProvisaoRemuneracaoMes_Prov
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ProvisaoRemuneracaoMes_Prov = value
            End Set
        End Property

        Public Property ProvisaoRemuneracaoAcum_Prov() As UAUADODB.Field
            Get
                Return _ProvisaoRemuneracaoAcum_Prov
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ProvisaoRemuneracaoAcum_Prov = value
            End Set
        End Property

        ''' <summary>
        ''' The CAP properties follow the same plain store-and-return pattern as the ones above,
        ''' with no conversion of the field's value.
        ''' </summary>
        Public Property CAPRemuneracao_Prov() As UAUADODB.Field
            Get
                Return _CAPRemuneracao_Prov
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CAPRemuneracao_Prov = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning a new Field here replaces the earlier reference. Code that kept the old
        ''' reference is not notified.
        ''' </summary>
        Public Property CAPFGTS_Prov() As UAUADODB.Field
            Get
                Return _CAPFGTS_Prov
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CAPFGTS_Prov = value
            End Set
        End Property
#End Region
    End Class
#End Region
End Class
