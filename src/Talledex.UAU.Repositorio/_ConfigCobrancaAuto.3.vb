' Data-access entity for a table whose key is the identity column Num_cca, built on
' SqlClientEntity and ADO commands. Callers pass a ConfigCobrancaAutoInfo to AddNew, Insert or
' Alter, and each of these runs the required-field checks before touching the recordset or handing
' the object to the base class. The base class's command overrides here build parameterised
' INSERT, UPDATE and DELETE text. Every command takes its parameter order from CreateParameters,
' and the positional ? markers depend on that order. The current row of DefaultView is state
' shared by Item, AddNew, Delete and GetInfoData, which move it or read from it.
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Text

Partial Public MustInherit Class _ConfigCobrancaAuto
    Inherits Talledex.UAU.DAL.SqlClientEntity


#Region "Campos"
    ''' <summary>
    ''' Text view of the ValidarTermo_cca boolean column, in which an empty string stands for
    ''' database NULL in both directions; GetBooleanAsString and SetBooleanAsString do the
    ''' conversion to and from text.
    ''' </summary>
    Public Overridable Property s_ValidarTermo_cca() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValidarTermo_cca) Then
                Return String.Empty
            End If
            ' The value is turned into text only after the NULL check above, so the conversion
            ' never receives a NULL column.
            Return GetBooleanAsString(GetField(Me.fields.ValidarTermo_cca, ColumnNames.ValidarTermo_cca))
        End Get
        Set(ByVal Value As String)
            ' In VB, comparing Nothing with String.Empty yields True, so assigning Nothing also
            ' sets the column to NULL and never reaches the conversion.
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.ValidarTermo_cca)
                Exit Property
            End If
            Me.ValidarTermo_cca = SetBooleanAsString(Value)
        End Set
    End Property


    ''' <summary>
    ''' Same empty-string-as-NULL mapping as s_ValidarTermo_cca, applied to the
    ''' SoAgrupaVendaVinc_cca boolean column.
    ''' </summary>
    Public Overridable Property s_SoAgrupaVendaVinc_cca() As String
        Get
            If Me.IsColumnNull(ColumnNames.SoAgrupaVendaVinc_cca) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(Me.fields.SoAgrupaVendaVinc_cca, ColumnNames.SoAgrupaVendaVinc_cca))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.SoAgrupaVendaVinc_cca)
                Exit Property
            End If
            Me.SoAgrupaVendaVinc_cca = SetBooleanAsString(Value)
        End Set
    End Property


#End Region 'Campos

#Region "Classes Internas"

    ''' <summary>
    ''' The clause is created on first access and then reused, so conditions set through Where in
    ''' separate statements accumulate on one WhereClause bound to this entity.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lazy pattern as Where: each entity builds one AggregateClause on first use.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' Each property in Parameters calls CriaADODBAParameter on every access instead of
        ''' caching, and names the parameter after its column with an @ prefix. GetInsertCommand
        ''' depends on that naming because it strips the @ to build the column list. Num_cca is the
        ''' identity key, so it is left out of the INSERT columns and used as an output parameter.
        ''' </summary>
        Public Shared ReadOnly Property Num_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_cca", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_cca As UAUADODB.Parameter
            Get
                ' VarChar with a declared size of 100; the Bit, Int, TinyInt and SmallInt
                ' parameters pass 0 as the size.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descr_cca", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property GerarParcelasDeVendas_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@GerarParcelasDeVendas_cca", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GerarParcelasDeTransFin_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@GerarParcelasDeTransFin_cca", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ExecutarTodoDia_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ExecutarTodoDia_cca", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorMinimoBoleto_cca As UAUADODB.Parameter
            Get
                ' Unlike the others, this parameter passes an ADO DataTypeEnum value and an extra
                ' Short argument, so it goes through a different overload of CriaADODBAParameter.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorMinimoBoleto_cca", UAUADODB.DataTypeEnum.adDouble, 18, CShort(2))
            End Get
        End Property

        Public Shared ReadOnly Property QtdeMesesVencBoleto_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeMesesVencBoleto_cca", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeMesesGeracaoBoleto_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeMesesGeracaoBoleto_cca", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GerarBoletosAgrupados_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@GerarBoletosAgrupados_cca", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AgruparBoletosContratosDiferentes_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AgruparBoletosContratosDiferentes_cca", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DesconsiderarLinksDasVendas_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DesconsiderarLinksDasVendas_cca", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EnviarBoletosPorEmail_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EnviarBoletosPorEmail_cca", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ImprimirPersonDoProdNaMsgBoleto_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ImprimirPersonDoProdNaMsgBoleto_cca", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BoletoComReciboSacadoDetalhado_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BoletoComReciboSacadoDetalhado_cca", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BoletoComReciboSacadoDetalhadoShop_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BoletoComReciboSacadoDetalhadoShop_cca", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmailRemetente_cca As UAUADODB.Parameter
            Get
                ' VarChar sized 150. AddNew carries a NULL in this column over as NULL instead of
                ' copying a value.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmailRemetente_cca", System.Data.SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property NaoGerarBoletosDadosIncomp_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NaoGerarBoletosDadosIncomp_cca", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AcrescentarResiduo_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AcrescentarResiduo_cca", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCalculoIgualProrrogacao_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCalculoIgualProrrogacao_cca", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SomenteParcCorrecaoProRata_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@SomenteParcCorrecaoProRata_cca", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NaoIncluirParcStatusEmBanco_cca As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NaoIncluirParcStatusEmBanco_cca", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

    End Class

#End Region 'Classes Internas

#Region "Metodos Abstratos do BusinessEntity"

    ''' <summary>
    ''' Builds INSERT text whose ? markers match the parameter collection by position: one marker
    ''' per non-key column, then a final marker bound to Num_cca, which receives SCOPE_IDENTITY().
    ''' This works only because CreateParameters appends Num_cca last.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim lstFields As StringBuilder = New StringBuilder()
        Dim lstParameters As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        Dim p As Parameter
        ' Column names come from parameter names with the @ removed, so each parameter name has to
        ' match its column name. For example, with parameters @A, @B and @Num_cca, lstFields
        ' becomes "[A],[B]," and lstParameters becomes "?,?,".
        For Each p In cmd.Parameters()
            If p.Name <> ( _ConfigCobrancaAuto.Parameters.Num_cca.Name ) Then
                lstFields.Append("["  )
                lstFields.Append( p.Name.Replace( "@" , "" )  )
                lstFields.Append("],"  )
                lstParameters.Append("?,")
            End If
        Next
        Dim paramIdentity As Parameter = New UAUADODB.ParameterClass
        ' Marking Num_cca as an output parameter lets the identity selected at the end of the text
        ' come back through that parameter after execution.
        cmd.Parameters(_ConfigCobrancaAuto.Parameters.Num_cca.Name).Direction = ParameterDirectionEnum.adParamOutput


        ' ToString(0, Length - 1) drops the trailing comma, so the example yields INSERT INTO
        ' [table] ([A],[B]) VALUES (?,?) SELECT ? = SCOPE_IDENTITY(), with the third ? bound to
        ' Num_cca. SCOPE_IDENTITY returns the identity produced in this scope, not one produced by
        ' a trigger.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
                    " SELECT {3} = SCOPE_IDENTITY() " & _
                    " ", New Object() {Me.QuerySource, lstFields.ToString(0, lstFields.Length - 1), lstParameters.ToString(0, lstParameters.Length - 1), "?"})

        Return cmd
    End Function	


    ''' <summary>
    ''' Uses the same parameter order as the insert. GetSQLUpdate builds the statement text from
    ''' that collection, so the order in CreateParameters also governs the update.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function	


    ''' <summary>
    ''' Needs only the key parameter. CriaDeclaracaoParametros produces the leading text from the
    ''' parameter collection, and the DELETE with the condition from GetWherePrimaryKey is appended
    ''' after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim lstFields As New StringBuilder
        Dim cmd As Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.Num_cca )
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & _
                    Me.QuerySource & "] WHERE " & _
                    Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The order here matters: every column parameter comes first and Num_cca comes last, because
    ''' the insert markers are positional and the final ? in the insert text belongs to the key. A
    ''' new column has to be appended before Num_cca, and also copied in AddNew and GetInfoData.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.Descr_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.GerarParcelasDeVendas_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.GerarParcelasDeTransFin_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.ExecutarTodoDia_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.ValorMinimoBoleto_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.QtdeMesesVencBoleto_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.QtdeMesesGeracaoBoleto_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.GerarBoletosAgrupados_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.AgruparBoletosContratosDiferentes_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.DesconsiderarLinksDasVendas_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.EnviarBoletosPorEmail_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.ImprimirPersonDoProdNaMsgBoleto_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.BoletoComReciboSacadoDetalhado_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.BoletoComReciboSacadoDetalhadoShop_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.EmailRemetente_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.NaoGerarBoletosDadosIncomp_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.AcrescentarResiduo_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.DataCalculoIgualProrrogacao_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.SomenteParcCorrecaoProRata_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.NaoIncluirParcStatusEmBanco_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.ExcluirBoletosExpirados_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.UtilizarFiltrosGeracaoCarne_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.QtdeMesesGeracaoBoletoFiltro_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.NaoInserirVendasComParcAtrasoFiltro_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.DiasCarenciaParcEmAtrasoFiltro_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.NaoBuscarParcAposViradaFiltro_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.DataCad_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.UsrCad_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.AtInat_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.UtilizarPadraoCobrancaDaObra_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.UtilizarPadraoCobrancaAvulsoDaObra_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.ExecutarRecorrente_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.QtdeDiasVendasCriadas_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.NaoUtilizaRegistroOnline )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.Antecipado_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.ValidarTermo_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.SoAgrupaVendaVinc_cca )
        cmd.Parameters.Append( _ConfigCobrancaAuto.Parameters.Num_cca )

    End Sub

    ''' <summary>
    ''' The key has a single column, and GetIdentityField returns the same one, so the key value is
    ''' generated by the database rather than supplied on insert.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Num_cca"}

    End Function

    Protected Overrides Function GetIdentityField() As String

        Return "Num_cca"
                        
    End Function	

    ''' <summary>
    ''' Moves the cursor to a zero-based row: after Rewind, an Index inside the range moves forward
    ''' Index rows, so Index 2 ends on the third row. An Index of zero or less stays on the first
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An index at or past RowCount calls MoveNext once for every row after the first,
        ' starting from the first one.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            ' With RowCount = 5 and Index = 7, the loop runs for i = 0 to 3, making four moves and
            ' ending on the fifth row. With no rows, the loop does not run at all.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub	
#End Region 'Metodos Abstratos do BusinessEntity

#Region "Join"
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property


#End Region 'Join

#Region "Metodos CRUD"
    ''' <summary>
    ''' The bare Throw keeps the original stack trace of ExceptionValoresInvalidos for the caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigCobrancaAutoInfo As ConfigCobrancaAutoInfo)
        Try
            Me.ValidaDadosNotNull(objConfigCobrancaAutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_cca As Integer)
    End Sub

    ''' <summary>
    ''' Collects every missing required field before throwing, so one call reports all of them. With
    ''' Descr_cca and UsrCad_cca both Nothing, the list is "Descr_cca,UsrCad_cca,", trailing comma
    ''' included. An empty Descr_cca string passes, because only Nothing is checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigCobrancaAutoInfo As ConfigCobrancaAutoInfo)
        Dim strCamposInvalidos As String = ""
        Try
            If objConfigCobrancaAutoInfo.Descr_cca Is Nothing Then
                strCamposInvalidos &= "Descr_cca,"
            End If
            ' A VB date literal with no date part falls on 1 January of year 1, which is the
            ' default value of Date, so an unset DataCad_cca counts as missing.
            If objConfigCobrancaAutoInfo.DataCad_cca = #12:00:00 AM# Then
                strCamposInvalidos &= "DataCad_cca,"
            End If
            If objConfigCobrancaAutoInfo.UsrCad_cca Is Nothing Then
                strCamposInvalidos &= "UsrCad_cca,"
            End If
            If strCamposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCamposInvalidos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills a row in the loaded recordset from the info object after validation; it does not write
    ''' to the database itself. Num_cca is never assigned here, because it is the identity column.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigCobrancaAutoInfo As ConfigCobrancaAutoInfo)
        Try
            'Primeiro valida os dados do usu?rio
            Me.ValidaDados(objConfigCobrancaAutoInfo)
            'verifica se existe algum tipo de duplicidade
            If Me.RowCount <> 0 Then
                ' The search runs only when rows are loaded. If a row with the info's key is
                ' found, no row is added and the assignments below land on the row that is current
                ' after the search. If no row is found, or nothing is loaded, a new row is
                ' appended and filled.
                Me.FindByPrimaryKey(objConfigCobrancaAutoInfo)
                '? este tipo de duplicidade, se encontrada, ocorr? somente com chaves simples do tipo N?mero e varia??o
                '? do codigo, ou std_codigo ou outro que seja ?nica.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Me.Descr_cca = objConfigCobrancaAutoInfo.Descr_cca
            Me.GerarParcelasDeVendas_cca = objConfigCobrancaAutoInfo.GerarParcelasDeVendas_cca
            Me.GerarParcelasDeTransFin_cca = objConfigCobrancaAutoInfo.GerarParcelasDeTransFin_cca
            Me.ExecutarTodoDia_cca = objConfigCobrancaAutoInfo.ExecutarTodoDia_cca
            Me.ValorMinimoBoleto_cca = objConfigCobrancaAutoInfo.ValorMinimoBoleto_cca
            Me.QtdeMesesVencBoleto_cca = objConfigCobrancaAutoInfo.QtdeMesesVencBoleto_cca
            Me.QtdeMesesGeracaoBoleto_cca = objConfigCobrancaAutoInfo.QtdeMesesGeracaoBoleto_cca
            Me.GerarBoletosAgrupados_cca = objConfigCobrancaAutoInfo.GerarBoletosAgrupados_cca
            Me.AgruparBoletosContratosDiferentes_cca = objConfigCobrancaAutoInfo.AgruparBoletosContratosDiferentes_cca
            Me.DesconsiderarLinksDasVendas_cca = objConfigCobrancaAutoInfo.DesconsiderarLinksDasVendas_cca
            Me.EnviarBoletosPorEmail_cca = objConfigCobrancaAutoInfo.EnviarBoletosPorEmail_cca
            Me.ImprimirPersonDoProdNaMsgBoleto_cca = objConfigCobrancaAutoInfo.ImprimirPersonDoProdNaMsgBoleto_cca
            Me.BoletoComReciboSacadoDetalhado_cca = objConfigCobrancaAutoInfo.BoletoComReciboSacadoDetalhado_cca
            Me.BoletoComReciboSacadoDetalhadoShop_cca = objConfigCobrancaAutoInfo.BoletoComReciboSacadoDetalhadoShop_cca
            ' EmailRemetente_cca is the only field copied here with a NULL check, so its NULL
            ' state is carried over explicitly instead of reading the typed value.
            If objConfigCobrancaAutoInfo.IsColumnNull(objConfigCobrancaAutoInfo.ColumnNames().EmailRemetente_cca) Then
                Me.SetColumnNull(objConfigCobrancaAutoInfo.ColumnNames().EmailRemetente_cca)
            Else
                Me.EmailRemetente_cca = objConfigCobrancaAutoInfo.EmailRemetente_cca
            End If
            Me.NaoGerarBoletosDadosIncomp_cca = objConfigCobrancaAutoInfo.NaoGerarBoletosDadosIncomp_cca
            Me.AcrescentarResiduo_cca = objConfigCobrancaAutoInfo.AcrescentarResiduo_cca
            Me.DataCalculoIgualProrrogacao_cca = objConfigCobrancaAutoInfo.DataCalculoIgualProrrogacao_cca
            Me.SomenteParcCorrecaoProRata_cca = objConfigCobrancaAutoInfo.SomenteParcCorrecaoProRata_cca
            Me.NaoIncluirParcStatusEmBanco_cca = objConfigCobrancaAutoInfo.NaoIncluirParcStatusEmBanco_cca
            Me.ExcluirBoletosExpirados_cca = objConfigCobrancaAutoInfo.ExcluirBoletosExpirados_cca
            Me.UtilizarFiltrosGeracaoCarne_cca = objConfigCobrancaAutoInfo.UtilizarFiltrosGeracaoCarne_cca
            Me.QtdeMesesGeracaoBoletoFiltro_cca = objConfigCobrancaAutoInfo.QtdeMesesGeracaoBoletoFiltro_cca
            Me.NaoInserirVendasComParcAtrasoFiltro_cca = objConfigCobrancaAutoInfo.NaoInserirVendasComParcAtrasoFiltro_cca
            Me.DiasCarenciaParcEmAtrasoFiltro_cca = objConfigCobrancaAutoInfo.DiasCarenciaParcEmAtrasoFiltro_cca
            Me.NaoBuscarParcAposViradaFiltro_cca = objConfigCobrancaAutoInfo.NaoBuscarParcAposViradaFiltro_cca
            Me.DataCad_cca = objConfigCobrancaAutoInfo.DataCad_cca
            Me.UsrCad_cca = objConfigCobrancaAutoInfo.UsrCad_cca
            Me.AtInat_cca = objConfigCobrancaAutoInfo.AtInat_cca
            Me.UtilizarPadraoCobrancaDaObra_cca = objConfigCobrancaAutoInfo.UtilizarPadraoCobrancaDaObra_cca
            Me.UtilizarPadraoCobrancaAvulsoDaObra_cca = objConfigCobrancaAutoInfo.UtilizarPadraoCobrancaAvulsoDaObra_cca
            Me.ExecutarRecorrente_cca = objConfigCobrancaAutoInfo.ExecutarRecorrente_cca
            Me.QtdeDiasVendasCriadas_cca = objConfigCobrancaAutoInfo.QtdeDiasVendasCriadas_cca
            Me.NaoUtilizaRegistroOnline = objConfigCobrancaAutoInfo.NaoUtilizaRegistroOnline
            Me.Antecipado_cca = objConfigCobrancaAutoInfo.Antecipado_cca
            Me.ValidarTermo_cca = objConfigCobrancaAutoInfo.ValidarTermo_cca
            Me.SoAgrupaVendaVinc_cca = objConfigCobrancaAutoInfo.SoAgrupaVendaVinc_cca
        Catch ex As Exception
            Throw
        End Try
    End Sub 'AddNew
    ''' <summary>
    ''' The return value is read back from the info object after MyBase.Insert, so it reflects
    ''' whatever that call leaves in Num_cca. The insert command fetches SCOPE_IDENTITY into the
    ''' Num_cca output parameter.
    ''' </summary>
    Public Function Insert(ByVal objConfigCobrancaAutoInfo As ConfigCobrancaAutoInfo) As Integer
        Try
            'Primeiro valida os dados do usu?rio
            Me.ValidaDados(objConfigCobrancaAutoInfo)
            MyBase.Insert(objConfigCobrancaAutoInfo)
            Return objConfigCobrancaAutoInfo.Num_cca
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same required-field checks as Insert and AddNew before handing the info object to
    ''' the base class.
    ''' </summary>
    Public Sub Alter(ByVal objConfigCobrancaAutoInfo As ConfigCobrancaAutoInfo)
        Try
            'Primeiro valida os dados do usu?rio
            Me.ValidaDados(objConfigCobrancaAutoInfo)
            MyBase.Alter(objConfigCobrancaAutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object that holds only the key and delegates to the other overload, so both
    ''' Delete overloads follow the same path. The other fields stay at their defaults.
    ''' </summary>
    Public Sub Delete(ByVal Num_cca As Integer)
        Try
            Me.ValidaDELETE(Num_cca)
            Dim objConfigCobrancaAutoInfo As ConfigCobrancaAutoInfo = New ConfigCobrancaAutoInfo()
            objConfigCobrancaAutoInfo.Num_cca = Num_cca
            Me.Delete(objConfigCobrancaAutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database first through MyBase.Delete. Then, when rows are loaded, it removes
    ''' the matching row from the local recordset so the loaded data no longer shows it. Position
    ''' and filter are stored before FindByPrimaryKey moves the cursor and restored afterwards, so
    ''' the caller keeps its place in the recordset.
    ''' </summary>
    Public Sub Delete(ByVal objConfigCobrancaAutoInfo As ConfigCobrancaAutoInfo)
        Dim ConfigCobrancaAuto As ConfigCobrancaAuto = New ConfigCobrancaAuto
        Dim local As ConfigCobrancaAutoInfo
        Try
            Me.ValidaDELETE(objConfigCobrancaAutoInfo.Num_cca)
            MyBase.Delete(objConfigCobrancaAutoInfo)
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh info object holding only Num_cca is used for the search, so the lookup
                ' depends on the key alone.
                local = New ConfigCobrancaAutoInfo()
                local.Num_cca = objConfigCobrancaAutoInfo.Num_cca
                Me.FindByPrimaryKey(local)
                ' If the row is not in the loaded data, nothing more happens here; the database
                ' delete has already run.
                If Not Me.DefaultView.EOF Then
                 ' Both calls pass adAffectCurrent, which limits them to the record the search
                 ' left current.
                 Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                 Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region 'Metodos CRUD

#Region "Get de Dados"
    ''' <summary>
    ''' Copies the current row into a new info object. When there is no current row (BOF or
    ''' EOF), it returns an info object with no fields copied.
    ''' </summary>
    Public Function GetInfoData() As ConfigCobrancaAutoInfo
        Dim objConfigCobrancaAutoInfo As New ConfigCobrancaAutoInfo()
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            ' Num_cca is copied even though AddNew never sets it, so an info object built here
            ' still carries its key for Alter or Delete.
            objConfigCobrancaAutoInfo.Num_cca = Me.Num_cca
            objConfigCobrancaAutoInfo.Descr_cca = Me.Descr_cca
            objConfigCobrancaAutoInfo.GerarParcelasDeVendas_cca = Me.GerarParcelasDeVendas_cca
            objConfigCobrancaAutoInfo.GerarParcelasDeTransFin_cca = Me.GerarParcelasDeTransFin_cca
            objConfigCobrancaAutoInfo.ExecutarTodoDia_cca = Me.ExecutarTodoDia_cca
            objConfigCobrancaAutoInfo.ValorMinimoBoleto_cca = Me.ValorMinimoBoleto_cca
            objConfigCobrancaAutoInfo.QtdeMesesVencBoleto_cca = Me.QtdeMesesVencBoleto_cca
            objConfigCobrancaAutoInfo.QtdeMesesGeracaoBoleto_cca = Me.QtdeMesesGeracaoBoleto_cca
            objConfigCobrancaAutoInfo.GerarBoletosAgrupados_cca = Me.GerarBoletosAgrupados_cca
            objConfigCobrancaAutoInfo.AgruparBoletosContratosDiferentes_cca = Me.AgruparBoletosContratosDiferentes_cca
            objConfigCobrancaAutoInfo.DesconsiderarLinksDasVendas_cca = Me.DesconsiderarLinksDasVendas_cca
            objConfigCobrancaAutoInfo.EnviarBoletosPorEmail_cca = Me.EnviarBoletosPorEmail_cca
            objConfigCobrancaAutoInfo.ImprimirPersonDoProdNaMsgBoleto_cca = Me.ImprimirPersonDoProdNaMsgBoleto_cca
            objConfigCobrancaAutoInfo.BoletoComReciboSacadoDetalhado_cca = Me.BoletoComReciboSacadoDetalhado_cca
            objConfigCobrancaAutoInfo.BoletoComReciboSacadoDetalhadoShop_cca = Me.BoletoComReciboSacadoDetalhadoShop_cca
            ' EmailRemetente_cca is copied only when the column is not NULL, so a NULL leaves the
            ' info object's own default in place.
            If Not Me.IsColumnNull(ConfigCobrancaAuto.ColumnNames.EmailRemetente_cca) Then
                objConfigCobrancaAutoInfo.EmailRemetente_cca = Me.EmailRemetente_cca
            End If
            objConfigCobrancaAutoInfo.NaoGerarBoletosDadosIncomp_cca = Me.NaoGerarBoletosDadosIncomp_cca
            objConfigCobrancaAutoInfo.AcrescentarResiduo_cca = Me.AcrescentarResiduo_cca
            objConfigCobrancaAutoInfo.DataCalculoIgualProrrogacao_cca = Me.DataCalculoIgualProrrogacao_cca
            objConfigCobrancaAutoInfo.SomenteParcCorrecaoProRata_cca = Me.SomenteParcCorrecaoProRata_cca
            objConfigCobrancaAutoInfo.NaoIncluirParcStatusEmBanco_cca = Me.NaoIncluirParcStatusEmBanco_cca
            objConfigCobrancaAutoInfo.ExcluirBoletosExpirados_cca = Me.ExcluirBoletosExpirados_cca
            objConfigCobrancaAutoInfo.UtilizarFiltrosGeracaoCarne_cca = Me.UtilizarFiltrosGeracaoCarne_cca
            objConfigCobrancaAutoInfo.QtdeMesesGeracaoBoletoFiltro_cca = Me.QtdeMesesGeracaoBoletoFiltro_cca
            objConfigCobrancaAutoInfo.NaoInserirVendasComParcAtrasoFiltro_cca = Me.NaoInserirVendasComParcAtrasoFiltro_cca
            objConfigCobrancaAutoInfo.DiasCarenciaParcEmAtrasoFiltro_cca = Me.DiasCarenciaParcEmAtrasoFiltro_cca
            objConfigCobrancaAutoInfo.NaoBuscarParcAposViradaFiltro_cca = Me.NaoBuscarParcAposViradaFiltro_cca
            objConfigCobrancaAutoInfo.DataCad_cca = Me.DataCad_cca
            objConfigCobrancaAutoInfo.UsrCad_cca = Me.UsrCad_cca
            objConfigCobrancaAutoInfo.AtInat_cca = Me.AtInat_cca
            objConfigCobrancaAutoInfo.UtilizarPadraoCobrancaDaObra_cca = Me.UtilizarPadraoCobrancaDaObra_cca
            objConfigCobrancaAutoInfo.UtilizarPadraoCobrancaAvulsoDaObra_cca = Me.UtilizarPadraoCobrancaAvulsoDaObra_cca
            objConfigCobrancaAutoInfo.ExecutarRecorrente_cca = Me.ExecutarRecorrente_cca
            objConfigCobrancaAutoInfo.QtdeDiasVendasCriadas_cca = Me.QtdeDiasVendasCriadas_cca
            objConfigCobrancaAutoInfo.NaoUtilizaRegistroOnline = Me.NaoUtilizaRegistroOnline
            objConfigCobrancaAutoInfo.Antecipado_cca = Me.Antecipado_cca
            objConfigCobrancaAutoInfo.ValidarTermo_cca = Me.ValidarTermo_cca
            objConfigCobrancaAutoInfo.SoAgrupaVendaVinc_cca = Me.SoAgrupaVendaVinc_cca
        End If
        Return objConfigCobrancaAutoInfo
    End Function
#End Region 'Get de Dados
End Class
