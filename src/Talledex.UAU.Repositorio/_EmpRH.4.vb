' Wraps six nullable columns of the EmpRH record in string properties, where an empty string
' stands for a database null. It also gives lazily built Where, Aggregate and Joins helpers, and
' it builds the ADO insert, update and delete commands. Insert and update share the parameter list
' that CreateParameters appends in a fixed order. Insert SQL binds values by position with "?"
' placeholders, so that order decides which value goes into which column. Delete binds only the
' Empresa_erh key, which is also the single name GetPrimaryKeyFields reports.
#Region " Imports "

Imports System
Imports System.Data
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB


#End Region

Partial Public MustInherit Class _EmpRH

    Inherits SqlClientEntity

#Region " Contrutores "

#Region " Construtores e Destrutores "
#End Region

#End Region

#Region " Metodos Generator "

#Region " Campos da Classe  "



#End Region

#Region " Propriedades extra Campo TipoLotacaoTrib_erh "

    ''' <summary>
    ''' Gives the column as text: the getter returns an empty string for a null column and otherwise
    ''' converts with GetStringAsString. The setter sends an empty string to SetColumnNull and sends
    ''' every other value to the typed TipoLotacaoTrib_erh property. A value of only spaces is not
    ''' empty, so it is stored rather than nulled.
    ''' </summary>
    Public Overridable Property s_TipoLotacaoTrib_erh() As String
        Get
            If Me.IsColumnNull("TipoLotacaoTrib_erh") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.TipoLotacaoTrib_erh, "TipoLotacaoTrib_erh"))
        End Get
        Set(ByVal Value As String)
            ' The VB = operator treats Nothing as equal to an empty string, so assigning Nothing
            ' also sets the column to null.
            If String.Empty = Value Then
                Me.SetColumnNull("TipoLotacaoTrib_erh")
            Else
                TipoLotacaoTrib_erh = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region " Propriedades extra Campo DtProducaoeSocial_erh "

    ''' <summary>
    ''' Works like the other s_ properties, with a date column: a null column reads as an empty
    ''' string, and non-empty input goes through SetDateTimeAsString before it reaches
    ''' DtProducaoeSocial_erh.
    ''' </summary>
    Public Overridable Property s_DtProducaoeSocial_erh() As String
        Get
            If Me.IsColumnNull("DtProducaoeSocial_erh") Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(fields.DtProducaoeSocial_erh, "DtProducaoeSocial_erh"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DtProducaoeSocial_erh")
            Else
                DtProducaoeSocial_erh = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region " Propriedades extra Campo EnviarESocial_erh "

    ''' <summary>
    ''' Boolean column exposed as text: null reads as an empty string, and any other value is
    ''' converted by SetBooleanAsString before assignment.
    ''' </summary>
    Public Overridable Property s_EnviarESocial_erh() As String
        Get
            If Me.IsColumnNull("EnviarESocial_erh") Then
                Return String.Empty
            End If
            Return Me.GetBooleanAsString(Me.GetField(fields.EnviarESocial_erh, "EnviarESocial_erh"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("EnviarESocial_erh")
            Else
                EnviarESocial_erh = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region " Propriedades extra Campo TipoAmbienteES_erh "

    ''' <summary>
    ''' Byte column exposed as text: a null column reads as an empty string, and non-empty input is
    ''' converted by SetByteAsString before it is stored in TipoAmbienteES_erh.
    ''' </summary>
    Public Overridable Property s_TipoAmbienteES_erh() As String
        Get
            If Me.IsColumnNull("TipoAmbienteES_erh") Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(Me.GetField(fields.TipoAmbienteES_erh, "TipoAmbienteES_erh"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoAmbienteES_erh")
            Else
                TipoAmbienteES_erh = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region " Propriedades extra Campo DataInicio_erh "

    ''' <summary>
    ''' Date column with the same null-to-empty mapping, converted both ways by the DateTime string
    ''' helpers.
    ''' </summary>
    Public Overridable Property s_DataInicio_erh() As String
        Get
            If Me.IsColumnNull("DataInicio_erh") Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(fields.DataInicio_erh, "DataInicio_erh"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataInicio_erh")
            Else
                DataInicio_erh = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region " Propriedades extra Campo PorcContribSocialFGTS_erh "

    ''' <summary>
    ''' Double column exposed as text: null reads as an empty string, and other values pass through
    ''' SetDoubleAsString into PorcContribSocialFGTS_erh.
    ''' </summary>
    Public Overridable Property s_PorcContribSocialFGTS_erh() As String
        Get
            If Me.IsColumnNull("PorcContribSocialFGTS_erh") Then
                Return String.Empty
            End If
            Return Me.GetDoubleAsString(Me.GetField(fields.PorcContribSocialFGTS_erh, "PorcContribSocialFGTS_erh"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcContribSocialFGTS_erh")
            Else
                PorcContribSocialFGTS_erh = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region " Where Clause "

    ''' <summary>
    ''' Created on first access and cached in _whereClause, so every later call returns the same
    ''' clause object bound to this entity.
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

#Region " Aggregate Clause "

    ''' <summary>
    ''' Cached like Where: the first call creates the AggregateClause for this entity, and later
    ''' calls reuse it.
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

#Region "Metodos Save"


#Region "GetInsertCommand"


    ''' <summary>
    ''' Builds the column list from the parameter names with "@" removed, each in square brackets,
    ''' and adds one "?" for each parameter. The Nth column therefore takes the Nth value.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New UAUADODB.CommandClass
        Dim sbColunms As StringBuilder = New StringBuilder
        Dim sbParameters As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Cria os parametros
        CreateParameters(cmd)

        Dim objParameter As Parameter
        ' Replace removes every "@" in a name, so @Empresa_erh becomes the column [Empresa_erh].
        For Each objParameter In cmd.Parameters
            sbColunms.Append("[")
            sbColunms.Append(objParameter.Name.Replace("@", ""))
            sbColunms.Append("],")
            sbParameters.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With two parameters, @Empresa_erh and
        ' @NatEst_erh, this gives "INSERT INTO [source] ([Empresa_erh],[NatEst_erh]) VALUES
        ' (?,?)". CreateParameters always appends parameters, so neither builder is empty at this
        ' point.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColunms.ToString(0, sbColunms.Length - 1), sbParameters.ToString(0, sbParameters.Length - 1))

        Return cmd
    End Function
#End Region

#Region "GetUpdateCommand"

    ''' <summary>
    ''' Uses the same full parameter set as the insert and passes the collection to GetSQLUpdate to
    ''' get the statement text. Any change to CreateParameters therefore affects both insert and
    ''' update.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New UAUADODB.CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Cria os parametros
        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

#End Region

#Region "GetDeleteCommand"


    ''' <summary>
    ''' Appends only the Empresa_erh key parameter, unlike insert and update, because the delete
    ''' needs nothing but the key.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strSQLDelete As StringBuilder = New StringBuilder

        Dim cmd As Command = New UAUADODB.CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Adiciona parametros
        cmd.Parameters.Append(Parameters.Empresa_erh)

        ' Cria a declaração dos paramentros
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The text from CriaDeclaracaoParametros is written first, and the DELETE is joined with
        ' &=, so the parameter declarations come before the statement. The WHERE condition comes
        ' from GetWherePrimaryKey.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource &
                                                "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

#End Region

#Region "CreateParameters"


    ''' <summary>
    ''' Appends one parameter for each persisted column, in a fixed order. To add a column to
    ''' inserts and updates, append its parameter here. With "?" placeholders, its place in this
    ''' list sets where its value binds.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' The primary key parameter goes first, and it is the same one the delete command uses
        ' alone.
        cmd.Parameters.Append(Parameters.Empresa_erh)

        cmd.Parameters.Append(Parameters.NatEst_erh)

        cmd.Parameters.Append(Parameters.AtvEco_erh)

        cmd.Parameters.Append(Parameters.CnaeFisc_erh)

        cmd.Parameters.Append(Parameters.CodGPS_erh)

        cmd.Parameters.Append(Parameters.CodFPAS_erh)

        cmd.Parameters.Append(Parameters.CodTerc_erh)

        cmd.Parameters.Append(Parameters.CodFGTS_erh)

        cmd.Parameters.Append(Parameters.DtEncAtv_erh)

        cmd.Parameters.Append(Parameters.PorcFGTS_erh)

        cmd.Parameters.Append(Parameters.PorcEmp_erh)

        cmd.Parameters.Append(Parameters.PorcSEBRAE_erh)

        cmd.Parameters.Append(Parameters.PorcFAEREA_erh)

        cmd.Parameters.Append(Parameters.PorcDPC_erh)

        cmd.Parameters.Append(Parameters.PorcINCRA_erh)

        cmd.Parameters.Append(Parameters.PorcSESI_erh)

        cmd.Parameters.Append(Parameters.PorcSESC_erh)

        cmd.Parameters.Append(Parameters.PorcSEST_erh)

        cmd.Parameters.Append(Parameters.PorcSENAR_erh)

        cmd.Parameters.Append(Parameters.PorcSENAI_erh)

        cmd.Parameters.Append(Parameters.PorcSENAC_erh)

        cmd.Parameters.Append(Parameters.PorcSENAT_erh)

        cmd.Parameters.Append(Parameters.PorcEDUC_erh)

        cmd.Parameters.Append(Parameters.PorcSESCOOP_erh)

        cmd.Parameters.Append(Parameters.PartcPAT_erh)

        cmd.Parameters.Append(Parameters.NumeroBancoFGTS_erh)

        cmd.Parameters.Append(Parameters.ContaBancoFGTS_erh)

        cmd.Parameters.Append(Parameters.BancoFGTS_erh)

        cmd.Parameters.Append(Parameters.AgenciaFGTS_erh)

        cmd.Parameters.Append(Parameters.PorcOutros_erh)

        cmd.Parameters.Append(Parameters.PisPasep_erh)

        cmd.Parameters.Append(Parameters.PorteEmp_erh)

        cmd.Parameters.Append(Parameters.CodPesResp_erh)

        cmd.Parameters.Append(Parameters.CodPesDir_erh)

        cmd.Parameters.Append(Parameters.PorcTerc_erh)

        cmd.Parameters.Append(Parameters.PorcSAT_erh)

        cmd.Parameters.Append(Parameters.CodEmpRE_erh)

        cmd.Parameters.Append(Parameters.CodEmpSeqRE_erh)

        cmd.Parameters.Append(Parameters.MesComercial_erh)

        cmd.Parameters.Append(Parameters.PorcINSSEmp_erh)

        cmd.Parameters.Append(Parameters.MatINSS_erh)

        cmd.Parameters.Append(Parameters.PorcMultaFGTS_erh)

        cmd.Parameters.Append(Parameters.CodNatJur_erh)

        cmd.Parameters.Append(Parameters.CodAtvEco_erh)

        cmd.Parameters.Append(Parameters.EmpresaMatriz_erh)

        cmd.Parameters.Append(Parameters.Tipo_erh)

        cmd.Parameters.Append(Parameters.TipoContabil_erh)

        cmd.Parameters.Append(Parameters.NomeAgFGTS_erh)

        cmd.Parameters.Append(Parameters.NumEndFGTS_erh)

        cmd.Parameters.Append(Parameters.NumBrrFGTS_erh)

        cmd.Parameters.Append(Parameters.NumLogrFGTS_erh)

        cmd.Parameters.Append(Parameters.NatDeclarante_erh)

        cmd.Parameters.Append(Parameters.CodPesRespFolha_erh)

        cmd.Parameters.Append(Parameters.CentralizarFGTS_erh)

        cmd.Parameters.Append(Parameters.DataMesFolha_erh)

        cmd.Parameters.Append(Parameters.DataUltMes_erh)

        cmd.Parameters.Append(Parameters.UsrAprovMesFolha_erh)

        cmd.Parameters.Append(Parameters.DataAprovMesFolha_erh)

        cmd.Parameters.Append(Parameters.PorcFAP_erh)

        cmd.Parameters.Append(Parameters.NumProcFAP_erh)

        cmd.Parameters.Append(Parameters.NumProcRAT_erh)

        cmd.Parameters.Append(Parameters.CodTercsSusp_erh)

        cmd.Parameters.Append(Parameters.IndContribuicao_erh)

        cmd.Parameters.Append(Parameters.TipoLotacaoTrib_erh)

        cmd.Parameters.Append(Parameters.DtProducaoeSocial_erh)

        cmd.Parameters.Append(Parameters.EnviarESocial_erh)

        cmd.Parameters.Append(Parameters.TipoAmbienteES_erh)

        cmd.Parameters.Append(Parameters.DataInicio_erh)

        cmd.Parameters.Append(Parameters.PorcContribSocialFGTS_erh)

    End Sub

#End Region

#End Region

#Region " Metodos de Comparação "
#End Region

#Region " Metodos Load by PrimaryKey  "
#End Region

#Region " Metodos Helper  "

    ''' <summary>
    ''' The key is the single column Empresa_erh, matching the one parameter bound by
    ''' GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_erh"}
    End Function

    ''' <summary>
    ''' Moves the cursor to a row by calling Rewind and then MoveNext a counted number of times, so
    ''' each call costs time in proportion to the target position.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)
        ' Se for igual ou maior que rowcount, se tornar necessario
        ' executar o movenext trinta mil vezes, então simplesmente
        ' crirtica o Index (Index = rowcount)
        Dim x As Int32
        ' For example, with RowCount 5, Index 7 calls MoveNext four times, while Index 2 calls
        ' it twice and lands on the third row. Negative indexes behave like 0.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' Runs RowCount - 1 times and stops on the last row. With RowCount 0, any Index of 0
            ' or more falls in this branch, and the range 0 To -2 is empty, so only Rewind runs.
            For x = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' Makes Index moves from the first row, so the cursor lands on the row at zero-based
            ' position Index.
            For x = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region " JoinsProxy "

    ''' <summary>
    ''' The proxy is created once and passed to Query.SetJoins only at that time. Later accesses
    ''' return the same registered instance, so joins added through it remain on the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return (_joins)
        End Get
    End Property

#End Region

#End Region

#Region " Validações "

    ''' <summary>
    ''' Passes the record to ValidaDadosNotNull. The bare Throw rethrows any exception with its
    ''' original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEmpRHInfo As EmpRHInfo)
        Try
            ValidaDadosNotNull(objEmpRHInfo)
        Catch
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_erh As Int16)

    End Sub

    ''' <summary>
    ''' Error text is collected in strMensagemErro, and ExceptionValoresInvalidos is raised, with an
    ''' empty first argument, only when that text is not empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEmpRHInfo As EmpRHInfo)
        Dim strMensagemErro As String = ""
        Try
            If strMensagemErro <> "" Then
                Throw New ExceptionValoresInvalidos(String.Empty, strMensagemErro)
            End If
        Catch
            Throw
        End Try
    End Sub

#End Region

End Class
