' Maps the HistLicencaFunc table to an in-memory recordset entity. Typed and string properties
' read and write the current row, while Insert, Alter and Delete send rows to the database through
' the SqlClientEntity base. Callers usually fill a HistLicencaFuncInfo and pass it to AddNew,
' Insert or Alter, each of which first checks three required columns, and they read the current
' row back with GetInfoData. The five key columns DataCad_HLF, NumCapRH_HLF, NumLF_HLF,
' NumMotL_HLF and Tipo_HLF tie LoadByPrimaryKey, both Delete overloads and GetDeleteCommand
' together. Where, Aggregate and Joins expose builders that register conditions on the entity's
' shared Query object.
Imports Talledex.UAU.Util.Exception
Imports Talledex.UAU.Util.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
''' <summary>
''' 	Classe Base responsável por tratar as regras de negócios referente ao Histórico de licença da FUNCIONARIO.
'''     Herança:  Regras de negócios são implementadas na classe HistLicencaFunc. 
''' </summary>
Public MustInherit Class _HistLicencaFunc
    Inherits SqlClientEntity

    ''' <summary>
    ''' The constructor fixes QuerySource, the table name used by LoadAll, LoadByPrimaryKey, the
    ''' generated INSERT and DELETE text, and every Where and Aggregate parameter. Any of those run
    ''' on an entity whose QuerySource was changed afterwards would address that other name.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "HistLicencaFunc"
    End Sub

#Region "Interface"

    ''' <summary>
    ''' This overload forwards to the base with no validation and no values copied, so the new row's
    ''' columns keep whatever the base gives them; the overload taking a HistLicencaFuncInfo is the
    ''' one that validates and fills columns.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' The statement has no placeholders, so no parameter list is needed and Nothing is passed
        ' to LoadFromSql.
        Dim lstParametros As ListDictionary = Nothing
        ' LoadAll brings every row and column of the table into the entity with no filter,
        ' replacing what LoadFromSql replaces; the Boolean result comes straight from LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' All five key values are required, and a row is loaded only when every one of them matches.
    ''' The Boolean result is the one LoadFromSql returns for the final statement.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal DataCad_HLF As DateTime, ByVal NumCapRH_HLF As Integer, ByVal NumLF_HLF As Int16, ByVal NumMotL_HLF As Integer, ByVal Tipo_HLF As Byte) As Boolean
        Dim lstParametros As New ListDictionary
        Dim strWhere As String = ""
        ' The values are added in the order NumCapRH, NumLF, Tipo, DataCad, NumMotL, which is the
        ' same order GetDeleteCommand appends its key parameters. Each key pairs a Parameters
        ' object, carrying name, type and size, with the value it must bind.
        lstParametros.Add(Parameters.NumCapRH_HLF, NumCapRH_HLF)
        lstParametros.Add(Parameters.NumLF_HLF, NumLF_HLF)
        lstParametros.Add(Parameters.Tipo_HLF, Tipo_HLF)
        lstParametros.Add(Parameters.DataCad_HLF, DataCad_HLF)
        lstParametros.Add(Parameters.NumMotL_HLF, NumMotL_HLF)
        ' CriaDeclaracaoParametros turns the filled list into text placed ahead of the SELECT. The
        ' statement and its parameter text then travel together as one command string, along with
        ' the list itself, to LoadFromSql.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
        ' strWhere is still empty at this point, so strSQL ends with "WHERE " and the key
        ' condition is only appended in the LoadFromSql call below. Moving this line after the
        ' next one would put the condition into the text twice.
        strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' GetWherePrimaryKey supplies the key condition text from the base class. It is appended
        ' exactly once, in the return statement.
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSQL & strWhere, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Valida os dados antes de inserir
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistLicencaFuncInfo As HistLicencaFuncInfo)
        Try
            ' ValidaDados is the single validation entry point called by AddNew, Insert and Alter,
            ' and it runs only the not-null check. The Try/Catch uses a bare Throw, so the
            ' original exception and its stack trace reach the caller unchanged.
            ValidaDadosNotNull(objHistLicencaFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal DataCad_HLF As DateTime, ByVal NumCapRH_HLF As Integer, ByVal NumLF_HLF As Int16, ByVal NumMotL_HLF As Integer, ByVal Tipo_HLF As Byte)
    End Sub
    ''' <summary>
    ''' Valida os campos DataCad_HLF,DataIni_HLF,UsrCad_HLF 
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objHistLicencaFuncInfo As HistLicencaFuncInfo)
        ' CamposInvalidos collects every failing column name, each followed by a comma, so one
        ' exception reports all missing fields instead of stopping at the first. For example, with
        ' both dates unset and UsrCad_HLF Nothing, it ends as
        ' "DataCad_HLF,DataIni_HLF,UsrCad_HLF,".
        Dim CamposInvalidos As String = ""
        Try
            ' Both date columns are compared with the same date literal written as text. A
            ' DateTime that equals it is treated as not supplied, and only these two of the six
            ' date columns are checked.
            If objHistLicencaFuncInfo.DataCad_HLF = "#12:00:00 AM#" Then
                CamposInvalidos = CamposInvalidos & "DataCad_HLF" & ","
            End If
            If objHistLicencaFuncInfo.DataIni_HLF = "#12:00:00 AM#" Then
                CamposInvalidos = CamposInvalidos & "DataIni_HLF" & ","
            End If
            ' UsrCad_HLF is tested for Nothing only, so an empty string passes this check even
            ' though the s_UsrCad_HLF setter would store that same empty string as null.
            If objHistLicencaFuncInfo.UsrCad_HLF Is Nothing Then
                CamposInvalidos = CamposInvalidos & "UsrCad_HLF" & ","
            End If
            ' The exception is raised only when at least one name was collected, and the
            ' comma-separated list is passed as its second argument. When all three columns are
            ' present, the method returns without any effect.
            If Not CamposInvalidos = "" Then
                Throw New ExceptionValoresInvalidos("", CamposInvalidos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Cria um novo histórico de licença da FUNCIONARIO na memória com os valores de HistLicencaFuncInfo.
    ''' </summary>
    ''' <param name="objHistLicencaFuncInfo">Objeto contendo os novos valores</param>
    ''' <exception cref="Talledex.UAU.Util.Exception.ExceptionValoresInvalidos">Dispara quando encontra um valor não definido.</exception>
    ''' <exception cref="UAUADODB.Exceptions.AdoException">Dispara quando encontra um erro no banco de dados.</exception>
    Public Overloads Sub AddNew(ByVal objHistLicencaFuncInfo As HistLicencaFuncInfo)
        Try
            ' Validation runs before any row is added or moved to, so a HistLicencaFuncInfo that
            ' fails the check leaves the recordset and its cursor exactly as they were.
            ValidaDados(objHistLicencaFuncInfo)
            ' Comparing RowCount with Nothing is a comparison with zero. With rows loaded,
            ' FindByPrimaryKey looks for a row with the same five key values, and a new row is
            ' added only when none is found. Otherwise the assignments below overwrite the found
            ' row. For example, with three rows loaded and a key matching the second row, that row
            ' is updated and RowCount stays at three.
            If Not RowCount = Nothing Then
                FindByPrimaryKey(objHistLicencaFuncInfo)
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to search, so a row is always added in this
                ' branch.
                MyBase.AddNew()
            End If
            'PARAMETER: @NumCapRH_HLF ---------------------------------------------------------------
            NumCapRH_HLF = objHistLicencaFuncInfo.NumCapRH_HLF
            'PARAMETER: @NumLF_HLF ---------------------------------------------------------------
            NumLF_HLF = objHistLicencaFuncInfo.NumLF_HLF
            'PARAMETER: @Tipo_HLF ---------------------------------------------------------------
            Tipo_HLF = objHistLicencaFuncInfo.Tipo_HLF
            'PARAMETER: @DataCad_HLF ---------------------------------------------------------------
            DataCad_HLF = objHistLicencaFuncInfo.DataCad_HLF
            'PARAMETER: @DataIni_HLF ---------------------------------------------------------------
            DataIni_HLF = objHistLicencaFuncInfo.DataIni_HLF
            ' Each optional column follows the same rule: if the Info object marks it null, the
            ' row's column is set null, otherwise the value is copied. Setting null explicitly
            ' matters when AddNew lands on an existing row, because skipping the column would
            ' leave that row's old value in place.
            If objHistLicencaFuncInfo.IsColumnNull(objHistLicencaFuncInfo.ColumnNames.DataRet_HLF) Then
                'CASO A VARIÁVEL TENHA SIDO SETADA NULA O CAMPO DEVERÁ SER NULO NO BANCO TAMBÉM
                SetColumnNull(objHistLicencaFuncInfo.ColumnNames.DataRet_HLF)
            Else
                'PARAMETER: @DataRet_HLF ---------------------------------------------------------------
                DataRet_HLF = objHistLicencaFuncInfo.DataRet_HLF
            End If
            If objHistLicencaFuncInfo.IsColumnNull(objHistLicencaFuncInfo.ColumnNames.Observacao_HLF) Then
                'CASO A VARIÁVEL TENHA SIDO SETADA NULA O CAMPO DEVERÁ SER NULO NO BANCO TAMBÉM
                SetColumnNull(objHistLicencaFuncInfo.ColumnNames.Observacao_HLF)
            Else
                'PARAMETER: @Observacao_HLF ---------------------------------------------------------------
                Observacao_HLF = objHistLicencaFuncInfo.Observacao_HLF
            End If
            'PARAMETER: @UsrCad_HLF ---------------------------------------------------------------
            UsrCad_HLF = objHistLicencaFuncInfo.UsrCad_HLF
            ' The key columns, DataIni_HLF and UsrCad_HLF are copied without a null test, which is
            ' consistent with ValidaDados having already required both dates and the user. The
            ' remaining columns all pass through IsColumnNull.
            If objHistLicencaFuncInfo.IsColumnNull(objHistLicencaFuncInfo.ColumnNames.TipoAcidente_HLF) Then
                'CASO A VARIÁVEL TENHA SIDO SETADA NULA O CAMPO DEVERÁ SER NULO NO BANCO TAMBÉM
                SetColumnNull(objHistLicencaFuncInfo.ColumnNames.TipoAcidente_HLF)
            Else
                'PARAMETER: @TipoAcidente_HLF ---------------------------------------------------------------
                TipoAcidente_HLF = objHistLicencaFuncInfo.TipoAcidente_HLF
            End If
            If objHistLicencaFuncInfo.IsColumnNull(objHistLicencaFuncInfo.ColumnNames.QtdeDiasAfast_HLF) Then
                'CASO A VARIÁVEL TENHA SIDO SETADA NULA O CAMPO DEVERÁ SER NULO NO BANCO TAMBÉM
                SetColumnNull(objHistLicencaFuncInfo.ColumnNames.QtdeDiasAfast_HLF)
            Else
                'PARAMETER: @QtdeDiasAfast_HLF ---------------------------------------------------------------
                QtdeDiasAfast_HLF = objHistLicencaFuncInfo.QtdeDiasAfast_HLF
            End If
            If objHistLicencaFuncInfo.IsColumnNull(objHistLicencaFuncInfo.ColumnNames.CodCID_HLF) Then
                'CASO A VARIÁVEL TENHA SIDO SETADA NULA O CAMPO DEVERÁ SER NULO NO BANCO TAMBÉM
                SetColumnNull(objHistLicencaFuncInfo.ColumnNames.CodCID_HLF)
            Else
                'PARAMETER: @CodCID_HLF ---------------------------------------------------------------
                CodCID_HLF = objHistLicencaFuncInfo.CodCID_HLF
            End If
            If objHistLicencaFuncInfo.IsColumnNull(objHistLicencaFuncInfo.ColumnNames.TipoCesSind_HLF) Then
                'CASO A VARIÁVEL TENHA SIDO SETADA NULA O CAMPO DEVERÁ SER NULO NO BANCO TAMBÉM
                SetColumnNull(objHistLicencaFuncInfo.ColumnNames.TipoCesSind_HLF)
            Else
                'PARAMETER: @TipoCesSind_HLF ---------------------------------------------------------------
                TipoCesSind_HLF = objHistLicencaFuncInfo.TipoCesSind_HLF
            End If
            ' The value copied here reaches the database through the CnpjCesSind_HLF parameter,
            ' which is declared as VarChar with size 14.
            If objHistLicencaFuncInfo.IsColumnNull(objHistLicencaFuncInfo.ColumnNames.CnpjCesSind_HLF) Then
                'CASO A VARIÁVEL TENHA SIDO SETADA NULA O CAMPO DEVERÁ SER NULO NO BANCO TAMBÉM
                SetColumnNull(objHistLicencaFuncInfo.ColumnNames.CnpjCesSind_HLF)
            Else
                'PARAMETER: @CnpjCesSind_HLF ---------------------------------------------------------------
                CnpjCesSind_HLF = objHistLicencaFuncInfo.CnpjCesSind_HLF
            End If
            If objHistLicencaFuncInfo.IsColumnNull(objHistLicencaFuncInfo.ColumnNames.InfOnusRemun_HLF) Then
                'CASO A VARIÁVEL TENHA SIDO SETADA NULA O CAMPO DEVERÁ SER NULO NO BANCO TAMBÉM
                SetColumnNull(objHistLicencaFuncInfo.ColumnNames.InfOnusRemun_HLF)
            Else
                'PARAMETER: @InfOnusRemun_HLF ---------------------------------------------------------------
                InfOnusRemun_HLF = objHistLicencaFuncInfo.InfOnusRemun_HLF
            End If
            If objHistLicencaFuncInfo.IsColumnNull(objHistLicencaFuncInfo.ColumnNames.IndEfRetroativo_HLF) Then
                'CASO A VARIÁVEL TENHA SIDO SETADA NULA O CAMPO DEVERÁ SER NULO NO BANCO TAMBÉM
                SetColumnNull(objHistLicencaFuncInfo.ColumnNames.IndEfRetroativo_HLF)
            Else
                'PARAMETER: @IndEfRetroativo_HLF ---------------------------------------------------------------
                IndEfRetroativo_HLF = objHistLicencaFuncInfo.IndEfRetroativo_HLF
            End If
            If objHistLicencaFuncInfo.IsColumnNull(objHistLicencaFuncInfo.ColumnNames.InicioEstab_HLF) Then
                'CASO A VARIÁVEL TENHA SIDO SETADA NULA O CAMPO DEVERÁ SER NULO NO BANCO TAMBÉM
                SetColumnNull(objHistLicencaFuncInfo.ColumnNames.InicioEstab_HLF)
            Else
                'PARAMETER: @InicioEstab_HLF ---------------------------------------------------------------
                InicioEstab_HLF = objHistLicencaFuncInfo.InicioEstab_HLF
            End If
            If objHistLicencaFuncInfo.IsColumnNull(objHistLicencaFuncInfo.ColumnNames.TerminoEstab_HLF) Then
                'CASO A VARIÁVEL TENHA SIDO SETADA NULA O CAMPO DEVERÁ SER NULO NO BANCO TAMBÉM
                SetColumnNull(objHistLicencaFuncInfo.ColumnNames.TerminoEstab_HLF)
            Else
                'PARAMETER: @TerminoEstab_HLF ---------------------------------------------------------------
                TerminoEstab_HLF = objHistLicencaFuncInfo.TerminoEstab_HLF
            End If
            ' NumMotL_HLF, the fifth key column, is copied after all the optional columns. No key
            ' column is ever set null by this method.
            If objHistLicencaFuncInfo.IsColumnNull(objHistLicencaFuncInfo.ColumnNames.DataAltMot_HLF) Then
                'CASO A VARIÁVEL TENHA SIDO SETADA NULA O CAMPO DEVERÁ SER NULO NO BANCO TAMBÉM
                SetColumnNull(objHistLicencaFuncInfo.ColumnNames.DataAltMot_HLF)
            Else
                'PARAMETER: @DataAltMot_HLF ---------------------------------------------------------------
                DataAltMot_HLF = objHistLicencaFuncInfo.DataAltMot_HLF
            End If
            'PARAMETER: @NumMotL_HLF ---------------------------------------------------------------
            NumMotL_HLF = objHistLicencaFuncInfo.NumMotL_HLF
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Executa o comando INSERT no banco de dados
    ''' </summary>
    Public Sub Insert(ByVal objHistLicencaFuncInfo As HistLicencaFuncInfo)
        Try
            ' Insert applies the same three-column check as AddNew and then hands the whole Info
            ' object to the base Insert. This class's contribution to the statement is the INSERT
            ' text built in GetInsertCommand.
            ValidaDados(objHistLicencaFuncInfo)
            MyBase.Insert(objHistLicencaFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Executa o comando UPDATE no banco de dados
    ''' </summary>
    Public Sub Alter(ByVal objHistLicencaFuncInfo As HistLicencaFuncInfo)
        Try
            ' Alter validates in the same way as Insert before handing the Info object to the base
            ' Alter. This class supplies the UPDATE command through GetUpdateCommand.
            ValidaDados(objHistLicencaFuncInfo)
            MyBase.Alter(objHistLicencaFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Apaga um histórico de licença da FUNCIONARIO da memória e no banco de dados de acordo com o valor dos parâmetros.
    ''' </summary>
    ''' <param name="DataCad_HLF">Valor utilizado para localizar o histórico de licença da FUNCIONARIO a ser removido.</param>
    ''' <param name="NumCapRH_HLF">Valor utilizado para localizar o histórico de licença da FUNCIONARIO a ser removido.</param>
    ''' <param name="NumLF_HLF">Valor utilizado para localizar o histórico de licença da FUNCIONARIO a ser removido.</param>
    ''' <param name="NumMotL_HLF">Valor utilizado para localizar o histórico de licença da FUNCIONARIO a ser removido.</param>
    ''' <param name="Tipo_HLF">Valor utilizado para localizar o histórico de licença da FUNCIONARIO a ser removido.</param>
    ''' <exception cref="UAUADODB.Exceptions.AdoException">Dispara quando encontra um erro no banco de dados.</exception>
    ''' <exception cref="System.Exception">Dispara quando encontra um valor inválido.</exception>
    Public Sub Delete(ByVal DataCad_HLF As DateTime, ByVal NumCapRH_HLF As Integer, ByVal NumLF_HLF As Int16, ByVal NumMotL_HLF As Integer, ByVal Tipo_HLF As Byte)
        Try
            ValidaDELETE(DataCad_HLF, NumCapRH_HLF, NumLF_HLF, NumMotL_HLF, Tipo_HLF)
            ' The five key values are packed into a fresh Info object and passed to the other
            ' overload, so both Delete paths share one sequence of steps. The non-key columns of
            ' that object are left as a new object has them.
            Dim objHistLicencaFuncInfo As New HistLicencaFuncInfo
            objHistLicencaFuncInfo.NumCapRH_HLF = NumCapRH_HLF
            objHistLicencaFuncInfo.NumLF_HLF = NumLF_HLF
            objHistLicencaFuncInfo.Tipo_HLF = Tipo_HLF
            objHistLicencaFuncInfo.DataCad_HLF = DataCad_HLF
            objHistLicencaFuncInfo.NumMotL_HLF = NumMotL_HLF
            Delete(objHistLicencaFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Apaga um histórico de licença da FUNCIONARIO da memória e no banco de dados de acordo com o valor das Chaves Primárias existentes no objeto HistLicencaFuncInfo.
    ''' </summary>
    ''' <param name="objHistLicencaFuncInfo">Objeto preenchido com a Chave Primária.</param>
    ''' <exception cref="UAUADODB.Exceptions.AdoException">Dispara quando encontra um erro no banco de dados.</exception>
    ''' <exception cref="System.Exception">Dispara quando encontra um valor inválido.</exception>
    Public Sub Delete(ByVal objHistLicencaFuncInfo As HistLicencaFuncInfo)
        Dim objHistLicencaFunc As New HistLicencaFunc
        Try
            ValidaDELETE(objHistLicencaFuncInfo.DataCad_HLF, objHistLicencaFuncInfo.NumCapRH_HLF, objHistLicencaFuncInfo.NumLF_HLF, objHistLicencaFuncInfo.NumMotL_HLF, objHistLicencaFuncInfo.Tipo_HLF)
            ' The database delete runs first. If it throws, the Catch rethrows before the
            ' in-memory rows are touched, so the recordset still shows the row that could not be
            ' removed.
            MyBase.Delete(objHistLicencaFuncInfo)
            ' The in-memory copy is synchronised only when rows are loaded; with RowCount at zero
            ' there is no row to find.
            If Not RowCount = Nothing Then
                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro enclose the search, so what
                ' they save is restored after FindByPrimaryKey has moved the view. The restore
                ' runs whether or not a matching row was found.
                ArmazenarPosicaoEFiltro()
                ' The search uses a separate Info object that carries only the five key values,
                ' built from the argument.
                Dim objHistLicencaFuncInfoTemp As New HistLicencaFuncInfo
                objHistLicencaFuncInfoTemp.NumCapRH_HLF = objHistLicencaFuncInfo.NumCapRH_HLF
                objHistLicencaFuncInfoTemp.NumLF_HLF = objHistLicencaFuncInfo.NumLF_HLF
                objHistLicencaFuncInfoTemp.Tipo_HLF = objHistLicencaFuncInfo.Tipo_HLF
                objHistLicencaFuncInfoTemp.DataCad_HLF = objHistLicencaFuncInfo.DataCad_HLF
                objHistLicencaFuncInfoTemp.NumMotL_HLF = objHistLicencaFuncInfo.NumMotL_HLF
                FindByPrimaryKey(objHistLicencaFuncInfoTemp)
                ' When the row exists in memory, only the current record is deleted and its change
                ' is accepted at once. Both calls use adAffectCurrent, so no other pending change
                ' in the recordset is touched.
                If Not DefaultView.EOF Then
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Carrega uma coleção do tipo Info com o histórico de licença da FUNCIONARIO da posição atual.
    ''' </summary>
    ''' <returns>Retorna uma coleção do tipo Info contendo histórico de licença da FUNCIONARIO</returns>
    Public Function GetInfoData() As HistLicencaFuncInfo
        Dim objHistLicencaFuncInfo As New HistLicencaFuncInfo
        ' EOF or BOF is true when there is no current row. In that case an object with
        ' nothing copied into it is returned instead of reading fields from a missing row.
        If Not (DefaultView.EOF = True OrElse DefaultView.BOF = True) Then
            ' The key columns, DataIni_HLF and UsrCad_HLF are copied with no null check. Each
            ' optional column is copied only when the current row holds a value, so a null column
            ' leaves the Info object's column as a new object has it.
            objHistLicencaFuncInfo.NumCapRH_HLF = Me.NumCapRH_HLF
            objHistLicencaFuncInfo.NumLF_HLF = Me.NumLF_HLF
            objHistLicencaFuncInfo.Tipo_HLF = Me.Tipo_HLF
            objHistLicencaFuncInfo.DataCad_HLF = Me.DataCad_HLF
            objHistLicencaFuncInfo.DataIni_HLF = Me.DataIni_HLF
            If Not IsColumnNull(ColumnNames.DataRet_HLF) Then
                objHistLicencaFuncInfo.DataRet_HLF = Me.DataRet_HLF
            End If
            If Not IsColumnNull(ColumnNames.Observacao_HLF) Then
                objHistLicencaFuncInfo.Observacao_HLF = Me.Observacao_HLF
            End If
            objHistLicencaFuncInfo.UsrCad_HLF = Me.UsrCad_HLF
            If Not IsColumnNull(ColumnNames.TipoAcidente_HLF) Then
                objHistLicencaFuncInfo.TipoAcidente_HLF = Me.TipoAcidente_HLF
            End If
            If Not IsColumnNull(ColumnNames.QtdeDiasAfast_HLF) Then
                objHistLicencaFuncInfo.QtdeDiasAfast_HLF = Me.QtdeDiasAfast_HLF
            End If
            If Not IsColumnNull(ColumnNames.CodCID_HLF) Then
                objHistLicencaFuncInfo.CodCID_HLF = Me.CodCID_HLF
            End If
            If Not IsColumnNull(ColumnNames.TipoCesSind_HLF) Then
                objHistLicencaFuncInfo.TipoCesSind_HLF = Me.TipoCesSind_HLF
            End If
            If Not IsColumnNull(ColumnNames.CnpjCesSind_HLF) Then
                objHistLicencaFuncInfo.CnpjCesSind_HLF = Me.CnpjCesSind_HLF
            End If
            If Not IsColumnNull(ColumnNames.InfOnusRemun_HLF) Then
                objHistLicencaFuncInfo.InfOnusRemun_HLF = Me.InfOnusRemun_HLF
            End If
            If Not IsColumnNull(ColumnNames.IndEfRetroativo_HLF) Then
                objHistLicencaFuncInfo.IndEfRetroativo_HLF = Me.IndEfRetroativo_HLF
            End If
            If Not IsColumnNull(ColumnNames.InicioEstab_HLF) Then
                objHistLicencaFuncInfo.InicioEstab_HLF = Me.InicioEstab_HLF
            End If
            If Not IsColumnNull(ColumnNames.TerminoEstab_HLF) Then
                objHistLicencaFuncInfo.TerminoEstab_HLF = Me.TerminoEstab_HLF
            End If
            If Not IsColumnNull(ColumnNames.DataAltMot_HLF) Then
                objHistLicencaFuncInfo.DataAltMot_HLF = Me.DataAltMot_HLF
            End If
            objHistLicencaFuncInfo.NumMotL_HLF = Me.NumMotL_HLF
        End If
        Return objHistLicencaFuncInfo
    End Function

#End Region


#Region "Propriedades dos Campos"

    ''' <summary>
    ''' Parameters supplies one ADODB parameter per column, with the SQL type and size that the
    ''' commands and key lookups bind. Each property read calls CriaADODBAParameter again rather
    ''' than returning a field of this class.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property NumCapRH_HLF() As UAUADODB.Parameter
            Get
                ' Fixed-size types pass size 0, and only the VarChar columns pass a length. The
                ' parameter name is the column name prefixed with "@", which GetInsertCommand
                ' relies on when it strips the "@" off again.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_HLF", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumLF_HLF() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Int16 type of the NumLF_HLF property and of the NumLF_HLF
                ' argument of LoadByPrimaryKey and Delete.
                Return UAUADODBUtil.CriaADODBAParameter("@NumLF_HLF", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Tipo_HLF() As UAUADODB.Parameter
            Get
                ' TinyInt columns pair with the Byte properties Tipo_HLF, TipoAcidente_HLF,
                ' TipoCesSind_HLF and InfOnusRemun_HLF, so values above 255 cannot be assigned
                ' through the typed properties.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_HLF", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_HLF() As UAUADODB.Parameter
            Get
                ' DateTime is used for all six date columns: DataCad_HLF, DataIni_HLF,
                ' DataRet_HLF, InicioEstab_HLF, TerminoEstab_HLF and DataAltMot_HLF.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_HLF", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataIni_HLF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataIni_HLF", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataRet_HLF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataRet_HLF", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Observacao_HLF() As UAUADODB.Parameter
            Get
                ' Observacao_HLF is the widest text column at 500 characters. The other VarChar
                ' sizes are 8 for UsrCad_HLF, 5 for CodCID_HLF and 14 for CnpjCesSind_HLF.
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_HLF", SqlDbType.VarChar, 500)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_HLF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_HLF", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property TipoAcidente_HLF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoAcidente_HLF", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property QtdeDiasAfast_HLF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeDiasAfast_HLF", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodCID_HLF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCID_HLF", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property TipoCesSind_HLF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCesSind_HLF", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CnpjCesSind_HLF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CnpjCesSind_HLF", SqlDbType.VarChar, 14)
            End Get
        End Property
        Public Shared ReadOnly Property InfOnusRemun_HLF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InfOnusRemun_HLF", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property IndEfRetroativo_HLF() As UAUADODB.Parameter
            Get
                ' Bit pairs with IndEfRetroativo_HLF, the only Boolean property in the entity.
                Return UAUADODBUtil.CriaADODBAParameter("@IndEfRetroativo_HLF", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property InicioEstab_HLF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InicioEstab_HLF", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TerminoEstab_HLF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TerminoEstab_HLF", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataAltMot_HLF() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAltMot_HLF", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumMotL_HLF() As UAUADODB.Parameter
            Get
                ' NumMotL_HLF is appended last by CreateParameters, so it is also the last column
                ' and the last "?" in the INSERT text.
                Return UAUADODBUtil.CriaADODBAParameter("@NumMotL_HLF", SqlDbType.Int, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' HistLicencaFuncColumnNames returns the same names as read-only instance properties under
    ''' ComClass. COM clients reach members through instances and cannot read the Const fields of
    ''' ColumnNames, which is in any case marked ComVisible(False).
    ''' </summary>
    <ComClass()> Public Class HistLicencaFuncColumnNames
			''' <summary>
			''' Each property returns the same literal as the matching Const in ColumnNames, so a
			''' renamed column must be changed in both places.
			''' </summary>
			Public ReadOnly Property NumCapRH_HLF() As String
				Get
						Return "NumCapRH_HLF"
				End Get
			End Property
			Public ReadOnly Property NumLF_HLF() As String
				Get
						Return "NumLF_HLF"
				End Get
			End Property
			Public ReadOnly Property Tipo_HLF() As String
				Get
						Return "Tipo_HLF"
				End Get
			End Property
			Public ReadOnly Property DataCad_HLF() As String
				Get
						Return "DataCad_HLF"
				End Get
			End Property
			Public ReadOnly Property DataIni_HLF() As String
				Get
						Return "DataIni_HLF"
				End Get
			End Property
			Public ReadOnly Property DataRet_HLF() As String
				Get
						Return "DataRet_HLF"
				End Get
			End Property
			Public ReadOnly Property Observacao_HLF() As String
				Get
						Return "Observacao_HLF"
				End Get
			End Property
			Public ReadOnly Property UsrCad_HLF() As String
				Get
						Return "UsrCad_HLF"
				End Get
			End Property
			Public ReadOnly Property TipoAcidente_HLF() As String
				Get
						Return "TipoAcidente_HLF"
				End Get
			End Property
			Public ReadOnly Property QtdeDiasAfast_HLF() As String
				Get
						Return "QtdeDiasAfast_HLF"
				End Get
			End Property
			Public ReadOnly Property CodCID_HLF() As String
				Get
						Return "CodCID_HLF"
				End Get
			End Property
			Public ReadOnly Property TipoCesSind_HLF() As String
				Get
						Return "TipoCesSind_HLF"
				End Get
			End Property
			Public ReadOnly Property CnpjCesSind_HLF() As String
				Get
						Return "CnpjCesSind_HLF"
				End Get
			End Property
			Public ReadOnly Property InfOnusRemun_HLF() As String
				Get
						Return "InfOnusRemun_HLF"
				End Get
			End Property
			Public ReadOnly Property IndEfRetroativo_HLF() As String
				Get
						Return "IndEfRetroativo_HLF"
				End Get
			End Property
			Public ReadOnly Property InicioEstab_HLF() As String
				Get
						Return "InicioEstab_HLF"
				End Get
			End Property
			Public ReadOnly Property TerminoEstab_HLF() As String
				Get
						Return "TerminoEstab_HLF"
				End Get
			End Property
			Public ReadOnly Property DataAltMot_HLF() As String
				Get
						Return "DataAltMot_HLF"
				End Get
			End Property
			Public ReadOnly Property NumMotL_HLF() As String
				Get
						Return "NumMotL_HLF"
				End Get
			End Property
	End Class

    Private objColumnNamesCOM As HistLicencaFuncColumnNames

    ''' <summary>
    ''' The names object is created on the first call and the same instance is returned afterwards.
    ''' Because ColumnNamesCOM is a Function rather than a property, COM clients call it as a
    ''' method.
    ''' </summary>
    Public Function ColumnNamesCOM() As HistLicencaFuncColumnNames
        If objColumnNamesCOM Is Nothing Then
            objColumnNamesCOM = New HistLicencaFuncColumnNames
        End If
        Return objColumnNamesCOM
    End Function

    ''' <summary>
    ''' ColumnNames holds the column names as constants for .NET code, and IsColumnNull and
    ''' SetColumnNull are called with these strings throughout. Each value must match a table column
    ''' and the matching Parameters name without its "@".
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const NumCapRH_HLF As String = "NumCapRH_HLF"
        Public Const NumLF_HLF As String = "NumLF_HLF"
        Public Const Tipo_HLF As String = "Tipo_HLF"
        Public Const DataCad_HLF As String = "DataCad_HLF"
        Public Const DataIni_HLF As String = "DataIni_HLF"
        Public Const DataRet_HLF As String = "DataRet_HLF"
        Public Const Observacao_HLF As String = "Observacao_HLF"
        Public Const UsrCad_HLF As String = "UsrCad_HLF"
        Public Const TipoAcidente_HLF As String = "TipoAcidente_HLF"
        Public Const QtdeDiasAfast_HLF As String = "QtdeDiasAfast_HLF"
        Public Const CodCID_HLF As String = "CodCID_HLF"
        Public Const TipoCesSind_HLF As String = "TipoCesSind_HLF"
        Public Const CnpjCesSind_HLF As String = "CnpjCesSind_HLF"
        Public Const InfOnusRemun_HLF As String = "InfOnusRemun_HLF"
        Public Const IndEfRetroativo_HLF As String = "IndEfRetroativo_HLF"
        Public Const InicioEstab_HLF As String = "InicioEstab_HLF"
        Public Const TerminoEstab_HLF As String = "TerminoEstab_HLF"
        Public Const DataAltMot_HLF As String = "DataAltMot_HLF"
        Public Const NumMotL_HLF As String = "NumMotL_HLF"
    End Class

    ''' <summary>
    ''' MyFields holds one UAUADODB.Field slot per column. Every typed property passes its slot to
    ''' GetField together with the column name, so that name must match the column spelling used
    ''' everywhere else.
    ''' </summary>
    Private Class MyFields
        Public Property NumCapRH_HLF As UAUADODB.Field
        Public Property NumLF_HLF As UAUADODB.Field
        Public Property Tipo_HLF As UAUADODB.Field
        Public Property DataCad_HLF As UAUADODB.Field
        Public Property DataIni_HLF As UAUADODB.Field
        Public Property DataRet_HLF As UAUADODB.Field
        Public Property Observacao_HLF As UAUADODB.Field
        Public Property UsrCad_HLF As UAUADODB.Field
        Public Property TipoAcidente_HLF As UAUADODB.Field
        Public Property QtdeDiasAfast_HLF As UAUADODB.Field
        Public Property CodCID_HLF As UAUADODB.Field
        Public Property TipoCesSind_HLF As UAUADODB.Field
        Public Property CnpjCesSind_HLF As UAUADODB.Field
        Public Property InfOnusRemun_HLF As UAUADODB.Field
        Public Property IndEfRetroativo_HLF As UAUADODB.Field
        Public Property InicioEstab_HLF As UAUADODB.Field
        Public Property TerminoEstab_HLF As UAUADODB.Field
        Public Property DataAltMot_HLF As UAUADODB.Field
        Public Property NumMotL_HLF As UAUADODB.Field
    End Class

    ''' <summary>
    ''' A single MyFields instance is created with the entity and shared by every typed property.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Typed properties read and write the current row through base accessors chosen by the
    ''' column's type. Int maps to Integer, SmallInt to Int16, TinyInt to Byte and Bit to Boolean,
    ''' while date and text columns use DateTime and String. Unlike the s_ properties, these getters
    ''' do not test IsColumnNull first.
    ''' </summary>
    Public Overridable Property NumCapRH_HLF() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_HLF, "NumCapRH_HLF"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_HLF, "NumCapRH_HLF"), value)
        End Set
    End Property
    Public Overridable Property NumLF_HLF() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumLF_HLF, "NumLF_HLF"))
        End Get
        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.NumLF_HLF, "NumLF_HLF"), value)
        End Set
    End Property
    Public Overridable Property Tipo_HLF() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_HLF, "Tipo_HLF"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_HLF, "Tipo_HLF"), value)
        End Set
    End Property
    ''' <summary>
    ''' DataCad_HLF is both a key column and one of the dates that ValidaDadosNotNull requires, so
    ''' AddNew searches with the value written here.
    ''' </summary>
    Public Overridable Property DataCad_HLF() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_HLF, "DataCad_HLF"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_HLF, "DataCad_HLF"), value)
        End Set
    End Property
    Public Overridable Property DataIni_HLF() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataIni_HLF, "DataIni_HLF"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataIni_HLF, "DataIni_HLF"), value)
        End Set
    End Property
    Public Overridable Property DataRet_HLF() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataRet_HLF, "DataRet_HLF"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataRet_HLF, "DataRet_HLF"), value)
        End Set
    End Property
    Public Overridable Property Observacao_HLF() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Observacao_HLF, "Observacao_HLF"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Observacao_HLF, "Observacao_HLF"), value)
        End Set
    End Property
    ''' <summary>
    ''' The setter accepts Nothing. ValidaDadosNotNull checks only the Info object handed to AddNew,
    ''' Insert or Alter, not this property.
    ''' </summary>
    Public Overridable Property UsrCad_HLF() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_HLF, "UsrCad_HLF"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_HLF, "UsrCad_HLF"), value)
        End Set
    End Property
    Public Overridable Property TipoAcidente_HLF() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoAcidente_HLF, "TipoAcidente_HLF"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoAcidente_HLF, "TipoAcidente_HLF"), value)
        End Set
    End Property
    Public Overridable Property QtdeDiasAfast_HLF() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.QtdeDiasAfast_HLF, "QtdeDiasAfast_HLF"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.QtdeDiasAfast_HLF, "QtdeDiasAfast_HLF"), value)
        End Set
    End Property
    Public Overridable Property CodCID_HLF() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodCID_HLF, "CodCID_HLF"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CodCID_HLF, "CodCID_HLF"), value)
        End Set
    End Property
    Public Overridable Property TipoCesSind_HLF() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoCesSind_HLF, "TipoCesSind_HLF"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoCesSind_HLF, "TipoCesSind_HLF"), value)
        End Set
    End Property
    Public Overridable Property CnpjCesSind_HLF() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CnpjCesSind_HLF, "CnpjCesSind_HLF"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CnpjCesSind_HLF, "CnpjCesSind_HLF"), value)
        End Set
    End Property
    Public Overridable Property InfOnusRemun_HLF() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.InfOnusRemun_HLF, "InfOnusRemun_HLF"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.InfOnusRemun_HLF, "InfOnusRemun_HLF"), value)
        End Set
    End Property
    ''' <summary>
    ''' GetBoolean and SetBoolean serve only this column, the single Bit in the table.
    ''' </summary>
    Public Overridable Property IndEfRetroativo_HLF() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.IndEfRetroativo_HLF, "IndEfRetroativo_HLF"))
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.IndEfRetroativo_HLF, "IndEfRetroativo_HLF"), value)
        End Set
    End Property
    Public Overridable Property InicioEstab_HLF() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.InicioEstab_HLF, "InicioEstab_HLF"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.InicioEstab_HLF, "InicioEstab_HLF"), value)
        End Set
    End Property
    Public Overridable Property TerminoEstab_HLF() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.TerminoEstab_HLF, "TerminoEstab_HLF"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.TerminoEstab_HLF, "TerminoEstab_HLF"), value)
        End Set
    End Property
    Public Overridable Property DataAltMot_HLF() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAltMot_HLF, "DataAltMot_HLF"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAltMot_HLF, "DataAltMot_HLF"), value)
        End Set
    End Property
    ''' <summary>
    ''' NumMotL_HLF is declared last but belongs to the five-column key. Changing it on a loaded row
    ''' changes the key that AddNew and Delete later search for.
    ''' </summary>
    Public Overridable Property NumMotL_HLF() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumMotL_HLF, "NumMotL_HLF"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumMotL_HLF, "NumMotL_HLF"), value)
        End Set
    End Property
#End Region


#Region "Propriedades Virtuais"

    ''' <summary>
    ''' The s_ properties give a string view of each column, with an empty string meaning null in
    ''' both directions. For example, assigning "" to s_NumCapRH_HLF sets the column null and
    ''' reading it back gives String.Empty. Assigning "42" goes through SetIntegerAsString and then
    ''' the typed setter.
    ''' </summary>
    Public Overridable Property s_NumCapRH_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCapRH_HLF) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_HLF, "NumCapRH_HLF"))
            End If
        End Get
        Set(ByVal value As String)
            ' In Visual Basic, "=" treats Nothing as equal to an empty string, so assigning
            ' Nothing also sets the column null.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumCapRH_HLF)
            Else
                ' The converted value is assigned through Me.NumCapRH_HLF, so an override of the
                ' Overridable typed property also sees string input.
                Me.NumCapRH_HLF = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumLF_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumLF_HLF) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumLF_HLF, "NumLF_HLF"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumLF_HLF)
            Else
                ' SetShortAsString produces the Int16 that the NumLF_HLF property expects,
                ' matching its SmallInt parameter.
                Me.NumLF_HLF = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_HLF) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_HLF, "Tipo_HLF"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_HLF)
            Else
                Me.Tipo_HLF = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_HLF) Then
                Return String.Empty
            Else
                ' Date text is formatted by GetDateTimeAsString and parsed by SetDateTimeAsString
                ' in the base, so the text format is whatever those helpers use.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_HLF, "DataCad_HLF"))
            End If
        End Get
        Set(ByVal Value As String)
            ' DataCad_HLF is a key column, yet an empty string still sets it null here. This path
            ' writes the row directly and does not pass through ValidaDados.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_HLF)
            Else
                Me.DataCad_HLF = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataIni_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataIni_HLF) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataIni_HLF, "DataIni_HLF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataIni_HLF)
            Else
                Me.DataIni_HLF = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataRet_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataRet_HLF) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRet_HLF, "DataRet_HLF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataRet_HLF)
            Else
                Me.DataRet_HLF = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Observacao_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Observacao_HLF) Then
                Return String.Empty
            Else
                ' Because "" maps to null, an empty note can never be stored through
                ' s_Observacao_HLF; only null or non-empty text reaches the column.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_HLF, "Observacao_HLF"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Observacao_HLF)
            Else
                Me.Observacao_HLF = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_HLF) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_HLF, "UsrCad_HLF"))
            End If
        End Get
        Set(ByVal value As String)
            ' Setting "" stores null in the column that ValidaDadosNotNull requires on the Info
            ' object, because this path writes the row directly.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_HLF)
            Else
                Me.UsrCad_HLF = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoAcidente_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoAcidente_HLF) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoAcidente_HLF, "TipoAcidente_HLF"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TipoAcidente_HLF)
            Else
                Me.TipoAcidente_HLF = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeDiasAfast_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.QtdeDiasAfast_HLF) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.QtdeDiasAfast_HLF, "QtdeDiasAfast_HLF"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.QtdeDiasAfast_HLF)
            Else
                Me.QtdeDiasAfast_HLF = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodCID_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodCID_HLF) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCID_HLF, "CodCID_HLF"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodCID_HLF)
            Else
                Me.CodCID_HLF = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoCesSind_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoCesSind_HLF) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCesSind_HLF, "TipoCesSind_HLF"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TipoCesSind_HLF)
            Else
                Me.TipoCesSind_HLF = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CnpjCesSind_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CnpjCesSind_HLF) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CnpjCesSind_HLF, "CnpjCesSind_HLF"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CnpjCesSind_HLF)
            Else
                Me.CnpjCesSind_HLF = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_InfOnusRemun_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.InfOnusRemun_HLF) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.InfOnusRemun_HLF, "InfOnusRemun_HLF"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.InfOnusRemun_HLF)
            Else
                Me.InfOnusRemun_HLF = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_IndEfRetroativo_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.IndEfRetroativo_HLF) Then
                Return String.Empty
            Else
                ' GetBooleanAsString and SetBooleanAsString convert the Bit column to and from
                ' text. An empty string still means null, so the column has three possible states
                ' through this property.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.IndEfRetroativo_HLF, "IndEfRetroativo_HLF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.IndEfRetroativo_HLF)
            Else
                Me.IndEfRetroativo_HLF = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_InicioEstab_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.InicioEstab_HLF) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.InicioEstab_HLF, "InicioEstab_HLF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.InicioEstab_HLF)
            Else
                Me.InicioEstab_HLF = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TerminoEstab_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TerminoEstab_HLF) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.TerminoEstab_HLF, "TerminoEstab_HLF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TerminoEstab_HLF)
            Else
                Me.TerminoEstab_HLF = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAltMot_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAltMot_HLF) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAltMot_HLF, "DataAltMot_HLF"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAltMot_HLF)
            Else
                Me.DataAltMot_HLF = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumMotL_HLF() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumMotL_HLF) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMotL_HLF, "NumMotL_HLF"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumMotL_HLF)
            Else
                ' As with the other s_ setters, the text goes through a base converter and then
                ' the typed property, here SetIntegerAsString and NumMotL_HLF.
                Me.NumMotL_HLF = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "Clausulas Where"

    ''' <summary>
    ''' WhereClause is created once per entity by the Where property and keeps that entity, so every
    ''' condition it builds lands in that entity's Query. Conditions stay registered until
    ''' WhereClauseReset flushes them.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' TearOff is created on first use and then reused. It holds only a back reference
                ' to this clause, so one instance serves every read.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each TearOffWhereParameter property builds a new WhereParameter with operand Equal and
        ''' registers it on the Query under QuerySource every time it is read. Reading
        ''' TearOff.Tipo_HLF twice therefore adds two separate conditions on the same column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
            Public ReadOnly Property NumCapRH_HLF() As WhereParameter
                Get
                    ' The condition pairs the column name with the column's Parameters entry, so
                    ' it carries that column's SQL type and size. The caller sets the value, or
                    ' changes the operand, on the returned object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_HLF, Parameters.NumCapRH_HLF, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property adds
                    ' a condition to the Query.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLF_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLF_HLF, Parameters.NumLF_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_HLF, Parameters.Tipo_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_HLF, Parameters.DataCad_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIni_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataIni_HLF, Parameters.DataIni_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRet_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRet_HLF, Parameters.DataRet_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_HLF() As WhereParameter
                Get
                    ' Observacao_HLF can be filtered with the same Equal condition as the other
                    ' columns, carrying its VarChar size of 500.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_HLF, Parameters.Observacao_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_HLF, Parameters.UsrCad_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAcidente_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAcidente_HLF, Parameters.TipoAcidente_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeDiasAfast_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeDiasAfast_HLF, Parameters.QtdeDiasAfast_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCID_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCID_HLF, Parameters.CodCID_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCesSind_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCesSind_HLF, Parameters.TipoCesSind_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CnpjCesSind_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CnpjCesSind_HLF, Parameters.CnpjCesSind_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InfOnusRemun_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.InfOnusRemun_HLF, Parameters.InfOnusRemun_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndEfRetroativo_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IndEfRetroativo_HLF, Parameters.IndEfRetroativo_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InicioEstab_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.InicioEstab_HLF, Parameters.InicioEstab_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TerminoEstab_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TerminoEstab_HLF, Parameters.TerminoEstab_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAltMot_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAltMot_HLF, Parameters.DataAltMot_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMotL_HLF() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMotL_HLF, Parameters.NumMotL_HLF, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' _clause is the WhereClause that created this object. Its private _entity is
            ''' reachable here because a nested class can read the private members of the class that
            ''' encloses it.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' The plain properties cache the first TearOff result per column, so reading
        ''' Where.NumCapRH_HLF many times registers one condition and returns the same object each
        ''' time. Only WhereClauseReset empties the cache.
        ''' </summary>
        Public ReadOnly Property NumCapRH_HLF() As WhereParameter 
            Get
                If _NumCapRH_HLF_W Is Nothing Then
                    _NumCapRH_HLF_W = TearOff.NumCapRH_HLF
                End If
                Return _NumCapRH_HLF_W
            End Get
        End Property

        Public ReadOnly Property NumLF_HLF() As WhereParameter 
            Get
                If _NumLF_HLF_W Is Nothing Then
                    _NumLF_HLF_W = TearOff.NumLF_HLF
                End If
                Return _NumLF_HLF_W
            End Get
        End Property

        Public ReadOnly Property Tipo_HLF() As WhereParameter 
            Get
                If _Tipo_HLF_W Is Nothing Then
                    _Tipo_HLF_W = TearOff.Tipo_HLF
                End If
                Return _Tipo_HLF_W
            End Get
        End Property

        ''' <summary>
        ''' For DataCad_HLF, as for every column, the cached condition keeps the value the caller
        ''' set on it until a reset, so a second query reuses that value unless it is changed.
        ''' </summary>
        Public ReadOnly Property DataCad_HLF() As WhereParameter 
            Get
                If _DataCad_HLF_W Is Nothing Then
                    _DataCad_HLF_W = TearOff.DataCad_HLF
                End If
                Return _DataCad_HLF_W
            End Get
        End Property

        Public ReadOnly Property DataIni_HLF() As WhereParameter 
            Get
                If _DataIni_HLF_W Is Nothing Then
                    _DataIni_HLF_W = TearOff.DataIni_HLF
                End If
                Return _DataIni_HLF_W
            End Get
        End Property

        Public ReadOnly Property DataRet_HLF() As WhereParameter 
            Get
                If _DataRet_HLF_W Is Nothing Then
                    _DataRet_HLF_W = TearOff.DataRet_HLF
                End If
                Return _DataRet_HLF_W
            End Get
        End Property

        Public ReadOnly Property Observacao_HLF() As WhereParameter 
            Get
                If _Observacao_HLF_W Is Nothing Then
                    _Observacao_HLF_W = TearOff.Observacao_HLF
                End If
                Return _Observacao_HLF_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_HLF() As WhereParameter 
            Get
                If _UsrCad_HLF_W Is Nothing Then
                    _UsrCad_HLF_W = TearOff.UsrCad_HLF
                End If
                Return _UsrCad_HLF_W
            End Get
        End Property

        Public ReadOnly Property TipoAcidente_HLF() As WhereParameter 
            Get
                If _TipoAcidente_HLF_W Is Nothing Then
                    _TipoAcidente_HLF_W = TearOff.TipoAcidente_HLF
                End If
                Return _TipoAcidente_HLF_W
            End Get
        End Property

        Public ReadOnly Property QtdeDiasAfast_HLF() As WhereParameter 
            Get
                If _QtdeDiasAfast_HLF_W Is Nothing Then
                    _QtdeDiasAfast_HLF_W = TearOff.QtdeDiasAfast_HLF
                End If
                Return _QtdeDiasAfast_HLF_W
            End Get
        End Property

        Public ReadOnly Property CodCID_HLF() As WhereParameter 
            Get
                If _CodCID_HLF_W Is Nothing Then
                    _CodCID_HLF_W = TearOff.CodCID_HLF
                End If
                Return _CodCID_HLF_W
            End Get
        End Property

        Public ReadOnly Property TipoCesSind_HLF() As WhereParameter 
            Get
                If _TipoCesSind_HLF_W Is Nothing Then
                    _TipoCesSind_HLF_W = TearOff.TipoCesSind_HLF
                End If
                Return _TipoCesSind_HLF_W
            End Get
        End Property

        Public ReadOnly Property CnpjCesSind_HLF() As WhereParameter 
            Get
                If _CnpjCesSind_HLF_W Is Nothing Then
                    _CnpjCesSind_HLF_W = TearOff.CnpjCesSind_HLF
                End If
                Return _CnpjCesSind_HLF_W
            End Get
        End Property

        Public ReadOnly Property InfOnusRemun_HLF() As WhereParameter 
            Get
                If _InfOnusRemun_HLF_W Is Nothing Then
                    _InfOnusRemun_HLF_W = TearOff.InfOnusRemun_HLF
                End If
                Return _InfOnusRemun_HLF_W
            End Get
        End Property

        Public ReadOnly Property IndEfRetroativo_HLF() As WhereParameter 
            Get
                If _IndEfRetroativo_HLF_W Is Nothing Then
                    _IndEfRetroativo_HLF_W = TearOff.IndEfRetroativo_HLF
                End If
                Return _IndEfRetroativo_HLF_W
            End Get
        End Property

        Public ReadOnly Property InicioEstab_HLF() As WhereParameter 
            Get
                If _InicioEstab_HLF_W Is Nothing Then
                    _InicioEstab_HLF_W = TearOff.InicioEstab_HLF
                End If
                Return _InicioEstab_HLF_W
            End Get
        End Property

        Public ReadOnly Property TerminoEstab_HLF() As WhereParameter 
            Get
                If _TerminoEstab_HLF_W Is Nothing Then
                    _TerminoEstab_HLF_W = TearOff.TerminoEstab_HLF
                End If
                Return _TerminoEstab_HLF_W
            End Get
        End Property

        Public ReadOnly Property DataAltMot_HLF() As WhereParameter 
            Get
                If _DataAltMot_HLF_W Is Nothing Then
                    _DataAltMot_HLF_W = TearOff.DataAltMot_HLF
                End If
                Return _DataAltMot_HLF_W
            End Get
        End Property

        Public ReadOnly Property NumMotL_HLF() As WhereParameter 
            Get
                If _NumMotL_HLF_W Is Nothing Then
                    _NumMotL_HLF_W = TearOff.NumMotL_HLF
                End If
                Return _NumMotL_HLF_W
            End Get
        End Property

        ''' <summary>
        ''' WhereClauseReset clears both sides: the cached fields, so the next read registers
        ''' afresh, and the Query's list through FlushWhereParameters. Clearing only the fields
        ''' would leave old conditions in the Query, while flushing only the Query would leave
        ''' cached objects that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()
	
            _NumCapRH_HLF_W = Nothing
            _NumLF_HLF_W = Nothing
            _Tipo_HLF_W = Nothing
            _DataCad_HLF_W = Nothing
            _DataIni_HLF_W = Nothing
            _DataRet_HLF_W = Nothing
            _Observacao_HLF_W = Nothing
            _UsrCad_HLF_W = Nothing
            _TipoAcidente_HLF_W = Nothing
            _QtdeDiasAfast_HLF_W = Nothing
            _CodCID_HLF_W = Nothing
            _TipoCesSind_HLF_W = Nothing
            _CnpjCesSind_HLF_W = Nothing
            _InfOnusRemun_HLF_W = Nothing
            _IndEfRetroativo_HLF_W = Nothing
            _InicioEstab_HLF_W = Nothing
            _TerminoEstab_HLF_W = Nothing
            _DataAltMot_HLF_W = Nothing
            _NumMotL_HLF_W = Nothing
            ' FlushWhereParameters clears the list for the whole entity's Query, including
            ' conditions that were added through TearOff and never cached here.
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        Private _NumCapRH_HLF_W As WhereParameter = Nothing
        Private _NumLF_HLF_W As WhereParameter = Nothing
        Private _Tipo_HLF_W As WhereParameter = Nothing
        Private _DataCad_HLF_W As WhereParameter = Nothing
        Private _DataIni_HLF_W As WhereParameter = Nothing
        Private _DataRet_HLF_W As WhereParameter = Nothing
        Private _Observacao_HLF_W As WhereParameter = Nothing
        Private _UsrCad_HLF_W As WhereParameter = Nothing
        Private _TipoAcidente_HLF_W As WhereParameter = Nothing
        Private _QtdeDiasAfast_HLF_W As WhereParameter = Nothing
        Private _CodCID_HLF_W As WhereParameter = Nothing
        Private _TipoCesSind_HLF_W As WhereParameter = Nothing
        Private _CnpjCesSind_HLF_W As WhereParameter = Nothing
        Private _InfOnusRemun_HLF_W As WhereParameter = Nothing
        Private _IndEfRetroativo_HLF_W As WhereParameter = Nothing
        Private _InicioEstab_HLF_W As WhereParameter = Nothing
        Private _TerminoEstab_HLF_W As WhereParameter = Nothing
        Private _DataAltMot_HLF_W As WhereParameter = Nothing
        Private _NumMotL_HLF_W As WhereParameter = Nothing

    ''' <summary>
    ''' _entity is set once by the constructor and _tearOff on the first TearOff read; both belong
    ''' to WhereClause, not to the nested tear-off class.
    ''' </summary>
    Private _entity As BusinessEntity
    Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Where is created on first read and kept for the life of the entity; resetting the clause
    ''' empties it but does not replace it.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing

#End Region

#Region "Aggregate Clause"

    ''' <summary>
    ''' AggregateClause mirrors WhereClause. TearOff properties add a new AggregateParameter to the
    ''' Query on every read through AddAggregateParameter, and the plain properties cache one per
    ''' column until AggregateClauseReset runs.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' As in WhereClause, the tear-off object is created once and holds only a reference back
        ''' to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
            Public ReadOnly Property NumCapRH_HLF() As AggregateParameter
                Get
                    ' Although the variable is named where, it holds an AggregateParameter, built
                    ' from the column name and its Parameters entry and carrying no operand.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_HLF, Parameters.NumCapRH_HLF)
                    ' As with Where conditions, reading the property is what registers the
                    ' aggregate on the Query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLF_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLF_HLF, Parameters.NumLF_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_HLF, Parameters.Tipo_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_HLF, Parameters.DataCad_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIni_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataIni_HLF, Parameters.DataIni_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRet_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRet_HLF, Parameters.DataRet_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_HLF, Parameters.Observacao_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_HLF, Parameters.UsrCad_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAcidente_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAcidente_HLF, Parameters.TipoAcidente_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeDiasAfast_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeDiasAfast_HLF, Parameters.QtdeDiasAfast_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCID_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCID_HLF, Parameters.CodCID_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCesSind_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCesSind_HLF, Parameters.TipoCesSind_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CnpjCesSind_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CnpjCesSind_HLF, Parameters.CnpjCesSind_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InfOnusRemun_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InfOnusRemun_HLF, Parameters.InfOnusRemun_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndEfRetroativo_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndEfRetroativo_HLF, Parameters.IndEfRetroativo_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InicioEstab_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InicioEstab_HLF, Parameters.InicioEstab_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TerminoEstab_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TerminoEstab_HLF, Parameters.TerminoEstab_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAltMot_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAltMot_HLF, Parameters.DataAltMot_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMotL_HLF() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMotL_HLF, Parameters.NumMotL_HLF)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
			
            ''' <summary>
            ''' _clause gives access to the private _entity of the enclosing AggregateClause, the
            ''' same nesting rule used by the where tear-off.
            ''' </summary>
            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Caching means Aggregate.NumCapRH_HLF read repeatedly adds one aggregate;
        ''' TearOff.NumCapRH_HLF adds a new one on each read.
        ''' </summary>
        Public ReadOnly Property NumCapRH_HLF() As AggregateParameter 
            Get
                If _NumCapRH_HLF_W Is Nothing Then
                    _NumCapRH_HLF_W = TearOff.NumCapRH_HLF
                End If
                Return _NumCapRH_HLF_W
            End Get
        End Property

        Public ReadOnly Property NumLF_HLF() As AggregateParameter 
            Get
                If _NumLF_HLF_W Is Nothing Then
                    _NumLF_HLF_W = TearOff.NumLF_HLF
                End If
                Return _NumLF_HLF_W
            End Get
        End Property

        Public ReadOnly Property Tipo_HLF() As AggregateParameter 
            Get
                If _Tipo_HLF_W Is Nothing Then
                    _Tipo_HLF_W = TearOff.Tipo_HLF
                End If
                Return _Tipo_HLF_W
            End Get
        End Property

        Public ReadOnly Property DataCad_HLF() As AggregateParameter 
            Get
                If _DataCad_HLF_W Is Nothing Then
                    _DataCad_HLF_W = TearOff.DataCad_HLF
                End If
                Return _DataCad_HLF_W
            End Get
        End Property

        Public ReadOnly Property DataIni_HLF() As AggregateParameter 
            Get
                If _DataIni_HLF_W Is Nothing Then
                    _DataIni_HLF_W = TearOff.DataIni_HLF
                End If
                Return _DataIni_HLF_W
            End Get
        End Property

        Public ReadOnly Property DataRet_HLF() As AggregateParameter 
            Get
                If _DataRet_HLF_W Is Nothing Then
                    _DataRet_HLF_W = TearOff.DataRet_HLF
                End If
                Return _DataRet_HLF_W
            End Get
        End Property

        Public ReadOnly Property Observacao_HLF() As AggregateParameter 
            Get
                If _Observacao_HLF_W Is Nothing Then
                    _Observacao_HLF_W = TearOff.Observacao_HLF
                End If
                Return _Observacao_HLF_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_HLF() As AggregateParameter 
            Get
                If _UsrCad_HLF_W Is Nothing Then
                    _UsrCad_HLF_W = TearOff.UsrCad_HLF
                End If
                Return _UsrCad_HLF_W
            End Get
        End Property

        Public ReadOnly Property TipoAcidente_HLF() As AggregateParameter 
            Get
                If _TipoAcidente_HLF_W Is Nothing Then
                    _TipoAcidente_HLF_W = TearOff.TipoAcidente_HLF
                End If
                Return _TipoAcidente_HLF_W
            End Get
        End Property

        Public ReadOnly Property QtdeDiasAfast_HLF() As AggregateParameter 
            Get
                If _QtdeDiasAfast_HLF_W Is Nothing Then
                    _QtdeDiasAfast_HLF_W = TearOff.QtdeDiasAfast_HLF
                End If
                Return _QtdeDiasAfast_HLF_W
            End Get
        End Property

        Public ReadOnly Property CodCID_HLF() As AggregateParameter 
            Get
                If _CodCID_HLF_W Is Nothing Then
                    _CodCID_HLF_W = TearOff.CodCID_HLF
                End If
                Return _CodCID_HLF_W
            End Get
        End Property

        Public ReadOnly Property TipoCesSind_HLF() As AggregateParameter 
            Get
                If _TipoCesSind_HLF_W Is Nothing Then
                    _TipoCesSind_HLF_W = TearOff.TipoCesSind_HLF
                End If
                Return _TipoCesSind_HLF_W
            End Get
        End Property

        Public ReadOnly Property CnpjCesSind_HLF() As AggregateParameter 
            Get
                If _CnpjCesSind_HLF_W Is Nothing Then
                    _CnpjCesSind_HLF_W = TearOff.CnpjCesSind_HLF
                End If
                Return _CnpjCesSind_HLF_W
            End Get
        End Property

        Public ReadOnly Property InfOnusRemun_HLF() As AggregateParameter 
            Get
                If _InfOnusRemun_HLF_W Is Nothing Then
                    _InfOnusRemun_HLF_W = TearOff.InfOnusRemun_HLF
                End If
                Return _InfOnusRemun_HLF_W
            End Get
        End Property

        Public ReadOnly Property IndEfRetroativo_HLF() As AggregateParameter 
            Get
                If _IndEfRetroativo_HLF_W Is Nothing Then
                    _IndEfRetroativo_HLF_W = TearOff.IndEfRetroativo_HLF
                End If
                Return _IndEfRetroativo_HLF_W
            End Get
        End Property

        Public ReadOnly Property InicioEstab_HLF() As AggregateParameter 
            Get
                If _InicioEstab_HLF_W Is Nothing Then
                    _InicioEstab_HLF_W = TearOff.InicioEstab_HLF
                End If
                Return _InicioEstab_HLF_W
            End Get
        End Property

        Public ReadOnly Property TerminoEstab_HLF() As AggregateParameter 
            Get
                If _TerminoEstab_HLF_W Is Nothing Then
                    _TerminoEstab_HLF_W = TearOff.TerminoEstab_HLF
                End If
                Return _TerminoEstab_HLF_W
            End Get
        End Property

        Public ReadOnly Property DataAltMot_HLF() As AggregateParameter 
            Get
                If _DataAltMot_HLF_W Is Nothing Then
                    _DataAltMot_HLF_W = TearOff.DataAltMot_HLF
                End If
                Return _DataAltMot_HLF_W
            End Get
        End Property

        Public ReadOnly Property NumMotL_HLF() As AggregateParameter 
            Get
                If _NumMotL_HLF_W Is Nothing Then
                    _NumMotL_HLF_W = TearOff.NumMotL_HLF
                End If
                Return _NumMotL_HLF_W
            End Get
        End Property

        ''' <summary>
        ''' The cached fields and the Query's aggregate list must be cleared together, for the same
        ''' reason as in WhereClauseReset. Afterwards the next read of a plain property registers a
        ''' fresh aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()
	
            _NumCapRH_HLF_W = Nothing
            _NumLF_HLF_W = Nothing
            _Tipo_HLF_W = Nothing
            _DataCad_HLF_W = Nothing
            _DataIni_HLF_W = Nothing
            _DataRet_HLF_W = Nothing
            _Observacao_HLF_W = Nothing
            _UsrCad_HLF_W = Nothing
            _TipoAcidente_HLF_W = Nothing
            _QtdeDiasAfast_HLF_W = Nothing
            _CodCID_HLF_W = Nothing
            _TipoCesSind_HLF_W = Nothing
            _CnpjCesSind_HLF_W = Nothing
            _InfOnusRemun_HLF_W = Nothing
            _IndEfRetroativo_HLF_W = Nothing
            _InicioEstab_HLF_W = Nothing
            _TerminoEstab_HLF_W = Nothing
            _DataAltMot_HLF_W = Nothing
            _NumMotL_HLF_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
		
        Private _NumCapRH_HLF_W As AggregateParameter = Nothing
        Private _NumLF_HLF_W As AggregateParameter = Nothing
        Private _Tipo_HLF_W As AggregateParameter = Nothing
        Private _DataCad_HLF_W As AggregateParameter = Nothing
        Private _DataIni_HLF_W As AggregateParameter = Nothing
        Private _DataRet_HLF_W As AggregateParameter = Nothing
        Private _Observacao_HLF_W As AggregateParameter = Nothing
        Private _UsrCad_HLF_W As AggregateParameter = Nothing
        Private _TipoAcidente_HLF_W As AggregateParameter = Nothing
        Private _QtdeDiasAfast_HLF_W As AggregateParameter = Nothing
        Private _CodCID_HLF_W As AggregateParameter = Nothing
        Private _TipoCesSind_HLF_W As AggregateParameter = Nothing
        Private _CnpjCesSind_HLF_W As AggregateParameter = Nothing
        Private _InfOnusRemun_HLF_W As AggregateParameter = Nothing
        Private _IndEfRetroativo_HLF_W As AggregateParameter = Nothing
        Private _InicioEstab_HLF_W As AggregateParameter = Nothing
        Private _TerminoEstab_HLF_W As AggregateParameter = Nothing
        Private _DataAltMot_HLF_W As AggregateParameter = Nothing
        Private _NumMotL_HLF_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Aggregate is created on first read and kept, sharing the entity's Query with Where and
    ''' Joins.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Initialize DataClass Commands"

    ''' <summary>
    ''' GetInsertCommand builds a positional INSERT for all nineteen columns. For example, with only
    ''' the first three parameters the text would read "INSERT INTO [HistLicencaFunc]
    ''' ([NumCapRH_HLF],[NumLF_HLF],[Tipo_HLF]) VALUES (?,?,?)".
    ''' </summary>
    Protected overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim strField As new Text.StringBuilder
        Dim strValue as new Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Parameters are appended before the text is built because the loop derives the column
        ' list from cmd.Parameters. The "?" placeholders then bind in that same order.
        CreateParameters(cmd)

        For each oParam As UAUADODB.Parameter In cmd.Parameters
            strfield.Append("[")
            ' Stripping "@" from the parameter name yields the column name, which relies on every
            ' Parameters name being "@" followed by the exact column name.
            strfield.Append(oParam.Name.Replace("@",""))
            strfield.Append("],")
            strvalue.Append("?,")
        Next
			
        ' ToString(0, Length - 1) drops the trailing comma from both builders. CreateParameters
        ' appends nineteen parameters, so neither builder is empty when it is trimmed.
        cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, strField.ToString(0, strField.Length - 1), strValue.ToString(0, strValue.Length - 1))

        Return cmd
			
    End Function

    ''' <summary>
    ''' The UPDATE uses the same nineteen parameters in the same order as the INSERT. GetSQLUpdate
    ''' in the base builds its text from that collection.
    ''' </summary>
    Protected overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
        CreateParameters(cmd)		
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
			
        Return cmd
    End Function

    Protected overrides Function GetDeleteCommand() As UAUADODB.Command
	
        Dim strDelete as new Text.StringBuilder
        Dim DeleteCMD As UAUADODB.Command = New UAUADODB.Command
		
        DeleteCMD.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
        ' The DELETE binds only the five key columns, in the order NumCapRH, NumLF, Tipo, DataCad,
        ' NumMotL, the same order LoadByPrimaryKey fills its list.
        DeleteCMD.Parameters.Append(Parameters.NumCapRH_HLF)
        DeleteCMD.Parameters.Append(Parameters.NumLF_HLF)
        DeleteCMD.Parameters.Append(Parameters.Tipo_HLF)
        DeleteCMD.Parameters.Append(Parameters.DataCad_HLF)
        DeleteCMD.Parameters.Append(Parameters.NumMotL_HLF)
        ' CriaDeclaracaoParametros receives the command here, whereas LoadByPrimaryKey passes it a
        ' ListDictionary. In both cases its output is placed ahead of the statement text.
        DeleteCMD.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(DeleteCMD)
        ' The WHERE text comes from GetWherePrimaryKey, as in LoadByPrimaryKey, so the key
        ' condition is built the same way for loading and deleting.
        DeleteCMD.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()
        Return DeleteCMD
			
    End Function

    ''' <summary>
    ''' CreateParameters sets the column order for both INSERT and UPDATE. A new column must be
    ''' appended here and must also have a Parameters entry whose name matches the column.
    ''' </summary>
    Private sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.NumCapRH_HLF)
        cmd.Parameters.Append(Parameters.NumLF_HLF)
        cmd.Parameters.Append(Parameters.Tipo_HLF)
        cmd.Parameters.Append(Parameters.DataCad_HLF)
        cmd.Parameters.Append(Parameters.DataIni_HLF)
        cmd.Parameters.Append(Parameters.DataRet_HLF)
        cmd.Parameters.Append(Parameters.Observacao_HLF)
        cmd.Parameters.Append(Parameters.UsrCad_HLF)
        cmd.Parameters.Append(Parameters.TipoAcidente_HLF)
        cmd.Parameters.Append(Parameters.QtdeDiasAfast_HLF)
        cmd.Parameters.Append(Parameters.CodCID_HLF)
        cmd.Parameters.Append(Parameters.TipoCesSind_HLF)
        cmd.Parameters.Append(Parameters.CnpjCesSind_HLF)
        cmd.Parameters.Append(Parameters.InfOnusRemun_HLF)
        cmd.Parameters.Append(Parameters.IndEfRetroativo_HLF)
        cmd.Parameters.Append(Parameters.InicioEstab_HLF)
        cmd.Parameters.Append(Parameters.TerminoEstab_HLF)
        cmd.Parameters.Append(Parameters.DataAltMot_HLF)
        cmd.Parameters.Append(Parameters.NumMotL_HLF)

    End Sub

#End Region

#Region "Initialize Overrides Functions"

    Protected overrides Function GetPrimaryKeyFields() As String()
        ' These are the five key columns, the same five that LoadByPrimaryKey, both Delete
        ' overloads and GetDeleteCommand bind; here they are listed in the order DataCad,
        ' NumCapRH, NumLF, NumMotL, Tipo.
        Return New String()	{ColumnNames.DataCad_HLF, ColumnNames.NumCapRH_HLF, ColumnNames.NumLF_HLF, ColumnNames.NumMotL_HLF, ColumnNames.Tipo_HLF}
    End Function

#End Region

#Region "AutoGenerated Methods"

    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount steps over every row and leaves the cursor on the last
        ' row. For example, with 3 rows Item(3) or Item(7) makes two MoveNext calls.
        If Index >= RowCount Then
            Rewind()
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and any negative index rewind to the first row.
            Rewind()
        Else
            ' For 0 < Index < RowCount, Rewind followed by Index calls to MoveNext lands on the
            ' zero-based row Index. For example, with 5 rows Item(2) makes two moves and stops on
            ' the third row.
            Rewind()
            For i As Integer = 0 To Index - 1
                MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "Initialize Joined Classes"

    ''' <summary>
    ''' JoinClause wraps one JoinParameter and exposes its join conditions per column. Results are
    ''' cached in the _X_J fields of this wrapper, while the conditions themselves live in the
    ''' JoinParameter's JoinConditions dictionary.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter itself rather than this wrapper, so
                    ' conditions it finds or creates do not depend on which JoinClause instance
                    ' asked for them.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Unlike the Where tear-off, these properties reuse an existing condition: JoinConditions
        ''' is keyed by column name, and a new JoinCondition is created and added only when that key
        ''' is absent.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
            Public ReadOnly Property NumCapRH_HLF() As JoinCondition
                Get
                    ' Because of this lookup, reading TearOff.NumCapRH_HLF twice returns the same
                    ' condition rather than adding a second one.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.NumCapRH_HLF)
                    Else
                        ' The condition starts with operand Equal, takes the column's Parameters
                        ' entry, and passes the literal "HistLicencaFunc", the same text as
                        ' QuerySource.
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NumCapRH_HLF, Parameters.NumCapRH_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumLF_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumLF_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.NumLF_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NumLF_HLF, Parameters.NumLF_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Tipo_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.Tipo_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Tipo_HLF, Parameters.Tipo_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCad_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.DataCad_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_HLF, Parameters.DataCad_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataIni_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataIni_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.DataIni_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DataIni_HLF, Parameters.DataIni_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataRet_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataRet_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.DataRet_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DataRet_HLF, Parameters.DataRet_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Observacao_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Observacao_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.Observacao_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Observacao_HLF, Parameters.Observacao_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrCad_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCad_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_HLF, Parameters.UsrCad_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoAcidente_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoAcidente_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.TipoAcidente_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoAcidente_HLF, Parameters.TipoAcidente_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property QtdeDiasAfast_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.QtdeDiasAfast_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.QtdeDiasAfast_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.QtdeDiasAfast_HLF, Parameters.QtdeDiasAfast_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CodCID_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodCID_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.CodCID_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.CodCID_HLF, Parameters.CodCID_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoCesSind_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoCesSind_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.TipoCesSind_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoCesSind_HLF, Parameters.TipoCesSind_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CnpjCesSind_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CnpjCesSind_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.CnpjCesSind_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.CnpjCesSind_HLF, Parameters.CnpjCesSind_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property InfOnusRemun_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.InfOnusRemun_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.InfOnusRemun_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.InfOnusRemun_HLF, Parameters.InfOnusRemun_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property IndEfRetroativo_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.IndEfRetroativo_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.IndEfRetroativo_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.IndEfRetroativo_HLF, Parameters.IndEfRetroativo_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property InicioEstab_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.InicioEstab_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.InicioEstab_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.InicioEstab_HLF, Parameters.InicioEstab_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property TerminoEstab_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TerminoEstab_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.TerminoEstab_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.TerminoEstab_HLF, Parameters.TerminoEstab_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataAltMot_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAltMot_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.DataAltMot_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DataAltMot_HLF, Parameters.DataAltMot_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumMotL_HLF() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumMotL_HLF) Then
                        Return _clause.JoinConditions(ColumnNames.NumMotL_HLF)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NumMotL_HLF, Parameters.NumMotL_HLF, "", WhereParameter.Operand.Equal, False, Nothing, "HistLicencaFunc")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' _clause is the JoinParameter taken from the JoinClause, not a JoinClause; despite
            ''' its name it points directly at the shared join data.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Result columns are forwarded to the JoinParameter, which keeps the list; this
            ' wrapper stores nothing of its own.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            ' ClearJoinConditions empties the dictionary and every cached field together, so no
            ' cached condition survives that is no longer in JoinConditions. It is Protected, so
            ' only this class or a derived class can call it.
            _joinparameter.joinconditions.Clear()
            _NumCapRH_HLF_J = Nothing
            _NumLF_HLF_J = Nothing
            _Tipo_HLF_J = Nothing
            _DataCad_HLF_J = Nothing
            _DataIni_HLF_J = Nothing
            _DataRet_HLF_J = Nothing
            _Observacao_HLF_J = Nothing
            _UsrCad_HLF_J = Nothing
            _TipoAcidente_HLF_J = Nothing
            _QtdeDiasAfast_HLF_J = Nothing
            _CodCID_HLF_J = Nothing
            _TipoCesSind_HLF_J = Nothing
            _CnpjCesSind_HLF_J = Nothing
            _InfOnusRemun_HLF_J = Nothing
            _IndEfRetroativo_HLF_J = Nothing
            _InicioEstab_HLF_J = Nothing
            _TerminoEstab_HLF_J = Nothing
            _DataAltMot_HLF_J = Nothing
            _NumMotL_HLF_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a condition between a column and a column of another join, or
        ''' of this table when no join is given.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition 
            ' The dictionary key is built from the parameter name without its "@". With no
            ' FromJoinClause the key is the bare column name; otherwise it is qualified by that
            ' join's alias. For example, alias F and parameter @NumCapRH_HLF give
            ' "[F].[NumCapRH_HLF]".
            Dim ColumnName As String
            Dim jc As JoinCondition
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@","")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            ' An existing condition under the same key is returned as it is, so the Operand
            ' argument of a repeated call is ignored.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                jc = _joinparameter.JoinConditions(ColumnName)
            Else
                ' A new condition created here passes Nothing where the column tear-off passes
                ' "HistLicencaFunc".
                jc = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function


        ''' <summary>
        ''' The per-column cache belongs to this wrapper, so a fresh JoinClause starts empty. The
        ''' tear-off lookup still returns the same condition from JoinConditions.
        ''' </summary>
        Public ReadOnly Property NumCapRH_HLF() As JoinCondition 
            Get
                If _NumCapRH_HLF_J is Nothing
                    _NumCapRH_HLF_J = TearOff.NumCapRH_HLF
                End If
                Return _NumCapRH_HLF_J
            End Get
        End Property

        Public ReadOnly Property NumLF_HLF() As JoinCondition 
            Get
                If _NumLF_HLF_J is Nothing
                    _NumLF_HLF_J = TearOff.NumLF_HLF
                End If
                Return _NumLF_HLF_J
            End Get
        End Property

        Public ReadOnly Property Tipo_HLF() As JoinCondition 
            Get
                If _Tipo_HLF_J is Nothing
                    _Tipo_HLF_J = TearOff.Tipo_HLF
                End If
                Return _Tipo_HLF_J
            End Get
        End Property

        Public ReadOnly Property DataCad_HLF() As JoinCondition 
            Get
                If _DataCad_HLF_J is Nothing
                    _DataCad_HLF_J = TearOff.DataCad_HLF
                End If
                Return _DataCad_HLF_J
            End Get
        End Property

        Public ReadOnly Property DataIni_HLF() As JoinCondition 
            Get
                If _DataIni_HLF_J is Nothing
                    _DataIni_HLF_J = TearOff.DataIni_HLF
                End If
                Return _DataIni_HLF_J
            End Get
        End Property

        Public ReadOnly Property DataRet_HLF() As JoinCondition 
            Get
                If _DataRet_HLF_J is Nothing
                    _DataRet_HLF_J = TearOff.DataRet_HLF
                End If
                Return _DataRet_HLF_J
            End Get
        End Property

        Public ReadOnly Property Observacao_HLF() As JoinCondition 
            Get
                If _Observacao_HLF_J is Nothing
                    _Observacao_HLF_J = TearOff.Observacao_HLF
                End If
                Return _Observacao_HLF_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_HLF() As JoinCondition 
            Get
                If _UsrCad_HLF_J is Nothing
                    _UsrCad_HLF_J = TearOff.UsrCad_HLF
                End If
                Return _UsrCad_HLF_J
            End Get
        End Property

        Public ReadOnly Property TipoAcidente_HLF() As JoinCondition 
            Get
                If _TipoAcidente_HLF_J is Nothing
                    _TipoAcidente_HLF_J = TearOff.TipoAcidente_HLF
                End If
                Return _TipoAcidente_HLF_J
            End Get
        End Property

        Public ReadOnly Property QtdeDiasAfast_HLF() As JoinCondition 
            Get
                If _QtdeDiasAfast_HLF_J is Nothing
                    _QtdeDiasAfast_HLF_J = TearOff.QtdeDiasAfast_HLF
                End If
                Return _QtdeDiasAfast_HLF_J
            End Get
        End Property

        Public ReadOnly Property CodCID_HLF() As JoinCondition 
            Get
                If _CodCID_HLF_J is Nothing
                    _CodCID_HLF_J = TearOff.CodCID_HLF
                End If
                Return _CodCID_HLF_J
            End Get
        End Property

        Public ReadOnly Property TipoCesSind_HLF() As JoinCondition 
            Get
                If _TipoCesSind_HLF_J is Nothing
                    _TipoCesSind_HLF_J = TearOff.TipoCesSind_HLF
                End If
                Return _TipoCesSind_HLF_J
            End Get
        End Property

        Public ReadOnly Property CnpjCesSind_HLF() As JoinCondition 
            Get
                If _CnpjCesSind_HLF_J is Nothing
                    _CnpjCesSind_HLF_J = TearOff.CnpjCesSind_HLF
                End If
                Return _CnpjCesSind_HLF_J
            End Get
        End Property

        Public ReadOnly Property InfOnusRemun_HLF() As JoinCondition 
            Get
                If _InfOnusRemun_HLF_J is Nothing
                    _InfOnusRemun_HLF_J = TearOff.InfOnusRemun_HLF
                End If
                Return _InfOnusRemun_HLF_J
            End Get
        End Property

        Public ReadOnly Property IndEfRetroativo_HLF() As JoinCondition 
            Get
                If _IndEfRetroativo_HLF_J is Nothing
                    _IndEfRetroativo_HLF_J = TearOff.IndEfRetroativo_HLF
                End If
                Return _IndEfRetroativo_HLF_J
            End Get
        End Property

        Public ReadOnly Property InicioEstab_HLF() As JoinCondition 
            Get
                If _InicioEstab_HLF_J is Nothing
                    _InicioEstab_HLF_J = TearOff.InicioEstab_HLF
                End If
                Return _InicioEstab_HLF_J
            End Get
        End Property

        Public ReadOnly Property TerminoEstab_HLF() As JoinCondition 
            Get
                If _TerminoEstab_HLF_J is Nothing
                    _TerminoEstab_HLF_J = TearOff.TerminoEstab_HLF
                End If
                Return _TerminoEstab_HLF_J
            End Get
        End Property

        Public ReadOnly Property DataAltMot_HLF() As JoinCondition 
            Get
                If _DataAltMot_HLF_J is Nothing
                    _DataAltMot_HLF_J = TearOff.DataAltMot_HLF
                End If
                Return _DataAltMot_HLF_J
            End Get
        End Property

        Public ReadOnly Property NumMotL_HLF() As JoinCondition 
            Get
                If _NumMotL_HLF_J is Nothing
                    _NumMotL_HLF_J = TearOff.NumMotL_HLF
                End If
                Return _NumMotL_HLF_J
            End Get
        End Property


        Private _NumCapRH_HLF_J As JoinCondition = Nothing
        Private _NumLF_HLF_J As JoinCondition = Nothing
        Private _Tipo_HLF_J As JoinCondition = Nothing
        Private _DataCad_HLF_J As JoinCondition = Nothing
        Private _DataIni_HLF_J As JoinCondition = Nothing
        Private _DataRet_HLF_J As JoinCondition = Nothing
        Private _Observacao_HLF_J As JoinCondition = Nothing
        Private _UsrCad_HLF_J As JoinCondition = Nothing
        Private _TipoAcidente_HLF_J As JoinCondition = Nothing
        Private _QtdeDiasAfast_HLF_J As JoinCondition = Nothing
        Private _CodCID_HLF_J As JoinCondition = Nothing
        Private _TipoCesSind_HLF_J As JoinCondition = Nothing
        Private _CnpjCesSind_HLF_J As JoinCondition = Nothing
        Private _InfOnusRemun_HLF_J As JoinCondition = Nothing
        Private _IndEfRetroativo_HLF_J As JoinCondition = Nothing
        Private _InicioEstab_HLF_J As JoinCondition = Nothing
        Private _TerminoEstab_HLF_J As JoinCondition = Nothing
        Private _DataAltMot_HLF_J As JoinCondition = Nothing
        Private _NumMotL_HLF_J As JoinCondition = Nothing
        Private _tearOff As TearOffJoinParameter
        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' JoinsProxy adds a typed indexer over ListJoinsParameter that returns JoinClause wrappers
    ''' instead of raw JoinParameter objects.
    ''' </summary>
    <ComVisible(False)> Public class JoinsProxy 
        Inherits ListJoinsParameter

        Default Public Shadows ReadOnly Property Item (JoinedAlias as String) As JoinClause
            Get
                If Contains(JoinedAlias) Then
                    ' Every read builds a new JoinClause around the stored JoinParameter, so
                    ' per-wrapper caches do not persist between reads of Joins(alias), while the
                    ' conditions inside the JoinParameter do. An unknown alias returns Nothing
                    ' rather than raising an error.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created on the first read of Joins and registered on the Query once
            ' through SetJoins. Later reads return the same list, so joins added through it stay
            ' visible to the Query.
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region

End Class
