' Maps one row of a receivables-installment table to an entity built on SqlClientEntity, adding
' cached Where and Aggregate clause builders, string-typed wrappers over typed column properties,
' and the insert, update and delete commands. Each string wrapper treats a null column as an empty
' string and an empty string as a request to null the column, and passes any other text through a
' base-class conversion helper. All three command builders produce text commands with positional
' "?" markers, so parameter order decides binding. The insert and update commands take their
' parameters from CreateParameters. The insert and delete builders treat Num_rrc specially: insert
' leaves it out of the column list and reads it back as the new identity, while delete uses it
' alone.
Option Strict Off
Option Explicit On

Imports System
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient

Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
'''  Esta classe é a DAL de Objetos Cópia evitando assim que sejam alteradas as DAL's originais.
'''  Se for necessário adicionar algum método a Classe ReceberRecebidaParcelas use a classe ReceberRecebidaParcelas.
''' </summary>
Partial Public MustInherit Class _ReceberRecebidaParcelas
	Inherits SqlClientEntity

#Region "Fields"

    ''' <summary>
    ''' Builds the clause on first access and caches it in _whereClause, so every later call returns
    ''' the same instance bound to this entity and sees conditions added earlier.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If
            return _whereClause
        End Get
    End Property	

    ''' <summary>
    ''' Uses the same lazy pattern as Where: one AggregateClause per entity, created on first read
    ''' and reused afterwards.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If
            return _aggregateClause
        End Get
    End Property	

#End Region	

#Region "String Properties"

    ''' <summary>
    ''' Reads return "" for a null column and otherwise format the typed field with the base helper
    ''' for its type. Writes reverse this, so setting "" and reading back gives "" again.
    ''' </summary>
    Public Overridable Property s_CorrecaoAtrasoPerson_ven As String
        Get
            If Me.IsColumnNull(ColumnNames.CorrecaoAtrasoPerson_ven) Then
                Return String.Empty
            Else
                Return GetBooleanAsString(fields.CorrecaoAtrasoPerson_ven)
            End If
        End Get
        Set
            ' Under VB string comparison, Nothing equals String.Empty, so assigning Nothing also
            ' nulls the column. Whitespace is not empty and goes to the parser instead.
            If String.Empty = value Then
                SetColumnNull(ColumnNames.CorrecaoAtrasoPerson_ven)
            Else
                ' Assigns through the typed property rather than the raw field, so any logic in
                ' that setter also runs for string input.
                CorrecaoAtrasoPerson_ven = SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty pattern for a Double column; text such as "150.5" is parsed by
    ''' SetDoubleAsString before assignment.
    ''' </summary>
    Public Overridable Property s_VlrPrincipal_PrcVenda As String
        Get
            If Me.IsColumnNull(ColumnNames.VlrPrincipal_PrcVenda) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(fields.VlrPrincipal_PrcVenda)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.VlrPrincipal_PrcVenda)
            Else
                VlrPrincipal_PrcVenda = SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcSegJuros_prc As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcSegJuros_prc) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(fields.PorcSegJuros_prc)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.PorcSegJuros_prc)
            Else
                PorcSegJuros_prc = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Dates follow the same pattern. Formatting and parsing depend wholly on GetDateTimeAsString
    ''' and SetDateTimeAsString, so they must agree for a value to round-trip.
    ''' </summary>
    Public Overridable Property s_DataSegJuros_prc As String
        Get
            If Me.IsColumnNull(ColumnNames.DataSegJuros_prc) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(fields.DataSegJuros_prc)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.DataSegJuros_prc)
            Else
                DataSegJuros_prc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short columns are converted with the Short helpers. Text outside the Short range fails in
    ''' SetShortAsString before the typed property is touched.
    ''' </summary>
    Public Overridable Property s_CarenciaAtraso_prc As String
        Get
            If Me.IsColumnNull(ColumnNames.CarenciaAtraso_prc) Then
                Return String.Empty
            Else
                Return GetShortAsString(fields.CarenciaAtraso_prc)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.CarenciaAtraso_prc)
            Else
                CarenciaAtraso_prc = SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CarenciaAtrasoCorrecao_prc As String
        Get
            If Me.IsColumnNull(ColumnNames.CarenciaAtrasoCorrecao_prc) Then
                Return String.Empty
            Else
                Return GetShortAsString(fields.CarenciaAtrasoCorrecao_prc)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.CarenciaAtrasoCorrecao_prc)
            Else
                CarenciaAtrasoCorrecao_prc = SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CobrarJurosProRata_prc As String
        Get
            If Me.IsColumnNull(ColumnNames.CobrarJurosProRata_prc) Then
                Return String.Empty
            Else
                Return GetShortAsString(fields.CobrarJurosProRata_prc)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.CobrarJurosProRata_prc)
            Else
                CobrarJurosProRata_prc = SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CobrarJurosProRataPrimeiroMes_prc As String
        Get
            If Me.IsColumnNull(ColumnNames.CobrarJurosProRataPrimeiroMes_prc) Then
                Return String.Empty
            Else
                Return GetBooleanAsString(fields.CobrarJurosProRataPrimeiroMes_prc)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.CobrarJurosProRataPrimeiroMes_prc)
            Else
                CobrarJurosProRataPrimeiroMes_prc = SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed column. Only text that SetByteAsString can turn into a Byte reaches the typed
    ''' property.
    ''' </summary>
    Public Overridable Property s_StatusVenda_ven As String
        Get
            If Me.IsColumnNull(ColumnNames.StatusVenda_ven) Then
                Return String.Empty
            Else
                Return GetByteAsString(fields.StatusVenda_ven)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.StatusVenda_ven)
            Else
                StatusVenda_ven = SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_JurosAnual_ven As String
        Get
            If Me.IsColumnNull(ColumnNames.JurosAnual_ven) Then
                Return String.Empty
            Else
                Return GetByteAsString(fields.JurosAnual_ven)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.JurosAnual_ven)
            Else
                JurosAnual_ven = SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PeriodoMesJuros_ven As String
        Get
            If Me.IsColumnNull(ColumnNames.PeriodoMesJuros_ven) Then
                Return String.Empty
            Else
                Return GetShortAsString(fields.PeriodoMesJuros_ven)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.PeriodoMesJuros_ven)
            Else
                PeriodoMesJuros_ven = SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ParcelaReceberExcluidaVendaCancelada_prc As String
        Get
            If Me.IsColumnNull(ColumnNames.ParcelaReceberExcluidaVendaCancelada_prc) Then
                Return String.Empty
            Else
                Return GetByteAsString(fields.ParcelaReceberExcluidaVendaCancelada_prc)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.ParcelaReceberExcluidaVendaCancelada_prc)
            Else
                ParcelaReceberExcluidaVendaCancelada_prc = SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_VlrDistDescAntecipAVP As String
        Get
            If Me.IsColumnNull(ColumnNames.VlrDistDescAntecipAVP) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(fields.VlrDistDescAntecipAVP)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.VlrDistDescAntecipAVP)
            Else
                VlrDistDescAntecipAVP = SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataProrrogacao_Prc As String
        Get
            If Me.IsColumnNull(ColumnNames.DataProrrogacao_Prc) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(fields.DataProrrogacao_Prc)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.DataProrrogacao_Prc)
            Else
                DataProrrogacao_Prc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed column converted with the Integer helpers; an empty string stores a null,
    ''' never zero.
    ''' </summary>
    Public Overridable Property s_NumCtp_Prc As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCtp_Prc) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(fields.NumCtp_Prc)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.NumCtp_Prc)
            Else
                NumCtp_Prc = SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_Prc As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_Prc) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(fields.DataCad_Prc)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.DataCad_Prc)
            Else
                DataCad_Prc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataIniPeriodoAluguel_Prc As String
        Get
            If Me.IsColumnNull(ColumnNames.DataIniPeriodoAluguel_Prc) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(fields.DataIniPeriodoAluguel_Prc)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.DataIniPeriodoAluguel_Prc)
            Else
                DataIniPeriodoAluguel_Prc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_FechouVenda_prc As String
        Get
            If Me.IsColumnNull(ColumnNames.FechouVenda_prc) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(fields.FechouVenda_prc)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.FechouVenda_prc)
            Else
                FechouVenda_prc = SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCadastro_prc As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCadastro_prc) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(fields.DataCadastro_prc)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.DataCadastro_prc)
            Else
                DataCadastro_prc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataVisao_prc As String
        Get
            If Me.IsColumnNull(ColumnNames.DataVisao_prc) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(fields.DataVisao_prc)
            End If
        End Get
        Set
            If String.Empty = value Then
                SetColumnNull(ColumnNames.DataVisao_prc)
            Else
                DataVisao_prc = SetDateTimeAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Command Overrides"

	''' <summary>
	''' Builds the INSERT from the parameter collection itself, so the column list always matches
	''' what CreateParameters defines.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	  Dim cmd As UAUADODB.Command = New CommandClass()
	  Dim sqlInsert As StringBuilder = New StringBuilder()
	  Dim sqlValues As StringBuilder = New StringBuilder()

	  cmd.CommandType = CommandTypeEnum.adCmdText

      ' Parameters must exist before the loop, because the column list and value markers are
      ' derived from them.
      CreateParameters(cmd)

      Dim p As UAUADODB.Parameter

      ' Each parameter except Num_rrc adds "[name]," with "@" stripped and one "?," marker, in
      ' collection order, keeping columns and markers aligned. SQL Server rejects an explicit
      ' value for an identity column unless IDENTITY_INSERT is on, so that column has to stay out.
      For Each p In cmd.Parameters
        If p.Name <> Parameters.Num_rrc.Name Then  ' Exclude Identity        
            sqlInsert.Append("[" & p.Name.Replace("@", "") & "],")
		    sqlValues.Append("?,")
        End If
      Next	

	  Dim parm As Parameter = New ParameterClass()
      ' Num_rrc becomes an output parameter so the value selected from SCOPE_IDENTITY is returned
      ' to it after execution.
      parm = cmd.Parameters(Parameters.Num_rrc.Name)
      parm.Direction = ParameterDirectionEnum.adParamOutput


      ' Length-1 drops the trailing comma from both lists, so at least one non-identity parameter
      ' is required. For example, with @Cod, @Num_rrc and @Valor the text becomes "INSERT INTO
      ' [table] ([Cod],[Valor]) VALUES (?,?)  SELECT ? = SCOPE_IDENTITY()". SCOPE_IDENTITY returns
      ' the identity made in this scope, not one generated by a trigger.
      Dim strSqlNato As String = [String].Format( _ 
      "INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
      Me.QuerySource, sqlInsert.ToString(0, sqlInsert.Length-1), sqlValues.ToString(0, sqlValues.Length-1), "?"  )

	  cmd.CommandText = strSqlNato

	  Return cmd

	End Function


	''' <summary>
	''' CreateParameters runs before GetSQLUpdate because the UPDATE text is generated from the
	''' populated parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function	
	
	''' <summary>
	''' The delete binds only Num_rrc. No other column value is sent, so the row is picked by that
	''' parameter alone.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim strSQL As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New CommandClass()
	    cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_rrc)

        ' The parameter declarations are produced from the command's parameters, so Num_rrc must
        ' be appended first. The DELETE is then appended to that text rather than replacing it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The table name is bracketed, as in the insert, so a QuerySource containing spaces or
		' reserved words still parses.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
		
	End Function	
	
#End Region

End Class
