' Maps the NotaFiscalEntElet table onto a row-set entity built on SqlClientEntity. Typed
' properties read and write the current row's columns, and string twins map empty text to NULL.
' Generated ADO commands carry inserts, updates and deletes. Data comes in from an Info object
' through validation into AddNew, Insert or Alter, and goes back out through GetInfoData. The
' table name in QuerySource, the composite key Empresa_nfee plus NumNfe_nfee, and the parameter
' order fixed in CreateParameters are shared by the load methods and the insert and delete
' builders. The cursor methods and GetInfoData work on the current row of DefaultView, so a set
' must be loaded first.
#Region "Referencias"
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports UAUADODB

Imports Talledex.UAU.DAL

Imports System.Text
Imports System.Runtime.InteropServices
#End Region

''' <summary>
''' Abstract base for the table's repository. Its members depend on state held by SqlClientEntity:
''' the loaded row set, the cursor and the column null flags.
''' </summary>
Public MustInherit Class _NotaFiscalEntElet
	Inherits Talledex.UAU.DAL.SqlClientEntity


    Public Sub New() 
        ' QuerySource is the table name that LoadAll, LoadByPrimaryKey, GetInsertCommand and
        ' GetDeleteCommand put into their SQL text, so it has to be set before any of them run.
        Me.QuerySource = "NotaFiscalEntElet"
    End Sub

#Region "Requeridos para Info e Select"
	Public Overrides Sub AddNew()
		MyBase.AddNew()
                    ' não usamos default no AddNew, por que o Add faz a mesma coisa e deve ser utilizado no repositorio.
	End Sub


	' Para poder fazer o loadAll no uso do select
Public Function LoadAll() As Boolean

		' No parameters are needed because the query has no filter. Nothing is passed straight
		' through to LoadFromSql.
		Dim parameters As ListDictionary = Nothing

		' Selects every column and every row of the table.
		Dim sqlLoadAll As String =  "SELECT * FROM " & Me.QuerySource

		Return MyBase.LoadFromSql(sqlLoadAll, parameters)

	End Function
	

	''' <summary>
	''' Loads at most the row matching the two-column key. The parameter order here matches
	''' GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_nfee As System.Int16, ByVal NumNfe_nfee As System.Int32) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		parameters.Add(_NotaFiscalEntElet.Parameters.Empresa_nfee, Empresa_nfee)
		parameters.Add(_NotaFiscalEntElet.Parameters.NumNfe_nfee, NumNfe_nfee)

                        
		' The parameter declarations come first in the batch, and the SELECT text is appended
		' after them.
		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' At this point wherePrimaryKey is still empty, so the text ends in "WHERE ". The key
		' condition is joined on only when LoadFromSql is called below.
		strSql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

		' Gets the key condition from the base class, which presumably builds it from
		' GetPrimaryKeyFields.
		wherePrimaryKey = Me.GetWherePrimaryKey()

		' The full statement is the declarations, then the SELECT ending in WHERE, then the key
		' condition fetched just above.
		Return MyBase.LoadFromSql(strSql + wherePrimaryKey, parameters)


	End Function

#End Region

#Region "Funções Auxiliares"

#Region "Classe NotaFiscalEntEletColumnNames"

	''' <summary>
	''' Created on the first call to ColumnNamesCOM and reused on later calls.
	''' </summary>
	Private m_NotaFiscalEntEletColumnNamesCOM As NotaFiscalEntEletColumnNames

    ''' <summary>
    ''' Lazy accessor that hands COM callers one shared column-name helper per entity instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As NotaFiscalEntEletColumnNames
        If m_NotaFiscalEntEletColumnNamesCOM Is Nothing Then
            m_NotaFiscalEntEletColumnNamesCOM = New NotaFiscalEntEletColumnNames()
        End If
        Return m_NotaFiscalEntEletColumnNamesCOM
    End Function

    ''' <summary>
    ''' ComClass exposes the helper to COM clients. Each of its read-only properties returns a
    ''' literal column name that is identical to the property's own name.
    ''' </summary>
    <ComClass()> _
    Public Class NotaFiscalEntEletColumnNames

        Public ReadOnly Property Empresa_nfee() As String
            Get
                Return "Empresa_nfee"
            End Get
        End Property

        Public ReadOnly Property NumNfe_nfee() As String
            Get
                Return "NumNfe_nfee"
            End Get
        End Property

        Public ReadOnly Property ObsCancelamentoNFe_nfee() As String
            Get
                Return "ObsCancelamentoNFe_nfee"
            End Get
        End Property

        Public ReadOnly Property NaturezaOperacaoNFe_nfee() As String
            Get
                Return "NaturezaOperacaoNFe_nfee"
            End Get
        End Property

        Public ReadOnly Property ObsNFe_nfee() As String
            Get
                Return "ObsNFe_nfee"
            End Get
        End Property

        Public ReadOnly Property Situacao_nfee() As String
            Get
                Return "Situacao_nfee"
            End Get
        End Property

        Public ReadOnly Property Protocolo_nfee() As String
            Get
                Return "Protocolo_nfee"
            End Get
        End Property

        Public ReadOnly Property CRT_nfee() As String
            Get
                Return "CRT_nfee"
            End Get
        End Property

        Public ReadOnly Property ArquivoXML_nfee() As String
            Get
                Return "ArquivoXML_nfee"
            End Get
        End Property

        Public ReadOnly Property ProtocoloCancelamento_nfee() As String
            Get
                Return "ProtocoloCancelamento_nfee"
            End Get
        End Property

        Public ReadOnly Property ArquivoCanceladoXML_nfee() As String
            Get
                Return "ArquivoCanceladoXML_nfee"
            End Get
        End Property

        Public ReadOnly Property NumSeqCancelamentoNFe_nfee() As String
            Get
                Return "NumSeqCancelamentoNFe_nfee"
            End Get
        End Property

    End Class

#End Region

#End Region

#Region "Construção dos MyFields"
    ''' <summary>
    ''' One holder per entity instance. Each typed column property passes its slot here to GetField,
    ''' together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Holds one UAUADODB.Field slot for each of the twelve columns, named after the column it
    ''' serves.
    ''' </summary>
    Private Class MyFields
	
		Public Property Empresa_nfee As UAUADODB.Field
		
		Public Property NumNfe_nfee As UAUADODB.Field
		
		Public Property ObsCancelamentoNFe_nfee As UAUADODB.Field
		
		Public Property NaturezaOperacaoNFe_nfee As UAUADODB.Field
		
		Public Property ObsNFe_nfee As UAUADODB.Field
		
		Public Property Situacao_nfee As UAUADODB.Field
		
		Public Property Protocolo_nfee As UAUADODB.Field
		
		Public Property CRT_nfee As UAUADODB.Field
		
		Public Property ArquivoXML_nfee As UAUADODB.Field
		
		Public Property ProtocoloCancelamento_nfee As UAUADODB.Field
		
		Public Property ArquivoCanceladoXML_nfee As UAUADODB.Field
		
		Public Property NumSeqCancelamentoNFe_nfee As UAUADODB.Field
		
    End Class
#End Region

#Region "Properties que acessam as colunas"
	
	''' <summary>
	''' Int16 key column, read and written through the base GetShort and SetShort helpers on the
	''' current row.
	''' </summary>
	Public Overridable Property Empresa_nfee As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_nfee, "Empresa_nfee"))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_nfee, "Empresa_nfee"), Value)
		End Set
	End Property
	
	Public Overridable Property NumNfe_nfee As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumNfe_nfee, "NumNfe_nfee"))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumNfe_nfee, "NumNfe_nfee"), Value)
		End Set
	End Property
	
	Public Overridable Property ObsCancelamentoNFe_nfee As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObsCancelamentoNFe_nfee, "ObsCancelamentoNFe_nfee"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.ObsCancelamentoNFe_nfee, "ObsCancelamentoNFe_nfee"), Value)
		End Set
	End Property
	
	Public Overridable Property NaturezaOperacaoNFe_nfee As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NaturezaOperacaoNFe_nfee, "NaturezaOperacaoNFe_nfee"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.NaturezaOperacaoNFe_nfee, "NaturezaOperacaoNFe_nfee"), Value)
		End Set
	End Property
	
	Public Overridable Property ObsNFe_nfee As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObsNFe_nfee, "ObsNFe_nfee"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.ObsNFe_nfee, "ObsNFe_nfee"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Byte column, so values are limited to 0 through 255.
	''' </summary>
	Public Overridable Property Situacao_nfee As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Situacao_nfee, "Situacao_nfee"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.Situacao_nfee, "Situacao_nfee"), Value)
		End Set
	End Property
	
	Public Overridable Property Protocolo_nfee As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Protocolo_nfee, "Protocolo_nfee"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Protocolo_nfee, "Protocolo_nfee"), Value)
		End Set
	End Property
	
	Public Overridable Property CRT_nfee As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CRT_nfee, "CRT_nfee"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.CRT_nfee, "CRT_nfee"), Value)
		End Set
	End Property
	
	Public Overridable Property ArquivoXML_nfee As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ArquivoXML_nfee, "ArquivoXML_nfee"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.ArquivoXML_nfee, "ArquivoXML_nfee"), Value)
		End Set
	End Property
	
	Public Overridable Property ProtocoloCancelamento_nfee As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ProtocoloCancelamento_nfee, "ProtocoloCancelamento_nfee"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.ProtocoloCancelamento_nfee, "ProtocoloCancelamento_nfee"), Value)
		End Set
	End Property
	
	Public Overridable Property ArquivoCanceladoXML_nfee As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ArquivoCanceladoXML_nfee, "ArquivoCanceladoXML_nfee"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.ArquivoCanceladoXML_nfee, "ArquivoCanceladoXML_nfee"), Value)
		End Set
	End Property
	
	Public Overridable Property NumSeqCancelamentoNFe_nfee As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.NumSeqCancelamentoNFe_nfee, "NumSeqCancelamentoNFe_nfee"))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.NumSeqCancelamentoNFe_nfee, "NumSeqCancelamentoNFe_nfee"), Value)
		End Set
	End Property
	
	
	''' <summary>
	''' String view of Empresa_nfee. A NULL column reads as an empty string. Writing an empty
	''' string, or Nothing (which VB's = treats as equal to String.Empty), stores NULL. Any other
	''' text is converted by SetShortAsString and assigned through the typed property.
	''' </summary>
	Public Overridable Property s_Empresa_nfee() As System.String
		Get
			If Me.IsColumnNull("Empresa_nfee") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_nfee, "Empresa_nfee"))
		End Get
		Set(ByVal Value As System.String)
			' Empty input means NULL and not zero, so an empty string never reaches the numeric
			' conversion.
			If String.Empty = value Then
				Me.SetColumnNull("Empresa_nfee")
			Else
				Me.Empresa_nfee = MyBase.SetShortAsString(value)	
			End If	
		End Set
	End Property
	
	Public Overridable Property s_NumNfe_nfee() As System.String
		Get
			If Me.IsColumnNull("NumNfe_nfee") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNfe_nfee, "NumNfe_nfee"))
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull("NumNfe_nfee")
			Else
				Me.NumNfe_nfee = MyBase.SetIntegerAsString(value)	
			End If	
		End Set
	End Property
	
	''' <summary>
	''' For string columns this mapping can't round-trip: an empty string written here becomes NULL
	''' and reads back as empty, so callers can't tell empty text from NULL.
	''' </summary>
	Public Overridable Property s_ObsCancelamentoNFe_nfee() As System.String
		Get
			If Me.IsColumnNull("ObsCancelamentoNFe_nfee") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsCancelamentoNFe_nfee, "ObsCancelamentoNFe_nfee"))
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull("ObsCancelamentoNFe_nfee")
			Else
				Me.ObsCancelamentoNFe_nfee = MyBase.SetStringAsString(value)	
			End If	
		End Set
	End Property
	
	Public Overridable Property s_NaturezaOperacaoNFe_nfee() As System.String
		Get
			If Me.IsColumnNull("NaturezaOperacaoNFe_nfee") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.NaturezaOperacaoNFe_nfee, "NaturezaOperacaoNFe_nfee"))
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull("NaturezaOperacaoNFe_nfee")
			Else
				Me.NaturezaOperacaoNFe_nfee = MyBase.SetStringAsString(value)	
			End If	
		End Set
	End Property
	
	Public Overridable Property s_ObsNFe_nfee() As System.String
		Get
			If Me.IsColumnNull("ObsNFe_nfee") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsNFe_nfee, "ObsNFe_nfee"))
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull("ObsNFe_nfee")
			Else
				Me.ObsNFe_nfee = MyBase.SetStringAsString(value)	
			End If	
		End Set
	End Property
	
	''' <summary>
	''' Same NULL mapping for a Byte column. For example, "3" is converted by SetByteAsString and
	''' stored as 3, while "" makes the column NULL.
	''' </summary>
	Public Overridable Property s_Situacao_nfee() As System.String
		Get
			If Me.IsColumnNull("Situacao_nfee") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Situacao_nfee, "Situacao_nfee"))
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull("Situacao_nfee")
			Else
				Me.Situacao_nfee = MyBase.SetByteAsString(value)	
			End If	
		End Set
	End Property
	
	Public Overridable Property s_Protocolo_nfee() As System.String
		Get
			If Me.IsColumnNull("Protocolo_nfee") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Protocolo_nfee, "Protocolo_nfee"))
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull("Protocolo_nfee")
			Else
				Me.Protocolo_nfee = MyBase.SetStringAsString(value)	
			End If	
		End Set
	End Property
	
	Public Overridable Property s_CRT_nfee() As System.String
		Get
			If Me.IsColumnNull("CRT_nfee") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.CRT_nfee, "CRT_nfee"))
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull("CRT_nfee")
			Else
				Me.CRT_nfee = MyBase.SetByteAsString(value)	
			End If	
		End Set
	End Property
	
	Public Overridable Property s_ArquivoXML_nfee() As System.String
		Get
			If Me.IsColumnNull("ArquivoXML_nfee") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ArquivoXML_nfee, "ArquivoXML_nfee"))
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull("ArquivoXML_nfee")
			Else
				Me.ArquivoXML_nfee = MyBase.SetStringAsString(value)	
			End If	
		End Set
	End Property
	
	Public Overridable Property s_ProtocoloCancelamento_nfee() As System.String
		Get
			If Me.IsColumnNull("ProtocoloCancelamento_nfee") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ProtocoloCancelamento_nfee, "ProtocoloCancelamento_nfee"))
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull("ProtocoloCancelamento_nfee")
			Else
				Me.ProtocoloCancelamento_nfee = MyBase.SetStringAsString(value)	
			End If	
		End Set
	End Property
	
	Public Overridable Property s_ArquivoCanceladoXML_nfee() As System.String
		Get
			If Me.IsColumnNull("ArquivoCanceladoXML_nfee") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.ArquivoCanceladoXML_nfee, "ArquivoCanceladoXML_nfee"))
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull("ArquivoCanceladoXML_nfee")
			Else
				Me.ArquivoCanceladoXML_nfee = MyBase.SetStringAsString(value)	
			End If	
		End Set
	End Property
	
	Public Overridable Property s_NumSeqCancelamentoNFe_nfee() As System.String
		Get
			If Me.IsColumnNull("NumSeqCancelamentoNFe_nfee") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.NumSeqCancelamentoNFe_nfee, "NumSeqCancelamentoNFe_nfee"))
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value Then
				Me.SetColumnNull("NumSeqCancelamentoNFe_nfee")
			Else
				Me.NumSeqCancelamentoNFe_nfee = MyBase.SetByteAsString(value)	
			End If	
		End Set
	End Property
	

#End Region	

#Region "Propriedades do Tipo ClauseClasses "

	''' <summary>
	''' Created on first access, bound to this entity and reused afterwards, so conditions added
	''' through Where build up on one instance.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Lazily created and cached in the same way as Where, also bound to this entity.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property

Private _whereClause As WhereClause = Nothing
Private _aggregateClause As AggregateClause = Nothing
#End Region	


    ''' <summary>
    ''' Builds a positional INSERT for all twelve columns. Both the column list and the placeholders
    ''' come from the same parameter collection, so their order always matches.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        Dim strParamName As StringBuilder = New StringBuilder()
        Dim strValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Fills the command with the twelve column parameters in a fixed order. The column list
        ' below is built from those parameters.
        CreateParameters(cmd)

        For Each Parameter As UAUADODB.Parameter In cmd.Parameters
            strParamName.Append("[")
            ' Turns a parameter name such as "@Empresa_nfee" into the column "[Empresa_nfee]" by
            ' stripping the at sign.
            strParamName.Append(Parameter.Name.Replace("@", ""))
            strParamName.Append("],")
            strValues.Append("?,")
        Next

        ' Length - 1 drops the trailing comma. For example, "[Empresa_nfee],[NumNfe_nfee],"
        ' becomes "[Empresa_nfee],[NumNfe_nfee]", and "?,?," becomes "?,?". CreateParameters
        ' always adds twelve parameters, so both builders are never empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                Me.QuerySource, _
                strParamName.ToString(0, strParamName.Length - 1), _
                strValues.ToString(0, strValues.Length - 1))

        Return cmd
    End Function


    ''' <summary>
    ''' Uses the same twelve parameters as the insert. The UPDATE text itself comes from the base
    ''' GetSQLUpdate, built from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function


    ''' <summary>
    ''' Deletes by the composite key, so only the two key parameters are appended, in the same order
    ''' as GetPrimaryKeyFields.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSql As StringBuilder = New StringBuilder()

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_nfee)
        cmd.Parameters.Append(Parameters.NumNfe_nfee)


        ' Starts the command text with the declarations for the key parameters. The DELETE
        ' statement and the key condition are appended after them.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The append order sets the column order of the insert and the parameter order seen by
    ''' GetSQLUpdate. Reordering these lines changes both.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_nfee)
        cmd.Parameters.Append(Parameters.NumNfe_nfee)
        cmd.Parameters.Append(Parameters.ObsCancelamentoNFe_nfee)
        cmd.Parameters.Append(Parameters.NaturezaOperacaoNFe_nfee)
        cmd.Parameters.Append(Parameters.ObsNFe_nfee)
        cmd.Parameters.Append(Parameters.Situacao_nfee)
        cmd.Parameters.Append(Parameters.Protocolo_nfee)
        cmd.Parameters.Append(Parameters.CRT_nfee)
        cmd.Parameters.Append(Parameters.ArquivoXML_nfee)
        cmd.Parameters.Append(Parameters.ProtocoloCancelamento_nfee)
        cmd.Parameters.Append(Parameters.ArquivoCanceladoXML_nfee)
        cmd.Parameters.Append(Parameters.NumSeqCancelamentoNFe_nfee)
    End Sub

    ''' <summary>
    ''' Composite key of two columns, company first and then the note number. LoadByPrimaryKey and
    ''' GetDeleteCommand supply their parameters in this same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Empresa_nfee", "NumNfe_nfee"}
    End Function

    ''' <summary>
    ''' Moves to the zero-based row Index by rewinding and stepping forward. Index 3 gives three
    ''' MoveNext calls and lands on the fourth row. An Index at or above RowCount steps
    ''' RowCount - 1 times, leaving the cursor on the last row. An Index of 0 or below stays on the
    ''' first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With an empty set, RowCount is 0, so any Index of 0 or more takes this branch. The loop
        ' bound is -2, the loop doesn't run, and only Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                    Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            '--- raise exception ou retorna para o primeiro registro	
            Me.Rewind()
        Else
            Me.Rewind()
            For i = 0 To Index - 1
                    Me.MoveNext()
            Next
        End If
    End Sub

#Region "Joins"
    ''' <summary>
    ''' Created on the first read of Joins and kept for the life of the entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registers the proxy with the query only once, when it's first created, so the
                ' query and callers always share the same instance.
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region

#Region "Validações"
    ''' <summary>
    ''' Entry point for Info validation, used by AddNew, Insert and Alter before any data is
    ''' written. The bare Throw rethrows while keeping the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objNotaFiscalEntEletInfo As NotaFiscalEntEletInfo)
        Try
            ValidaDadosNotNull(objNotaFiscalEntEletInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_nfee As System.Int16, ByVal NumNfe_nfee As System.Int32)
    End Sub

    ''' <summary>
    ''' Only NaturezaOperacaoNFe_nfee is checked for Nothing. Each failing column name is added with
    ''' a trailing comma, so a failure passes "NaturezaOperacaoNFe_nfee," to
    ''' ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objNotaFiscalEntEletInfo As NotaFiscalEntEletInfo)
        Dim strCamposInvalidos As String = ""
        Try
            If objNotaFiscalEntEletInfo.NaturezaOperacaoNFe_nfee Is Nothing Then
                strCamposInvalidos += "NaturezaOperacaoNFe_nfee,"
            End If

            If strCamposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCamposInvalidos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Manutenção pelo Info"
    ''' <summary>
    ''' Copies an Info into the loaded set. If a row with the same key is already loaded, that row
    ''' is overwritten; otherwise a new row is added. For example, with key (1, 500) already loaded,
    ''' calling AddNew with key 1, 500 updates that row instead of adding a second one.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNotaFiscalEntEletInfo As NotaFiscalEntEletInfo)
        Try
            ValidaDados(objNotaFiscalEntEletInfo)

            ' With rows loaded, FindByPrimaryKey moves the cursor to the matching key. EOF after
            ' the search means no match was found, so a fresh row is added. When the set is empty
            ' there is nothing to search, and a row is added directly.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objNotaFiscalEntEletInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Empresa_nfee, NumNfe_nfee, NaturezaOperacaoNFe_nfee, Situacao_nfee and CRT_nfee are
            ' copied without a null check. All other columns follow the Info's null flag, so a
            ' NULL in the Info becomes a NULL in the row.
            Me.Empresa_nfee = objNotaFiscalEntEletInfo.Empresa_nfee
            Me.NumNfe_nfee = objNotaFiscalEntEletInfo.NumNfe_nfee
            If objNotaFiscalEntEletInfo.IsColumnNull(objNotaFiscalEntEletInfo.ColumnNames().ObsCancelamentoNFe_nfee) Then
                MyBase.SetColumnNull(objNotaFiscalEntEletInfo.ColumnNames().ObsCancelamentoNFe_nfee)
            Else
                Me.ObsCancelamentoNFe_nfee = objNotaFiscalEntEletInfo.ObsCancelamentoNFe_nfee
            End If
            Me.NaturezaOperacaoNFe_nfee = objNotaFiscalEntEletInfo.NaturezaOperacaoNFe_nfee
            If objNotaFiscalEntEletInfo.IsColumnNull(objNotaFiscalEntEletInfo.ColumnNames().ObsNFe_nfee) Then
                MyBase.SetColumnNull(objNotaFiscalEntEletInfo.ColumnNames().ObsNFe_nfee)
            Else
                Me.ObsNFe_nfee = objNotaFiscalEntEletInfo.ObsNFe_nfee
            End If
            Me.Situacao_nfee = objNotaFiscalEntEletInfo.Situacao_nfee
            If objNotaFiscalEntEletInfo.IsColumnNull(objNotaFiscalEntEletInfo.ColumnNames().Protocolo_nfee) Then
                MyBase.SetColumnNull(objNotaFiscalEntEletInfo.ColumnNames().Protocolo_nfee)
            Else
                Me.Protocolo_nfee = objNotaFiscalEntEletInfo.Protocolo_nfee
            End If
            Me.CRT_nfee = objNotaFiscalEntEletInfo.CRT_nfee
            If objNotaFiscalEntEletInfo.IsColumnNull(objNotaFiscalEntEletInfo.ColumnNames().ArquivoXML_nfee) Then
                MyBase.SetColumnNull(objNotaFiscalEntEletInfo.ColumnNames().ArquivoXML_nfee)
            Else
                Me.ArquivoXML_nfee = objNotaFiscalEntEletInfo.ArquivoXML_nfee
            End If
            If objNotaFiscalEntEletInfo.IsColumnNull(objNotaFiscalEntEletInfo.ColumnNames().ProtocoloCancelamento_nfee) Then
                MyBase.SetColumnNull(objNotaFiscalEntEletInfo.ColumnNames().ProtocoloCancelamento_nfee)
            Else
                Me.ProtocoloCancelamento_nfee = objNotaFiscalEntEletInfo.ProtocoloCancelamento_nfee
            End If
            If objNotaFiscalEntEletInfo.IsColumnNull(objNotaFiscalEntEletInfo.ColumnNames().ArquivoCanceladoXML_nfee) Then
                MyBase.SetColumnNull(objNotaFiscalEntEletInfo.ColumnNames().ArquivoCanceladoXML_nfee)
            Else
                Me.ArquivoCanceladoXML_nfee = objNotaFiscalEntEletInfo.ArquivoCanceladoXML_nfee
            End If
            If objNotaFiscalEntEletInfo.IsColumnNull(objNotaFiscalEntEletInfo.ColumnNames().NumSeqCancelamentoNFe_nfee) Then
                MyBase.SetColumnNull(objNotaFiscalEntEletInfo.ColumnNames().NumSeqCancelamentoNFe_nfee)
            Else
                Me.NumSeqCancelamentoNFe_nfee = objNotaFiscalEntEletInfo.NumSeqCancelamentoNFe_nfee
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so an Info missing NaturezaOperacaoNFe_nfee fails before the base Insert is
    ''' reached.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objNotaFiscalEntEletInfo As NotaFiscalEntEletInfo)
        Try
            ValidaDados(objNotaFiscalEntEletInfo)
            MyBase.Insert(objNotaFiscalEntEletInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation gate as Insert, placed before the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objNotaFiscalEntEletInfo As NotaFiscalEntEletInfo)
        Try
            ValidaDados(objNotaFiscalEntEletInfo)
            MyBase.Alter(objNotaFiscalEntEletInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info holding only the two key columns and passes it to the Info overload, which
    ''' needs nothing else to find and delete the row.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_nfee As System.Int16, ByVal NumNfe_nfee As System.Int32)
        Try
            ValidaDELETE(Empresa_nfee, NumNfe_nfee)
            Dim objInfo As NotaFiscalEntEletInfo = New NotaFiscalEntEletInfo()
            objInfo.Empresa_nfee = Empresa_nfee
            objInfo.NumNfe_nfee = NumNfe_nfee
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base Delete. If rows are loaded, it then also
    ''' removes the matching row from the in-memory set so the set stays consistent with the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objNotaFiscalEntEletInfo As NotaFiscalEntEletInfo)
        Dim objNotaFiscalEntElet As NotaFiscalEntElet = New NotaFiscalEntElet()
        Try
            ValidaDELETE(objNotaFiscalEntEletInfo.Empresa_nfee, objNotaFiscalEntEletInfo.NumNfe_nfee)
            MyBase.Delete(objNotaFiscalEntEletInfo)

            If Me.RowCount <> 0 Then
                ' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts them back after the in-memory delete.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As NotaFiscalEntEletInfo = New NotaFiscalEntEletInfo()
                objInfo.Empresa_nfee = objNotaFiscalEntEletInfo.Empresa_nfee
                objInfo.NumNfe_nfee = objNotaFiscalEntEletInfo.NumNfe_nfee
                MyBase.FindByPrimaryKey(objInfo)
                ' Removes the row only if the search found it. AcceptChanges on the current row
                ' then commits that removal in the loaded set.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info. The test fails when EOF or BOF is true, that is,
    ''' when there is no current row, and then the Info comes back with no columns set. Columns
    ''' that are NULL in the row are left unset on the returned Info.
    ''' </summary>
    Public Function GetInfoData() As NotaFiscalEntEletInfo
        Dim objInfo As NotaFiscalEntEletInfo = New NotaFiscalEntEletInfo()

        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' The key columns are copied unconditionally whenever there is a current row.
            objInfo.Empresa_nfee = Me.Empresa_nfee
            objInfo.NumNfe_nfee = Me.NumNfe_nfee
            If Not Me.IsColumnNull("ObsCancelamentoNFe_nfee") Then
                objInfo.ObsCancelamentoNFe_nfee = Me.ObsCancelamentoNFe_nfee
            End If
            objInfo.NaturezaOperacaoNFe_nfee = Me.NaturezaOperacaoNFe_nfee
            If Not Me.IsColumnNull("ObsNFe_nfee") Then
                objInfo.ObsNFe_nfee = Me.ObsNFe_nfee
            End If
            objInfo.Situacao_nfee = Me.Situacao_nfee
            If Not Me.IsColumnNull("Protocolo_nfee") Then
                objInfo.Protocolo_nfee = Me.Protocolo_nfee
            End If
            objInfo.CRT_nfee = Me.CRT_nfee
            If Not Me.IsColumnNull("ArquivoXML_nfee") Then
                objInfo.ArquivoXML_nfee = Me.ArquivoXML_nfee
            End If
            If Not Me.IsColumnNull("ProtocoloCancelamento_nfee") Then
                objInfo.ProtocoloCancelamento_nfee = Me.ProtocoloCancelamento_nfee
            End If
            If Not Me.IsColumnNull("ArquivoCanceladoXML_nfee") Then
                objInfo.ArquivoCanceladoXML_nfee = Me.ArquivoCanceladoXML_nfee
            End If
            If Not Me.IsColumnNull("NumSeqCancelamentoNFe_nfee") Then
                objInfo.NumSeqCancelamentoNFe_nfee = Me.NumSeqCancelamentoNFe_nfee
            End If
        End If

        Return objInfo
    End Function
#End Region
End Class
