' Maps one row of the fiscal-settings table, keyed by the Int16 Empresa_efisc, between an
' EmpFiscalInfo value object and the ADO recordset held by the SqlClientEntity base class. AddNew
' moves the cursor to the row for the key, or appends a new row, and copies the info's columns
' into it while keeping per-column nulls. Insert and Alter validate the info and hand it whole to
' the base class. Delete passes the info to the base class and then removes the matching row from
' the loaded recordset, and GetInfoData copies the current row back into a new info. The nested
' Parameters class builds one ADO parameter per column, and EmpFiscalColumnNames returns each
' column name as a string.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports UAUADODB

Partial Public MustInherit Class _EmpFiscal
    Inherits SqlClientEntity 'Classe genérica de acesso à tabela Empfiscal_efisc (SQL SERVER).

#Region "Métodos públicos da classe"

    ''' <summary>
    ''' Works like an upsert on the loaded recordset. When rows are loaded, it looks up the key and
    ''' either stays on the existing row, so the assignments below overwrite it, or appends a new
    ''' row. For example, with Empresa_efisc = 3 and a loaded row for company 3, that row is edited
    ''' in place. With no rows loaded, a new row is appended straight away.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEmpFiscalInfo As EmpFiscalInfo)
        'Preparação do ambiente para receber novo registro, incluindo valores default para as colunas.

        Try
            ' Validation runs before any cursor move or row creation, so an info that ValidaDados
            ' rejects leaves the recordset position and contents untouched.
            ValidaDados(objEmpFiscalInfo)

            ' Searching an empty recordset is skipped, because there is nothing to match and a new
            ' row is the only possible outcome.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objEmpFiscalInfo)

                ' FindByPrimaryKey leaves the cursor at EOF when the key is not loaded, and only
                ' then is a row appended. Otherwise the found row stays current and becomes the
                ' target of every assignment that follows.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If

            ' The key is copied with no null test. It is the value FindByPrimaryKey matched on,
            ' and GetInfoData also reads it unconditionally.
            Empresa_efisc = objEmpFiscalInfo.Empresa_efisc
            ' For each nullable column, the info's own null flag decides the outcome.
            ' SetColumnNull stores a database null instead of whatever default the info property
            ' holds, so an unset value is not written as 0 or an empty string.
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.RegTributario_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.RegTributario_efisc)
            Else
                RegTributario_efisc = objEmpFiscalInfo.RegTributario_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.IdentificadorSCP_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.IdentificadorSCP_efisc)
            Else
                IdentificadorSCP_efisc = objEmpFiscalInfo.IdentificadorSCP_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.TipoEscrituracao_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.TipoEscrituracao_efisc)
            Else
                TipoEscrituracao_efisc = objEmpFiscalInfo.TipoEscrituracao_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.BuscaReceitaSPED_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.BuscaReceitaSPED_efisc)
            Else
                BuscaReceitaSPED_efisc = objEmpFiscalInfo.BuscaReceitaSPED_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.ReceitaValFuturoSPED_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.ReceitaValFuturoSPED_efisc)
            Else
                ReceitaValFuturoSPED_efisc = objEmpFiscalInfo.ReceitaValFuturoSPED_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.CodigoArb_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.CodigoArb_efisc)
            Else
                CodigoArb_efisc = objEmpFiscalInfo.CodigoArb_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.CodigoCMC_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.CodigoCMC_efisc)
            Else
                CodigoCMC_efisc = objEmpFiscalInfo.CodigoCMC_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.NumApiEntrada_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.NumApiEntrada_efisc)
            Else
                NumApiEntrada_efisc = objEmpFiscalInfo.NumApiEntrada_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.NumApiSaida_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.NumApiSaida_efisc)
            Else
                NumApiSaida_efisc = objEmpFiscalInfo.NumApiSaida_efisc
            End If
            ' These three columns are assigned with no null test, so the info's current value,
            ' even an untouched default, is always written. GetInfoData reads the same three
            ' without a null test.
            PorcCreditoSimplesNacional_efisc = objEmpFiscalInfo.PorcCreditoSimplesNacional_efisc
            IndObrigatoriedadeECD_efisc = objEmpFiscalInfo.IndObrigatoriedadeECD_efisc
            EnviarEFDReinf_efisc = objEmpFiscalInfo.EnviarEFDReinf_efisc
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.DataInicioValidadeReinf_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.DataInicioValidadeReinf_efisc)
            Else
                DataInicioValidadeReinf_efisc = objEmpFiscalInfo.DataInicioValidadeReinf_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.TipoAmbienteReinf_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.TipoAmbienteReinf_efisc)
            Else
                TipoAmbienteReinf_efisc = objEmpFiscalInfo.TipoAmbienteReinf_efisc
            End If
            ' Copied without a null check.
            ContabilizaPagadora_efisc = objEmpFiscalInfo.ContabilizaPagadora_efisc
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.TipoContribuinteICMS_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.TipoContribuinteICMS_efisc)
            Else
                TipoContribuinteICMS_efisc = objEmpFiscalInfo.TipoContribuinteICMS_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.NumApiEntradaServ_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.NumApiEntradaServ_efisc)
            Else
                NumApiEntradaServ_efisc = objEmpFiscalInfo.NumApiEntradaServ_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.NumApiSaidaServ_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.NumApiSaidaServ_efisc)
            Else
                NumApiSaidaServ_efisc = objEmpFiscalInfo.NumApiSaidaServ_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.SerieNFSaidaServ_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.SerieNFSaidaServ_efisc)
            Else
                SerieNFSaidaServ_efisc = objEmpFiscalInfo.SerieNFSaidaServ_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.CriarDocFiscalProcApuracao_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.CriarDocFiscalProcApuracao_efisc)
            Else
                CriarDocFiscalProcApuracao_efisc = objEmpFiscalInfo.CriarDocFiscalProcApuracao_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.EspecieDocFiscalProcApuracao_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.EspecieDocFiscalProcApuracao_efisc)
            Else
                EspecieDocFiscalProcApuracao_efisc = objEmpFiscalInfo.EspecieDocFiscalProcApuracao_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.GerarGuiaTributoApuracao_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.GerarGuiaTributoApuracao_efisc)
            Else
                GerarGuiaTributoApuracao_efisc = objEmpFiscalInfo.GerarGuiaTributoApuracao_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.ParcelarPagamentoApuracao_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.ParcelarPagamentoApuracao_efisc)
            Else
                ParcelarPagamentoApuracao_efisc = objEmpFiscalInfo.ParcelarPagamentoApuracao_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.QtdeParcelasPgtoApuracao_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.QtdeParcelasPgtoApuracao_efisc)
            Else
                QtdeParcelasPgtoApuracao_efisc = objEmpFiscalInfo.QtdeParcelasPgtoApuracao_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.ValorMinimoPgtoApuracao_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.ValorMinimoPgtoApuracao_efisc)
            Else
                ValorMinimoPgtoApuracao_efisc = objEmpFiscalInfo.ValorMinimoPgtoApuracao_efisc
            End If
            If objEmpFiscalInfo.IsColumnNull(objEmpFiscalInfo.ColumnNames.SerieNFEntradaServ_efisc) Then
                MyBase.SetColumnNull(objEmpFiscalInfo.ColumnNames.SerieNFEntradaServ_efisc)
            Else
                SerieNFEntradaServ_efisc = objEmpFiscalInfo.SerieNFEntradaServ_efisc
            End If
            ' These last two columns follow the unconditional pattern as well, matching the plain
            ' reads at the end of GetInfoData.
            ValorMinimoPgtoRET_efisc = objEmpFiscalInfo.ValorMinimoPgtoRET_efisc
            CalculoICMSDesonerado_efisc = objEmpFiscalInfo.CalculoICMSDesonerado_efisc

        Catch ex As Exception

            ' The bare Throw rethrows with the original stack and adds no handling. If an
            ' assignment fails partway, the columns assigned before it stay set on the current
            ' row.
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Unlike AddNew, no columns are copied onto the recordset here. The whole info goes to the
    ''' base Insert after validation, so a rejected info never reaches the database call.
    ''' </summary>
    Public Sub Insert(ByVal objEmpFiscalInfo As EmpFiscalInfo)
        'Executa a inclusão de dados, se o AddNew retorna objeto da InfoClass abaixo de "Nothing"

        Try
            ValidaDados(objEmpFiscalInfo)
            MyBase.Insert(objEmpFiscalInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as Insert, validating and then handing off to the base class. A failed
    ''' ValidaDados throws before MyBase.Alter is reached.
    ''' </summary>
    Public Sub Alter(ByVal objEmpFiscalInfo As EmpFiscalInfo)
        'Executa a alteração dos dados no banco

        Try
            ValidaDados(objEmpFiscalInfo)
            MyBase.Alter(objEmpFiscalInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that carries only the key and routes it through the info overload. On this
    ''' path ValidaDELETE therefore runs twice, once here and once inside the overload.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_efisc As Int16)
        'Exclui os registros no banco de dados de acordo com a chave primária passada por parâmetro

        Try
            ValidaDELETE(Empresa_efisc)

            Dim objEmpFiscalInfo As New EmpFiscalInfo
            objEmpFiscalInfo.Empresa_efisc = Empresa_efisc
            Delete(objEmpFiscalInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Deletes in two stages: first through the base Delete, then by removing the same key from the
    ''' rows already loaded, so the recordset stays in step with the table.
    ''' </summary>
    Public Sub Delete(ByVal objEmpFiscalInfo As EmpFiscalInfo)
        'Exclui os registros no banco de dados de acordo com a chave primária passada por parâmetro

        Dim oEmpFiscal As New EmpFiscal

        Try
            ' Validation comes before the base Delete, so a key that ValidaDELETE rejects causes
            ' no deletion at either stage.
            ValidaDELETE(objEmpFiscalInfo.Empresa_efisc)
            MyBase.Delete(objEmpFiscalInfo)

            ' With nothing loaded there is no in-memory row to remove, so the position save and
            ' restore below are skipped.
            If MyBase.RowCount = 0 Then Exit Sub

            ' FindByPrimaryKey moves the cursor and may change the filter. The current position
            ' and filter are saved here so that RestaurarPosicaoFiltro can put them back once the
            ' row is gone.
            MyBase.ArmazenarPosicaoEFiltro()
            ' Only the key is set on this info, which is all FindByPrimaryKey needs. It is a
            ' separate object from the caller's info.
            Dim keyObject As New EmpFiscalInfo

            keyObject.Empresa_efisc = objEmpFiscalInfo.Empresa_efisc
            MyBase.FindByPrimaryKey(keyObject)

            ' EOF after the lookup means the key was not among the loaded rows, and then only the
            ' position and filter restore runs.
            If Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF) Then
                ' adAffectCurrent limits the removal to the record the lookup positioned on, so
                ' other loaded rows are not affected.
                CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                ' AcceptChanges is called with the same current-record scope, right after the
                ' single-row delete.
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If

            ' This restore runs only when no exception occurs after the save. An exception between
            ' ArmazenarPosicaoEFiltro and this line skips the restore and propagates to the
            ' caller.
            MyBase.RestaurarPosicaoFiltro()
        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Builds an info from the current row of the recordset. When the recordset has no current
    ''' row, a new info is returned with every property left at its default.
    ''' </summary>
    Public Function GetInfoData() As EmpFiscalInfo
        ' This info is returned in both cases, filled from the row or left at its defaults, so
        ' callers never receive Nothing.
        Dim theInfoClass As New EmpFiscalInfo

        ' BOF or EOF is true when the recordset has no current row.
        If Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF OrElse CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF) Then
            ' The key is read without a null test, in the same way AddNew writes it.
            theInfoClass.Empresa_efisc = Empresa_efisc
            ' A null column leaves the info property at its default value. This is the read-side
            ' counterpart of AddNew's SetColumnNull branch. The literal column names passed here
            ' must match the EmpFiscalColumnNames strings.
            If Not MyBase.IsColumnNull("RegTributario_efisc") Then
                theInfoClass.RegTributario_efisc = RegTributario_efisc
            End If
            If Not MyBase.IsColumnNull("IdentificadorSCP_efisc") Then
                theInfoClass.IdentificadorSCP_efisc = IdentificadorSCP_efisc
            End If
            If Not MyBase.IsColumnNull("TipoEscrituracao_efisc") Then
                theInfoClass.TipoEscrituracao_efisc = TipoEscrituracao_efisc
            End If
            If Not MyBase.IsColumnNull("BuscaReceitaSPED_efisc") Then
                theInfoClass.BuscaReceitaSPED_efisc = BuscaReceitaSPED_efisc
            End If
            If Not MyBase.IsColumnNull("ReceitaValFuturoSPED_efisc") Then
                theInfoClass.ReceitaValFuturoSPED_efisc = ReceitaValFuturoSPED_efisc
            End If
            If Not MyBase.IsColumnNull("CodigoArb_efisc") Then
                theInfoClass.CodigoArb_efisc = CodigoArb_efisc
            End If
            If Not MyBase.IsColumnNull("CodigoCMC_efisc") Then
                theInfoClass.CodigoCMC_efisc = CodigoCMC_efisc
            End If
            If Not MyBase.IsColumnNull("NumApiEntrada_efisc") Then
                theInfoClass.NumApiEntrada_efisc = NumApiEntrada_efisc
            End If
            If Not MyBase.IsColumnNull("NumApiSaida_efisc") Then
                theInfoClass.NumApiSaida_efisc = NumApiSaida_efisc
            End If
            ' These three columns are read without a null test, just as AddNew writes them
            ' unconditionally.
            theInfoClass.PorcCreditoSimplesNacional_efisc = PorcCreditoSimplesNacional_efisc
            theInfoClass.IndObrigatoriedadeECD_efisc = IndObrigatoriedadeECD_efisc
            theInfoClass.EnviarEFDReinf_efisc = EnviarEFDReinf_efisc
            If Not MyBase.IsColumnNull("DataInicioValidadeReinf_efisc") Then
                theInfoClass.DataInicioValidadeReinf_efisc = DataInicioValidadeReinf_efisc
            End If
            If Not MyBase.IsColumnNull("TipoAmbienteReinf_efisc") Then
                theInfoClass.TipoAmbienteReinf_efisc = TipoAmbienteReinf_efisc
            End If
            theInfoClass.ContabilizaPagadora_efisc = ContabilizaPagadora_efisc
            ' Null-checked here, as in AddNew.
            If Not MyBase.IsColumnNull("TipoContribuinteICMS_efisc") Then
                theInfoClass.TipoContribuinteICMS_efisc = TipoContribuinteICMS_efisc
            End If
            If Not MyBase.IsColumnNull("NumApiEntradaServ_efisc") Then
                theInfoClass.NumApiEntradaServ_efisc = NumApiEntradaServ_efisc
            End If
            If Not MyBase.IsColumnNull("NumApiSaidaServ_efisc") Then
                theInfoClass.NumApiSaidaServ_efisc = NumApiSaidaServ_efisc
            End If
            If Not MyBase.IsColumnNull("SerieNFSaidaServ_efisc") Then
                theInfoClass.SerieNFSaidaServ_efisc = SerieNFSaidaServ_efisc
            End If
            If Not MyBase.IsColumnNull("CriarDocFiscalProcApuracao_efisc") Then
                theInfoClass.CriarDocFiscalProcApuracao_efisc = CriarDocFiscalProcApuracao_efisc
            End If
            If Not MyBase.IsColumnNull("EspecieDocFiscalProcApuracao_efisc") Then
                theInfoClass.EspecieDocFiscalProcApuracao_efisc = EspecieDocFiscalProcApuracao_efisc
            End If
            If Not MyBase.IsColumnNull("GerarGuiaTributoApuracao_efisc") Then
                theInfoClass.GerarGuiaTributoApuracao_efisc = GerarGuiaTributoApuracao_efisc
            End If
            If Not MyBase.IsColumnNull("ParcelarPagamentoApuracao_efisc") Then
                theInfoClass.ParcelarPagamentoApuracao_efisc = ParcelarPagamentoApuracao_efisc
            End If
            If Not MyBase.IsColumnNull("QtdeParcelasPgtoApuracao_efisc") Then
                theInfoClass.QtdeParcelasPgtoApuracao_efisc = QtdeParcelasPgtoApuracao_efisc
            End If
            If Not MyBase.IsColumnNull("ValorMinimoPgtoApuracao_efisc") Then
                theInfoClass.ValorMinimoPgtoApuracao_efisc = ValorMinimoPgtoApuracao_efisc
            End If
            If Not MyBase.IsColumnNull("SerieNFEntradaServ_efisc") Then
                theInfoClass.SerieNFEntradaServ_efisc = SerieNFEntradaServ_efisc
            End If
            ' The last two columns are read unconditionally, just as AddNew writes them.
            theInfoClass.ValorMinimoPgtoRET_efisc = ValorMinimoPgtoRET_efisc
            theInfoClass.CalculoICMSDesonerado_efisc = CalculoICMSDesonerado_efisc
        End If

        Return theInfoClass
    End Function

#End Region

    ''' <summary>
    ''' ComVisible(False) keeps this nested class out of the COM interface. Each property calls
    ''' UAUADODBUtil.CriaADODBAParameter on every access rather than returning a cached instance.
    ''' Every parameter name is the column name prefixed with @.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_efisc() As Parameter
            Get
                ' SmallInt matches the Int16 key that Delete takes. Fixed-width types such as
                ' SmallInt, TinyInt, Bit, Int and DateTime are all passed with a size of 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_efisc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RegTributario_efisc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RegTributario_efisc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IdentificadorSCP_efisc() As Parameter
            Get
                ' For VarChar columns, the third argument carries the column length, 14 here.
                Return UAUADODBUtil.CriaADODBAParameter("@IdentificadorSCP_efisc", SqlDbType.VarChar, 14)
            End Get
        End Property

        Public Shared ReadOnly Property TipoEscrituracao_efisc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoEscrituracao_efisc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BuscaReceitaSPED_efisc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BuscaReceitaSPED_efisc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ReceitaValFuturoSPED_efisc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ReceitaValFuturoSPED_efisc", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoArb_efisc() As Parameter
            Get
                ' VarChar with a length of 8.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoArb_efisc", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoCMC_efisc() As Parameter
            Get
                ' VarChar with a length of 15.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoCMC_efisc", SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property NumApiEntrada_efisc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumApiEntrada_efisc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumApiSaida_efisc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumApiSaida_efisc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCreditoSimplesNacional_efisc() As Parameter
            Get
                ' Double columns use the overload that takes an ADO DataTypeEnum and two numeric
                ' arguments, rather than a SqlDbType and one size. The same form appears for the
                ' two minimum-payment columns.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCreditoSimplesNacional_efisc", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property IndObrigatoriedadeECD_efisc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IndObrigatoriedadeECD_efisc", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EnviarEFDReinf_efisc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EnviarEFDReinf_efisc", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicioValidadeReinf_efisc() As Parameter
            Get
                ' The only DateTime parameter. It is paired with the nullable Reinf start-date
                ' column in AddNew and GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicioValidadeReinf_efisc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoAmbienteReinf_efisc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoAmbienteReinf_efisc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContabilizaPagadora_efisc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContabilizaPagadora_efisc", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoContribuinteICMS_efisc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoContribuinteICMS_efisc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumApiEntradaServ_efisc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumApiEntradaServ_efisc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumApiSaidaServ_efisc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumApiSaidaServ_efisc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SerieNFSaidaServ_efisc() As Parameter
            Get
                ' VarChar with a length of 5.
                Return UAUADODBUtil.CriaADODBAParameter("@SerieNFSaidaServ_efisc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CriarDocFiscalProcApuracao_efisc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CriarDocFiscalProcApuracao_efisc", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EspecieDocFiscalProcApuracao_efisc() As Parameter
            Get
                ' VarChar with a length of 2.
                Return UAUADODBUtil.CriaADODBAParameter("@EspecieDocFiscalProcApuracao_efisc", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property GerarGuiaTributoApuracao_efisc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GerarGuiaTributoApuracao_efisc", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelarPagamentoApuracao_efisc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ParcelarPagamentoApuracao_efisc", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeParcelasPgtoApuracao_efisc() As Parameter
            Get
                ' Int is the only 32-bit integer type among these parameters. Every other integer
                ' column uses SmallInt or TinyInt.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeParcelasPgtoApuracao_efisc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorMinimoPgtoApuracao_efisc() As Parameter
            Get
                ' Same DataTypeEnum overload as PorcCreditoSimplesNacional_efisc, with 6 as the
                ' last argument instead of 15.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorMinimoPgtoApuracao_efisc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property SerieNFEntradaServ_efisc() As Parameter
            Get
                ' Declared as Text with a size of 2147483647, which is Int32.MaxValue. This
                ' differs from the VarChar declaration used for SerieNFSaidaServ_efisc.
                Return UAUADODBUtil.CriaADODBAParameter("@SerieNFEntradaServ_efisc", SqlDbType.Text, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property ValorMinimoPgtoRET_efisc() As Parameter
            Get
                ' Same DataTypeEnum overload and arguments as ValorMinimoPgtoApuracao_efisc.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorMinimoPgtoRET_efisc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CalculoICMSDesonerado_efisc() As Parameter
            Get
                ' TinyInt, the same type used by the other small coded columns in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@CalculoICMSDesonerado_efisc", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class 'Fim da classe 'Parameters'.

#Region "Nomenclatura das colunas para criação de consultas dinâmicas"

    <ComClass()>
    Partial Public Class EmpFiscalColumnNames
#Region "Inicio da Classe Zoom EmpFiscalColumnNames"

        ''' <summary>
        ''' Each property returns the exact column name as a string, for building queries by name.
        ''' GetInfoData passes these same literals directly to IsColumnNull, so renaming a column
        ''' means changing both places as well as the Parameters entry.
        ''' </summary>
        Public ReadOnly Property Empresa_efisc() As String
            Get
                Return "Empresa_efisc"
            End Get
        End Property

        Public ReadOnly Property RegTributario_efisc() As String
            Get
                Return "RegTributario_efisc"
            End Get
        End Property

        Public ReadOnly Property IdentificadorSCP_efisc() As String
            Get
                Return "IdentificadorSCP_efisc"
            End Get
        End Property

        Public ReadOnly Property TipoEscrituracao_efisc() As String
            Get
                Return "TipoEscrituracao_efisc"
            End Get
        End Property

        Public ReadOnly Property BuscaReceitaSPED_efisc() As String
            Get
                Return "BuscaReceitaSPED_efisc"
            End Get
        End Property

        Public ReadOnly Property ReceitaValFuturoSPED_efisc() As String
            Get
                Return "ReceitaValFuturoSPED_efisc"
            End Get
        End Property

        Public ReadOnly Property CodigoArb_efisc() As String
            Get
                Return "CodigoArb_efisc"
            End Get
        End Property

        Public ReadOnly Property CodigoCMC_efisc() As String
            Get
                Return "CodigoCMC_efisc"
            End Get
        End Property

        Public ReadOnly Property NumApiEntrada_efisc() As String
            Get
                Return "NumApiEntrada_efisc"
            End Get
        End Property

        Public ReadOnly Property NumApiSaida_efisc() As String
            Get
                Return "NumApiSaida_efisc"
            End Get
        End Property

        Public ReadOnly Property PorcCreditoSimplesNacional_efisc() As String
            Get
                Return "PorcCreditoSimplesNacional_efisc"
            End Get
        End Property

        Public ReadOnly Property IndObrigatoriedadeECD_efisc() As String
            Get
                Return "IndObrigatoriedadeECD_efisc"
            End Get
        End Property

        Public ReadOnly Property EnviarEFDReinf_efisc() As String
            Get
                Return "EnviarEFDReinf_efisc"
            End Get
        End Property

        Public ReadOnly Property DataInicioValidadeReinf_efisc() As String
            Get
                Return "DataInicioValidadeReinf_efisc"
            End Get
        End Property

        Public ReadOnly Property TipoAmbienteReinf_efisc() As String
            Get
                Return "TipoAmbienteReinf_efisc"
            End Get
        End Property

        Public ReadOnly Property ContabilizaPagadora_efisc() As String
            Get
                Return "ContabilizaPagadora_efisc"
            End Get
        End Property

        ''' <summary>
        ''' This column is null-checked in both AddNew and GetInfoData, unlike
        ''' ContabilizaPagadora_efisc just above it.
        ''' </summary>
        Public ReadOnly Property TipoContribuinteICMS_efisc() As String
            Get
                Return "TipoContribuinteICMS_efisc"
            End Get
        End Property

        Public ReadOnly Property NumApiEntradaServ_efisc() As String
            Get
                Return "NumApiEntradaServ_efisc"
            End Get
        End Property

        Public ReadOnly Property NumApiSaidaServ_efisc() As String
            Get
                Return "NumApiSaidaServ_efisc"
            End Get
        End Property

        Public ReadOnly Property SerieNFSaidaServ_efisc() As String
            Get
                Return "SerieNFSaidaServ_efisc"
            End Get
        End Property

        Public ReadOnly Property CriarDocFiscalProcApuracao_efisc() As String
            Get
                Return "CriarDocFiscalProcApuracao_efisc"
            End Get
        End Property

        Public ReadOnly Property EspecieDocFiscalProcApuracao_efisc() As String
            Get
                Return "EspecieDocFiscalProcApuracao_efisc"
            End Get
        End Property

        Public ReadOnly Property GerarGuiaTributoApuracao_efisc() As String
            Get
                Return "GerarGuiaTributoApuracao_efisc"
            End Get
        End Property

        Public ReadOnly Property ParcelarPagamentoApuracao_efisc() As String
            Get
                Return "ParcelarPagamentoApuracao_efisc"
            End Get
        End Property

        Public ReadOnly Property QtdeParcelasPgtoApuracao_efisc() As String
            Get
                Return "QtdeParcelasPgtoApuracao_efisc"
            End Get
        End Property

        Public ReadOnly Property ValorMinimoPgtoApuracao_efisc() As String
            Get
                Return "ValorMinimoPgtoApuracao_efisc"
            End Get
        End Property

        ''' <summary>
        ''' The name string here matches the parameter declared as Text in Parameters.
        ''' </summary>
        Public ReadOnly Property SerieNFEntradaServ_efisc() As String
            Get
                Return "SerieNFEntradaServ_efisc"
            End Get
        End Property

        Public ReadOnly Property ValorMinimoPgtoRET_efisc() As String
            Get
                Return "ValorMinimoPgtoRET_efisc"
            End Get
        End Property

        ''' <summary>
        ''' This is the last column in all three listings: AddNew, GetInfoData and Parameters each
        ''' end with it.
        ''' </summary>
        Public ReadOnly Property CalculoICMSDesonerado_efisc() As String
            Get
                Return "CalculoICMSDesonerado_efisc"
            End Get
        End Property


#End Region 'Fim da Classe Zoom EmpFiscalColumnNames

    End Class

#End Region 'Nomenclatura das colunas

End Class
