' Maps one table row, keyed by DataAud_exa and Num_exa, between ExtratoAuditoriaInfo objects and
' the rows loaded in this entity, and builds the ADO text commands that write it. Insert, Alter
' and Delete run ValidaDados or ValidaDELETE first and then hand the Info to the base class.
' AddNew and GetInfoData copy field by field between an Info and the current row. The insert and
' update commands share one parameter list, built by CreateParameters from the Parameters factory,
' so column order comes from that list. Where, Aggregate and Joins objects are created on first
' use and then kept for the life of the instance.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ExtratoAuditoria
    Inherits SqlClientEntity

#Region "CamposLOB"

#Region "LocalArquivo_exa"
    ''' <summary>
    ''' String view of LocalArquivo_exa in which a database null and an empty string are the same
    ''' value: reading a null gives String.Empty, and writing String.Empty stores a null instead of
    ''' an empty string.
    ''' </summary>
    Public Overridable Property s_LocalArquivo_exa() As String
        Get
            If MyBase.IsColumnNull("LocalArquivo_exa") Then
                Return String.Empty
            Else
                ' GetField is given both the field object and the column name; the stored value
                ' then passes through GetStringAsString before it is returned.
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.LocalArquivo_exa, "LocalArquivo_exa"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as an empty string, so assigning Nothing also
            ' reaches SetColumnNull rather than the Else branch.
            If String.Empty = Value Then
                MyBase.SetColumnNull("LocalArquivo_exa")
            Else
                ' Writes through the LocalArquivo_exa property, not straight to the column, after
                ' converting with SetStringAsString.
                Me.LocalArquivo_exa = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region
#End Region

#Region "WhereClause"

    ''' <summary>
    ''' The WhereClause is built once, bound to this entity, and stored in _whereClause; every later
    ''' read returns that same object, so conditions set through it stay with this instance.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"

    ''' <summary>
    ''' Same lazy pattern as Where: the AggregateClause is created on first read, kept in
    ''' _aggregateClause, and reused after that.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region


#Region "Insert Command"
    ''' <summary>
    ''' Creates a command object for an Insert operation
    ''' </summary>
    ''' <remarks>
    ''' The mapping used to populate the parameters references the original
    ''' columns of the table.
    ''' </remarks>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A fresh command is built on each call, so parameters from an earlier insert are never
        ' carried over.
        Dim command As UAUADODB.Command = New UAUADODB.Command
        Dim columnlist As New Text.StringBuilder
        Dim paramlist As New Text.StringBuilder

        ' Text command: the SQL below uses positional ? markers, so the values are matched to the
        ' appended parameters by order, not by name.
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters must run before the loop, because the column list and the placeholder
        ' list are both derived from the parameters it appends.
        Me.CreateParameters(command)

        ' aqui montamos a query 
        For Each param As UAUADODB.Parameter In command.Parameters
            ' Each parameter name becomes a bracketed column with the @ removed, and each adds one
            ' ? marker. For @DataAud_exa and @Num_exa this gives "[DataAud_exa],[Num_exa]," and
            ' "?,?,".
            columnlist.Append("[")
            columnlist.Append(param.Name.Replace("@", ""))
            columnlist.Append("],")
            paramlist.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists. CreateParameters
        ' always appends 42 parameters, so neither list is empty when it is trimmed.
        command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource,
                                            columnlist.ToString(0, columnlist.Length - 1),
                                            paramlist.ToString(0, paramlist.Length - 1))

        Return command

    End Function
#End Region

#Region "Update Command"
    ''' <summary>
    ''' Creates a command object for an Update operation.
    ''' </summary>
    ''' <remarks>
    ''' This method assumes that the object's PrimaryKey property is valid.
    ''' </remarks>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' Update takes the same 42 parameters as insert, in the same order, and GetSQLUpdate
        ' builds the statement text from that collection.
        Dim command As UAUADODB.Command = New UAUADODB.Command
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(command)

        command.CommandText = Me.GetSQLUpdate(command.Parameters)
        Return command

    End Function
#End Region

#Region "Delete Command"
    ''' <summary>
    ''' Creates a command object for a Delete operation.
    ''' </summary>
    ''' <remarks>
    ''' This method assumes that the object's PrimaryKey property is valid.
    ''' </remarks>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command


        ' The sql builder is not used in this method; the text is assembled directly on
        ' command.CommandText.
        Dim sql As New Text.StringBuilder
        Dim command As UAUADODB.Command = New UAUADODB.Command

        ' Unlike insert and update, only the two key parameters are appended here.
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' create the parameter for the primary key.
        command.Parameters.Append(_ExtratoAuditoria.Parameters.DataAud_exa)
        ' The key parameters go in the same order as GetPrimaryKeyFields returns them, DataAud_exa
        ' first and then Num_exa.
        command.Parameters.Append(_ExtratoAuditoria.Parameters.Num_exa)

        '/* Atribuicao da declaracao dos parametros */ 
        command.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(command)

        ' The DELETE is appended to the declaration text produced by CriaDeclaracaoParametros, so
        ' the declarations come before the statement in one command text. The WHERE condition
        ' comes from GetWherePrimaryKey.
        command.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

        Return command

    End Function

#End Region

#Region "Create Parameters"
    ''' <summary>
    '''     Create the parameters for the command object.
    ''' </summary>
    ''' <remarks>
    '''     The mapping used to populate the parameters references the original
    '''     columns of the table.
    ''' </remarks>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' This order sets the column order of the INSERT and the binding order of its ? markers.
        ' Moving, adding or removing a line here changes both the column list and which value
        ' lands in which column.
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.DataAud_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.Num_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.Empresa_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.NumeroBanco_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ContaBanco_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.UsrCad_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.DataCad_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.Status_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValCredUAU_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValCredExtrato_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValDifCred_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValDebUAU_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValDebExtrato_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValDifDeb_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.NumeroBancoExtrato_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ContaBancoExtrato_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.CNPJCPFExtrato_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.StatusConciliacao_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValSaldoIniUau_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValCredEletUAU_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValDebEletUAU_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValSaldoFimUau_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValSaldoIniExtrato_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValCredEletExtrato_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValDebEletExtrato_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValSaldoFimExtrato_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValDifSaldoIni_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValDifCredElet_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValDifDebElet_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValDifSaldoFim_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.StatusControleFin_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.CodigoCmf_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ObsValidacao_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.DataValidacao_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.UsrValidou_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.PossuiRetroativo_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.DataExtrato_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ArquivoExtrato_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValSaldoBloqueado24h_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.ValSaldoBloqueadoAcima24h_exa)
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.NomeArquivo_exa)
        ' LocalArquivo_exa is the last of the 42; the two key columns lead the list.
        cmd.Parameters.Append(_ExtratoAuditoria.Parameters.LocalArquivo_exa)

    End Sub
#End Region

#Region "Get Primary Key Fields"
    ''' <summary>
    '''     Returns the names of the primary key fields.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The key fields are named in the same order in which GetDeleteCommand appends their
        ' parameters.
        Return New String() {"DataAud_exa", "Num_exa"}
    End Function

#End Region

#Region "Item()"
    ''' <summary>
    ''' Acessa uma linha atráves de um recordset.AbsoluteRele
    ''' </summary>
    ''' <param name="Index">Índice</param>
    Public Sub Item(ByVal Index As Integer)

        ' Moves the current row by rewinding and stepping forward, never backwards from where the
        ' cursor is. Index 0 or below leaves it on the first row. Index 2 with 5 rows steps twice
        ' and lands on the third row.
        Dim i As Integer

        ' Index at or past RowCount takes the same path as Index = RowCount: the cursor steps
        ' RowCount - 1 times from the first row. With RowCount 5 and Index 9 it moves 4
        ' times, so it lands on the last row.
        If Index >= RowCount Then
            ' With RowCount 0 and Index 0 this branch runs; the loop bound 0 To -2 runs no times,
            ' so only Rewind happens.
            Rewind()
            For i = 0 To RowCount - 2
                MoveNext()
            Next
        Else
            If Index <= 0 Then
                Rewind()
            Else
                Rewind()

                ' Index steps from the first row, so Index counts from zero: Index 1 is the second
                ' row.
                For i = 0 To Index - 1
                    MoveNext()
                Next
            End If
        End If

    End Sub
#End Region

#Region "JoinsProxy"
    ''' <summary>
    ''' Cria o proxy para uso da instrução Joins
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is registered with the base Query only on the first read, so the query and
            ' this property share the one JoinsProxy instance.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
#End Region

#Region "ValidaDados"
    ''' <summary>
    ''' Only the not-null check runs here, and any exception from it is passed on unchanged to
    ''' Insert, Alter or AddNew before they touch the data.
    ''' </summary>
    Private Sub ValidaDados(objExtratoAuditoriaInfo As ExtratoAuditoriaInfo)
        Try
            ' Valida Not Null constraint
            Me.ValidaDadosNotNull(objExtratoAuditoriaInfo)

            ' Valida length constraint : Feito automaticamente na atribuição de valores nos campos

        Catch Exc As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Called by both Delete overloads before anything is removed. Its Try block holds no
    ''' statements.
    ''' </summary>
    Private Sub ValidaDELETE(DataAud_exa As Date, Num_exa As Integer)
        Try
            ' Valida referencial constraint/restrict

            ' Valida Cascade delete : Feito automaticamente na classe de Negócio

        Catch Exc As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects the name of each required field that is missing, then raises one exception that
    ''' lists them all, so the caller sees every gap at once instead of only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objExtratoAuditoriaInfo As ExtratoAuditoriaInfo)
        Dim ResultadoXml As String = ""

        Try
            ' The three date fields are checked against a midnight date literal, while the string
            ' fields are checked only for Nothing, so an empty string passes.
            If objExtratoAuditoriaInfo.DataAud_exa = "#12:00:00 AM#" Then ResultadoXml += "DataAud_exa,"
            If objExtratoAuditoriaInfo.ContaBanco_exa Is Nothing Then ResultadoXml += "ContaBanco_exa,"
            If objExtratoAuditoriaInfo.UsrCad_exa Is Nothing Then ResultadoXml += "UsrCad_exa,"
            If objExtratoAuditoriaInfo.DataCad_exa = "#12:00:00 AM#" Then ResultadoXml += "DataCad_exa,"
            If objExtratoAuditoriaInfo.ContaBancoExtrato_exa Is Nothing Then ResultadoXml += "ContaBancoExtrato_exa,"
            If objExtratoAuditoriaInfo.CNPJCPFExtrato_exa Is Nothing Then ResultadoXml += "CNPJCPFExtrato_exa,"
            If objExtratoAuditoriaInfo.DataExtrato_exa = "#12:00:00 AM#" Then ResultadoXml += "DataExtrato_exa,"

            ' Each name is followed by a comma. With ContaBanco_exa and UsrCad_exa both Nothing,
            ' the message is "ContaBanco_exa,UsrCad_exa," with a trailing comma.
            If ResultadoXml <> "" Then
                ' ExceptionValoresInvalidos gets an empty first argument and the list of field
                ' names as its second.
                Throw New ExceptionValoresInvalidos("", ResultadoXml)
            End If

        Catch Exc As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "AddNew(ExtratoAuditoriaInfo objExtratoAuditoriaInfo)"
    ''' <summary>
    ''' Standard AddNew for saving a business object. 
    ''' </summary>
    ''' <param name="objExtratoAuditoriaInfo">ExtratoAuditoriaInfo objExtratoAuditoriaInfoObject</param>
    Public Overloads Sub AddNew(objExtratoAuditoriaInfo As ExtratoAuditoriaInfo)


        ' Validation runs first, so an invalid Info raises an exception before any row is added or
        ' changed.
        Try
            '#Preenchimento do objExtratoAuditoriaInfoObject com os arquivos que devem ser gravados.

            ValidaDados(objExtratoAuditoriaInfo)

            ' When rows are already loaded, the key is looked up first. If a matching row is
            ' found, no new row is added and the assignments below overwrite that found row, so
            ' this method acts as insert-or-update on the loaded set.
            If Me.RowCount() <> 0 Then
                'antes de adicionar buscamos no banco para ver se ja existe
                'se o pegarPrimaryKey falhar o registro nao existe logo fazemos o addnew
                Me.FindByPrimaryKey(objExtratoAuditoriaInfo)
                ' EOF after FindByPrimaryKey means no row has this key, so a new row is added.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                ' With nothing loaded there is nothing to search, so a new row is always added.
                MyBase.AddNew()
            End If


            ' The assignments go to whichever row is current at this point: the new row, or the
            ' row that FindByPrimaryKey matched.
            Me.DataAud_exa = objExtratoAuditoriaInfo.DataAud_exa
            Me.Num_exa = objExtratoAuditoriaInfo.Num_exa
            Me.Empresa_exa = objExtratoAuditoriaInfo.Empresa_exa
            Me.NumeroBanco_exa = objExtratoAuditoriaInfo.NumeroBanco_exa
            Me.ContaBanco_exa = objExtratoAuditoriaInfo.ContaBanco_exa
            Me.UsrCad_exa = objExtratoAuditoriaInfo.UsrCad_exa
            Me.DataCad_exa = objExtratoAuditoriaInfo.DataCad_exa
            Me.Status_exa = objExtratoAuditoriaInfo.Status_exa
            Me.ValCredUAU_exa = objExtratoAuditoriaInfo.ValCredUAU_exa
            Me.ValCredExtrato_exa = objExtratoAuditoriaInfo.ValCredExtrato_exa
            Me.ValDifCred_exa = objExtratoAuditoriaInfo.ValDifCred_exa
            Me.ValDebUAU_exa = objExtratoAuditoriaInfo.ValDebUAU_exa
            Me.ValDebExtrato_exa = objExtratoAuditoriaInfo.ValDebExtrato_exa
            Me.ValDifDeb_exa = objExtratoAuditoriaInfo.ValDifDeb_exa
            Me.NumeroBancoExtrato_exa = objExtratoAuditoriaInfo.NumeroBancoExtrato_exa
            Me.ContaBancoExtrato_exa = objExtratoAuditoriaInfo.ContaBancoExtrato_exa
            Me.CNPJCPFExtrato_exa = objExtratoAuditoriaInfo.CNPJCPFExtrato_exa
            Me.StatusConciliacao_exa = objExtratoAuditoriaInfo.StatusConciliacao_exa
            Me.ValSaldoIniUau_exa = objExtratoAuditoriaInfo.ValSaldoIniUau_exa
            Me.ValCredEletUAU_exa = objExtratoAuditoriaInfo.ValCredEletUAU_exa
            Me.ValDebEletUAU_exa = objExtratoAuditoriaInfo.ValDebEletUAU_exa
            Me.ValSaldoFimUau_exa = objExtratoAuditoriaInfo.ValSaldoFimUau_exa
            Me.ValSaldoIniExtrato_exa = objExtratoAuditoriaInfo.ValSaldoIniExtrato_exa
            Me.ValCredEletExtrato_exa = objExtratoAuditoriaInfo.ValCredEletExtrato_exa
            Me.ValDebEletExtrato_exa = objExtratoAuditoriaInfo.ValDebEletExtrato_exa
            Me.ValSaldoFimExtrato_exa = objExtratoAuditoriaInfo.ValSaldoFimExtrato_exa
            Me.ValDifSaldoIni_exa = objExtratoAuditoriaInfo.ValDifSaldoIni_exa
            Me.ValDifCredElet_exa = objExtratoAuditoriaInfo.ValDifCredElet_exa
            Me.ValDifDebElet_exa = objExtratoAuditoriaInfo.ValDifDebElet_exa
            Me.ValDifSaldoFim_exa = objExtratoAuditoriaInfo.ValDifSaldoFim_exa
            Me.StatusControleFin_exa = objExtratoAuditoriaInfo.StatusControleFin_exa
            ' For the nullable columns the null flag is checked on the Info, so a null there stays
            ' null in the row rather than being turned into the Info field's default value.
            If objExtratoAuditoriaInfo.IsColumnNull(objExtratoAuditoriaInfo.ColumnNames.CodigoCmf_exa) Then
                Me.SetColumnNull(objExtratoAuditoriaInfo.ColumnNames.CodigoCmf_exa)
            Else
                Me.CodigoCmf_exa = objExtratoAuditoriaInfo.CodigoCmf_exa
            End If
            If objExtratoAuditoriaInfo.IsColumnNull(objExtratoAuditoriaInfo.ColumnNames.ObsValidacao_exa) Then
                Me.SetColumnNull(objExtratoAuditoriaInfo.ColumnNames.ObsValidacao_exa)
            Else
                Me.ObsValidacao_exa = objExtratoAuditoriaInfo.ObsValidacao_exa
            End If
            If objExtratoAuditoriaInfo.IsColumnNull(objExtratoAuditoriaInfo.ColumnNames.DataValidacao_exa) Then
                Me.SetColumnNull(objExtratoAuditoriaInfo.ColumnNames.DataValidacao_exa)
            Else
                Me.DataValidacao_exa = objExtratoAuditoriaInfo.DataValidacao_exa
            End If
            If objExtratoAuditoriaInfo.IsColumnNull(objExtratoAuditoriaInfo.ColumnNames.UsrValidou_exa) Then
                Me.SetColumnNull(objExtratoAuditoriaInfo.ColumnNames.UsrValidou_exa)
            Else
                Me.UsrValidou_exa = objExtratoAuditoriaInfo.UsrValidou_exa
            End If
            ' PossuiRetroativo_exa and DataExtrato_exa are copied directly, with no null check.
            Me.PossuiRetroativo_exa = objExtratoAuditoriaInfo.PossuiRetroativo_exa
            Me.DataExtrato_exa = objExtratoAuditoriaInfo.DataExtrato_exa
            If objExtratoAuditoriaInfo.IsColumnNull(objExtratoAuditoriaInfo.ColumnNames.ArquivoExtrato_exa) Then
                Me.SetColumnNull(objExtratoAuditoriaInfo.ColumnNames.ArquivoExtrato_exa)
            Else
                Me.ArquivoExtrato_exa = objExtratoAuditoriaInfo.ArquivoExtrato_exa
            End If
            If objExtratoAuditoriaInfo.IsColumnNull(objExtratoAuditoriaInfo.ColumnNames.ValSaldoBloqueado24h_exa) Then
                Me.SetColumnNull(objExtratoAuditoriaInfo.ColumnNames.ValSaldoBloqueado24h_exa)
            Else
                Me.ValSaldoBloqueado24h_exa = objExtratoAuditoriaInfo.ValSaldoBloqueado24h_exa
            End If
            If objExtratoAuditoriaInfo.IsColumnNull(objExtratoAuditoriaInfo.ColumnNames.ValSaldoBloqueadoAcima24h_exa) Then
                Me.SetColumnNull(objExtratoAuditoriaInfo.ColumnNames.ValSaldoBloqueadoAcima24h_exa)
            Else
                Me.ValSaldoBloqueadoAcima24h_exa = objExtratoAuditoriaInfo.ValSaldoBloqueadoAcima24h_exa
            End If
            If objExtratoAuditoriaInfo.IsColumnNull(objExtratoAuditoriaInfo.ColumnNames.NomeArquivo_exa) Then
                Me.SetColumnNull(objExtratoAuditoriaInfo.ColumnNames.NomeArquivo_exa)
            Else
                Me.NomeArquivo_exa = objExtratoAuditoriaInfo.NomeArquivo_exa
            End If
            If objExtratoAuditoriaInfo.IsColumnNull(objExtratoAuditoriaInfo.ColumnNames.LocalArquivo_exa) Then
                Me.SetColumnNull(objExtratoAuditoriaInfo.ColumnNames.LocalArquivo_exa)
            Else
                Me.LocalArquivo_exa = objExtratoAuditoriaInfo.LocalArquivo_exa
            End If
        Catch Exc As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Insert(ExtratoAuditoriaInfo objExtratoAuditoriaInfo)"
    ''' <summary>
    ''' Standard Insert for saving a business object.
    ''' </summary>
    ''' <param name="objExtratoAuditoriaInfo">ExtratoAuditoriaInfo objExtratoAuditoriaInfoObject</param>
    Public Sub Insert(objExtratoAuditoriaInfo As ExtratoAuditoriaInfo)
        Try
            ' Validation runs before the base Insert, so a missing required field stops the
            ' insert.
            ValidaDados(objExtratoAuditoriaInfo)
            MyBase.Insert(objExtratoAuditoriaInfo)
        Catch Exc As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Alter(ExtratoAuditoriaInfo objExtratoAuditoriaInfo)"
    ''' <summary>
    ''' Standard Alter for saving a business object.
    ''' </summary>
    ''' <param name="objExtratoAuditoriaInfo">ExtratoAuditoriaInfo objExtratoAuditoriaInfoObject</param>
    Public Sub Alter(objExtratoAuditoriaInfo As ExtratoAuditoriaInfo)
        Try
            ' Alter validates the same way as Insert before calling the base Alter.
            ValidaDados(objExtratoAuditoriaInfo)
            MyBase.Alter(objExtratoAuditoriaInfo)
        Catch Exc As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete(DataAud_exa,Num_exa)"
    ''' <summary>
    ''' Standard Delete for removing a business object.
    ''' </summary>
    ''' <remarks>
    ''' <para>Obtain the informed primary keys to load the object</para>
    ''' <para>and consequently delete.</para>
    ''' </remarks>
    Public Sub Delete(DataAud_exa As Date, Num_exa As Integer)

        Try
            ' The check runs on the raw keys here and again inside the Info overload that this
            ' method calls.
            ValidaDELETE(DataAud_exa, Num_exa)

            'Preenchimento do objExtratoAuditoriaInfoObject com os arquivos primary key
            Dim objExtratoAuditoriaInfoObject As New ExtratoAuditoriaInfo
            ' Only the two key fields are set on the new Info; every other field keeps its
            ' default, and the Info overload needs only the key.
            objExtratoAuditoriaInfoObject.DataAud_exa = DataAud_exa
            objExtratoAuditoriaInfoObject.Num_exa = Num_exa

            Delete(objExtratoAuditoriaInfoObject)

        Catch Exc As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Standard Delete for removing a business object.
    ''' </summary>
    ''' <param name="objExtratoAuditoriaInfo">ExtratoAuditoriaInfo objExtratoAuditoriaInfoObject</param>
    Public Sub Delete(objExtratoAuditoriaInfo As ExtratoAuditoriaInfo)

        ' Dados is not used in this method.
        Dim Dados As New ExtratoAuditoria


        Try
            ValidaDELETE(objExtratoAuditoriaInfo.DataAud_exa,
                             objExtratoAuditoriaInfo.Num_exa)

            ' The base Delete runs first. The block below then keeps the rows loaded in memory in
            ' line with it, removing the same key when rows are loaded.
            MyBase.Delete(objExtratoAuditoriaInfo)

            ' With no rows loaded there is no local copy to remove, so the cursor and filter are
            ' left as they are.
            If Me.RowCount <> 0 Then

                'Procura a posição do DataAud_exa e Num_exa que deve ser deletado 
                ' de acordo com a filtragem apresentada
                MyBase.ArmazenarPosicaoEFiltro()

                'Preenchimento do objExtratoAuditoriaInfoObject com os arquivos primary key
                Dim objExtratoAuditoriaInfoObject As New ExtratoAuditoriaInfo
                ' A key-only Info is built so that the lookup is given just the primary key and
                ' nothing else from the caller's object.
                objExtratoAuditoriaInfoObject.DataAud_exa = objExtratoAuditoriaInfo.DataAud_exa
                objExtratoAuditoriaInfoObject.Num_exa = objExtratoAuditoriaInfo.Num_exa

                'Se encontrar o registro
                MyBase.FindByPrimaryKey(objExtratoAuditoriaInfoObject)

                ' Not EOF means the key was found among the loaded rows. The row is deleted from
                ' the view and AcceptChanges is called, so the removal is committed locally and
                ' not held as a pending change.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If

                'Restaura as posições de acordo com a filtragem
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch Exc As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "GetInfoData()"
    ''' <summary>
    ''' Standard method for getting the current business object's data
    ''' of a set of data.
    ''' </summary>
    ''' <returns>
    ''' The Info class filled with the values of properties.
    ''' </returns>
    Public Function GetInfoData() As ExtratoAuditoriaInfo

        ' Fields not set below keep the defaults of a new ExtratoAuditoriaInfo.
        Dim Dados As New ExtratoAuditoriaInfo


        ' The fields are filled unless EOF or BOF is true, which is the case when there is
        ' no current row. In that case an Info with every field at its default is returned.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            ' Fields without a null check are read directly from the current row.
            Dados.DataAud_exa = Me.DataAud_exa
            Dados.Num_exa = Me.Num_exa
            Dados.Empresa_exa = Me.Empresa_exa
            Dados.NumeroBanco_exa = Me.NumeroBanco_exa
            Dados.ContaBanco_exa = Me.ContaBanco_exa
            Dados.UsrCad_exa = Me.UsrCad_exa
            Dados.DataCad_exa = Me.DataCad_exa
            Dados.Status_exa = Me.Status_exa
            Dados.ValCredUAU_exa = Me.ValCredUAU_exa
            Dados.ValCredExtrato_exa = Me.ValCredExtrato_exa
            Dados.ValDifCred_exa = Me.ValDifCred_exa
            Dados.ValDebUAU_exa = Me.ValDebUAU_exa
            Dados.ValDebExtrato_exa = Me.ValDebExtrato_exa
            Dados.ValDifDeb_exa = Me.ValDifDeb_exa
            Dados.NumeroBancoExtrato_exa = Me.NumeroBancoExtrato_exa
            Dados.ContaBancoExtrato_exa = Me.ContaBancoExtrato_exa
            Dados.CNPJCPFExtrato_exa = Me.CNPJCPFExtrato_exa
            Dados.StatusConciliacao_exa = Me.StatusConciliacao_exa
            Dados.ValSaldoIniUau_exa = Me.ValSaldoIniUau_exa
            Dados.ValCredEletUAU_exa = Me.ValCredEletUAU_exa
            Dados.ValDebEletUAU_exa = Me.ValDebEletUAU_exa
            Dados.ValSaldoFimUau_exa = Me.ValSaldoFimUau_exa
            Dados.ValSaldoIniExtrato_exa = Me.ValSaldoIniExtrato_exa
            Dados.ValCredEletExtrato_exa = Me.ValCredEletExtrato_exa
            Dados.ValDebEletExtrato_exa = Me.ValDebEletExtrato_exa
            Dados.ValSaldoFimExtrato_exa = Me.ValSaldoFimExtrato_exa
            Dados.ValDifSaldoIni_exa = Me.ValDifSaldoIni_exa
            Dados.ValDifCredElet_exa = Me.ValDifCredElet_exa
            Dados.ValDifDebElet_exa = Me.ValDifDebElet_exa
            Dados.ValDifSaldoFim_exa = Me.ValDifSaldoFim_exa
            Dados.StatusControleFin_exa = Me.StatusControleFin_exa
            ' Each nullable column is copied only when it is not null; otherwise the Info field
            ' keeps its default, so a null in the row is never read through the typed property.
            If Not Me.IsColumnNull(_ExtratoAuditoria.ColumnNames.CodigoCmf_exa) Then
                Dados.CodigoCmf_exa = Me.CodigoCmf_exa
            End If
            If Not Me.IsColumnNull(_ExtratoAuditoria.ColumnNames.ObsValidacao_exa) Then
                Dados.ObsValidacao_exa = Me.ObsValidacao_exa
            End If
            If Not Me.IsColumnNull(_ExtratoAuditoria.ColumnNames.DataValidacao_exa) Then
                Dados.DataValidacao_exa = Me.DataValidacao_exa
            End If
            If Not Me.IsColumnNull(_ExtratoAuditoria.ColumnNames.UsrValidou_exa) Then
                Dados.UsrValidou_exa = Me.UsrValidou_exa
            End If
            Dados.PossuiRetroativo_exa = Me.PossuiRetroativo_exa
            Dados.DataExtrato_exa = Me.DataExtrato_exa
            If Not Me.IsColumnNull(_ExtratoAuditoria.ColumnNames.ArquivoExtrato_exa) Then
                Dados.ArquivoExtrato_exa = Me.ArquivoExtrato_exa
            End If
            If Not Me.IsColumnNull(_ExtratoAuditoria.ColumnNames.ValSaldoBloqueado24h_exa) Then
                Dados.ValSaldoBloqueado24h_exa = Me.ValSaldoBloqueado24h_exa
            End If
            If Not Me.IsColumnNull(_ExtratoAuditoria.ColumnNames.ValSaldoBloqueadoAcima24h_exa) Then
                Dados.ValSaldoBloqueadoAcima24h_exa = Me.ValSaldoBloqueadoAcima24h_exa
            End If
            If Not Me.IsColumnNull(_ExtratoAuditoria.ColumnNames.NomeArquivo_exa) Then
                Dados.NomeArquivo_exa = Me.NomeArquivo_exa
            End If
            If Not Me.IsColumnNull(_ExtratoAuditoria.ColumnNames.LocalArquivo_exa) Then
                Dados.LocalArquivo_exa = Me.LocalArquivo_exa
            End If

        End If

        ' The Info is returned filled, or left at its defaults when there is no current row.
        Return Dados

    End Function
#End Region

#Region "Parameters"


    ''' <summary>
    '''     Represents the parameters for the object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class Parameters

        ''' <summary>
        ''' Each Shared property calls CriaADODBAParameter again on every read, so each command that
        ''' appends it gets the result of its own call. DateTime and integer types pass 0 as the
        ''' size.
        ''' </summary>
        Public Shared ReadOnly Property DataAud_exa() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAud_exa", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Num_exa() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_exa", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_exa() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_exa", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumeroBanco_exa() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumeroBanco_exa", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ContaBanco_exa() As UAUADODB.Parameter
            Get
                ' ContaBanco_exa is a VarChar with size 20, the same size as ContaBancoExtrato_exa
                ' below.
                Return UAUADODBUtil.CriaADODBAParameter("@ContaBanco_exa", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_exa() As UAUADODB.Parameter
            Get
                ' UsrCad_exa is a VarChar with size 8.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_exa", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_exa() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_exa", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Status_exa() As UAUADODB.Parameter
            Get
                ' Status_exa is passed as a TinyInt.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_exa", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValCredUAU_exa() As UAUADODB.Parameter
            Get
                ' The value fields pass an ADO data type, adDouble, with 18 and 6, where the other
                ' properties pass a SqlDbType and a single size.
                Return UAUADODBUtil.CriaADODBAParameter("@ValCredUAU_exa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValCredExtrato_exa() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCredExtrato_exa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValDifCred_exa() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDifCred_exa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValDebUAU_exa() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDebUAU_exa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValDebExtrato_exa() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDebExtrato_exa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValDifDeb_exa() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDifDeb_exa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property NumeroBancoExtrato_exa() As UAUADODB.Parameter
            Get
                ' NumeroBancoExtrato_exa has the same SmallInt type as NumeroBanco_exa.
                Return UAUADODBUtil.CriaADODBAParameter("@NumeroBancoExtrato_exa", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ContaBancoExtrato_exa() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaBancoExtrato_exa", SqlDbType.VarChar, 20)
            End Get
        End Property


    End Class
#End Region
End Class
