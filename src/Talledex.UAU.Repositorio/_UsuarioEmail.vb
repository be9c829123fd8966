' Maps the UsuarioEmail table onto a SqlClientEntity by adding typed column accessors, query
' builders and validated insert, update and delete paths. The Where, Aggregate and Joins
' properties each create their builder on first read. On the Where and Aggregate builders, reading
' a column property creates a parameter, registers it with the entity's Query and caches it, so a
' second read reuses it; their TearOff objects add a fresh parameter on every read. The
' Get*Command overrides build parameterized INSERT, UPDATE and DELETE text from the shared
' Parameters factory, and the column names they emit are the parameter names with the leading @
' removed. AddNew, Insert and Alter run ValidaDados first, so a record that lacks any of five
' required columns raises before the row or the base call is reached. GetInfoData and AddNew copy
' values between the current row and a UsuarioEmailInfo, and treat the other four columns as
' nullable.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _UsuarioEmail
	Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New()
        ' QuerySource is set before anything else reads it. The INSERT, DELETE and SELECT texts,
        ' LoadAll and the table argument of every registered where parameter all take it as the
        ' table name.
        Me.QuerySource = "UsuarioEmail"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions for the owning entity. Each parameter it hands out has already been
    ''' registered in the entity's Query, so a caller does not add it again.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is held as a BusinessEntity. This clause and its tear-off use only its Query
        ''' and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One TearOffWhereParameter per clause, created on the first read. It reaches the same
        ''' entity through its _clause._entity reference.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause only to reach its entity. The nested class can read the
			''' clause's private _entity field.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
			''' <summary>
			''' Each read builds a new equality WhereParameter for the column and appends it to the
			''' Query under QuerySource. Reading the property twice therefore adds two conditions on
			''' the same column, which is the way to express more than one condition per column; the
			''' cached properties on WhereClause give one condition per column.
			''' </summary>
			Public ReadOnly Property ServidorSmtp_UsrEmail() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ServidorSmtp_UsrEmail, Parameters.ServidorSmtp_UsrEmail, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usr_UsrEmail() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Usr_UsrEmail, Parameters.Usr_UsrEmail, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsuarioSMTP_UsrEmail() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsuarioSMTP_UsrEmail, Parameters.UsuarioSMTP_UsrEmail, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SenhaSMTP_UsrEmail() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.SenhaSMTP_UsrEmail, Parameters.SenhaSMTP_UsrEmail, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsuarioProxy_UsrEmail() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsuarioProxy_UsrEmail, Parameters.UsuarioProxy_UsrEmail, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SenhaProxy_UsrEmail() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.SenhaProxy_UsrEmail, Parameters.SenhaProxy_UsrEmail, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEnvio_UsrEmail() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoEnvio_UsrEmail, Parameters.TipoEnvio_UsrEmail, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Token_UsrEmail() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Token_UsrEmail, Parameters.Token_UsrEmail, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Remetente_UsrEmail() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Remetente_UsrEmail, Parameters.Remetente_UsrEmail, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The clause whose entity receives every parameter built by this tear-off.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' The first read stores the tear-off's parameter and later reads return that same object,
		''' so values set on it after several reads still belong to one condition. Example: reading
		''' Where.Usr_UsrEmail three times registers one parameter, while reading
		''' TearOff.Usr_UsrEmail three times registers three.
		''' </summary>
		Public ReadOnly Property ServidorSmtp_UsrEmail() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ServidorSmtp_UsrEmail_W Is Nothing Then
					_ServidorSmtp_UsrEmail_W = TearOff.ServidorSmtp_UsrEmail
				End If
				Return _ServidorSmtp_UsrEmail_W
			End Get
		End Property

		Public ReadOnly Property Usr_UsrEmail() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Usr_UsrEmail_W Is Nothing Then
					_Usr_UsrEmail_W = TearOff.Usr_UsrEmail
				End If
				Return _Usr_UsrEmail_W
			End Get
		End Property

		Public ReadOnly Property UsuarioSMTP_UsrEmail() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsuarioSMTP_UsrEmail_W Is Nothing Then
					_UsuarioSMTP_UsrEmail_W = TearOff.UsuarioSMTP_UsrEmail
				End If
				Return _UsuarioSMTP_UsrEmail_W
			End Get
		End Property

		Public ReadOnly Property SenhaSMTP_UsrEmail() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _SenhaSMTP_UsrEmail_W Is Nothing Then
					_SenhaSMTP_UsrEmail_W = TearOff.SenhaSMTP_UsrEmail
				End If
				Return _SenhaSMTP_UsrEmail_W
			End Get
		End Property

		Public ReadOnly Property UsuarioProxy_UsrEmail() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsuarioProxy_UsrEmail_W Is Nothing Then
					_UsuarioProxy_UsrEmail_W = TearOff.UsuarioProxy_UsrEmail
				End If
				Return _UsuarioProxy_UsrEmail_W
			End Get
		End Property

		Public ReadOnly Property SenhaProxy_UsrEmail() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _SenhaProxy_UsrEmail_W Is Nothing Then
					_SenhaProxy_UsrEmail_W = TearOff.SenhaProxy_UsrEmail
				End If
				Return _SenhaProxy_UsrEmail_W
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_UsrEmail() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _TipoEnvio_UsrEmail_W Is Nothing Then
					_TipoEnvio_UsrEmail_W = TearOff.TipoEnvio_UsrEmail
				End If
				Return _TipoEnvio_UsrEmail_W
			End Get
		End Property

		Public ReadOnly Property Token_UsrEmail() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Token_UsrEmail_W Is Nothing Then
					_Token_UsrEmail_W = TearOff.Token_UsrEmail
				End If
				Return _Token_UsrEmail_W
			End Get
		End Property

		Public ReadOnly Property Remetente_UsrEmail() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Remetente_UsrEmail_W Is Nothing Then
					_Remetente_UsrEmail_W = TearOff.Remetente_UsrEmail
				End If
				Return _Remetente_UsrEmail_W
			End Get
		End Property

		''' <summary>
		''' Both halves are needed. Clearing only the cached fields would leave the old conditions
		''' in the Query. Flushing only the Query would make the properties keep returning
		''' parameters that are no longer part of it.
		''' </summary>
		Public Sub WhereClauseReset()

		_ServidorSmtp_UsrEmail_W = Nothing
		_Usr_UsrEmail_W = Nothing
		_UsuarioSMTP_UsrEmail_W = Nothing
		_SenhaSMTP_UsrEmail_W = Nothing
		_UsuarioProxy_UsrEmail_W = Nothing
		_SenhaProxy_UsrEmail_W = Nothing
		_TipoEnvio_UsrEmail_W = Nothing
		_Token_UsrEmail_W = Nothing
		_Remetente_UsrEmail_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Cache slots, one per column. The properties above fill them, and only WhereClauseReset
		''' clears them.
		''' </summary>
		Private _ServidorSmtp_UsrEmail_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Usr_UsrEmail_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsuarioSMTP_UsrEmail_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _SenhaSMTP_UsrEmail_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsuarioProxy_UsrEmail_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _SenhaProxy_UsrEmail_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipoEnvio_UsrEmail_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Token_UsrEmail_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Remetente_UsrEmail_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' The owning entity. Its Query collects the parameters, and its QuerySource names the
		''' table they belong to.
		''' </summary>
		Private _entity as BusinessEntity 
		Private _tearOff as TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on the first read and kept by the entity afterwards, so cached where parameters stay
    ''' in place until WhereClauseReset is called.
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
    ''' Follows the same lazy, cached pattern as WhereClause, but for AggregateParameter objects.
    ''' These are registered through AddAggregateParameter, which receives no table name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One TearOffAggregateParameter per clause, created on first read and reused afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every read creates and registers a new aggregate parameter. Unlike the where
			''' tear-off, no operand is given and QuerySource is not passed to the Query.
			''' </summary>
			Public ReadOnly Property ServidorSmtp_UsrEmail() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ServidorSmtp_UsrEmail, Parameters.ServidorSmtp_UsrEmail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usr_UsrEmail() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Usr_UsrEmail, Parameters.Usr_UsrEmail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsuarioSMTP_UsrEmail() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsuarioSMTP_UsrEmail, Parameters.UsuarioSMTP_UsrEmail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SenhaSMTP_UsrEmail() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.SenhaSMTP_UsrEmail, Parameters.SenhaSMTP_UsrEmail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsuarioProxy_UsrEmail() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsuarioProxy_UsrEmail, Parameters.UsuarioProxy_UsrEmail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SenhaProxy_UsrEmail() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.SenhaProxy_UsrEmail, Parameters.SenhaProxy_UsrEmail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEnvio_UsrEmail() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoEnvio_UsrEmail, Parameters.TipoEnvio_UsrEmail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Token_UsrEmail() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Token_UsrEmail, Parameters.Token_UsrEmail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Remetente_UsrEmail() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Remetente_UsrEmail, Parameters.Remetente_UsrEmail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The clause whose entity's Query receives each aggregate parameter.
			''' </summary>
			Private _clause as AggregateClause
        End Class
#End Region	

		''' <summary>
		''' Caches the tear-off's parameter on first read, so repeated reads refer to a single
		''' registered aggregate per column until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property ServidorSmtp_UsrEmail() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _ServidorSmtp_UsrEmail_W Is Nothing Then
					_ServidorSmtp_UsrEmail_W = TearOff.ServidorSmtp_UsrEmail
				End If
				Return _ServidorSmtp_UsrEmail_W
			End Get
		End Property

		Public ReadOnly Property Usr_UsrEmail() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Usr_UsrEmail_W Is Nothing Then
					_Usr_UsrEmail_W = TearOff.Usr_UsrEmail
				End If
				Return _Usr_UsrEmail_W
			End Get
		End Property

		Public ReadOnly Property UsuarioSMTP_UsrEmail() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UsuarioSMTP_UsrEmail_W Is Nothing Then
					_UsuarioSMTP_UsrEmail_W = TearOff.UsuarioSMTP_UsrEmail
				End If
				Return _UsuarioSMTP_UsrEmail_W
			End Get
		End Property

		Public ReadOnly Property SenhaSMTP_UsrEmail() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _SenhaSMTP_UsrEmail_W Is Nothing Then
					_SenhaSMTP_UsrEmail_W = TearOff.SenhaSMTP_UsrEmail
				End If
				Return _SenhaSMTP_UsrEmail_W
			End Get
		End Property

		Public ReadOnly Property UsuarioProxy_UsrEmail() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UsuarioProxy_UsrEmail_W Is Nothing Then
					_UsuarioProxy_UsrEmail_W = TearOff.UsuarioProxy_UsrEmail
				End If
				Return _UsuarioProxy_UsrEmail_W
			End Get
		End Property

		Public ReadOnly Property SenhaProxy_UsrEmail() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _SenhaProxy_UsrEmail_W Is Nothing Then
					_SenhaProxy_UsrEmail_W = TearOff.SenhaProxy_UsrEmail
				End If
				Return _SenhaProxy_UsrEmail_W
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_UsrEmail() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _TipoEnvio_UsrEmail_W Is Nothing Then
					_TipoEnvio_UsrEmail_W = TearOff.TipoEnvio_UsrEmail
				End If
				Return _TipoEnvio_UsrEmail_W
			End Get
		End Property

		Public ReadOnly Property Token_UsrEmail() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Token_UsrEmail_W Is Nothing Then
					_Token_UsrEmail_W = TearOff.Token_UsrEmail
				End If
				Return _Token_UsrEmail_W
			End Get
		End Property

		Public ReadOnly Property Remetente_UsrEmail() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Remetente_UsrEmail_W Is Nothing Then
					_Remetente_UsrEmail_W = TearOff.Remetente_UsrEmail
				End If
				Return _Remetente_UsrEmail_W
			End Get
		End Property

		''' <summary>
		''' Mirrors WhereClauseReset for aggregates. It clears the nine cache slots and then flushes
		''' the Query's aggregate list, so the next property read registers a fresh parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_ServidorSmtp_UsrEmail_W = Nothing
		_Usr_UsrEmail_W = Nothing
		_UsuarioSMTP_UsrEmail_W = Nothing
		_SenhaSMTP_UsrEmail_W = Nothing
		_UsuarioProxy_UsrEmail_W = Nothing
		_SenhaProxy_UsrEmail_W = Nothing
		_TipoEnvio_UsrEmail_W = Nothing
		_Token_UsrEmail_W = Nothing
		_Remetente_UsrEmail_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _ServidorSmtp_UsrEmail_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Usr_UsrEmail_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsuarioSMTP_UsrEmail_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _SenhaSMTP_UsrEmail_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsuarioProxy_UsrEmail_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _SenhaProxy_UsrEmail_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _TipoEnvio_UsrEmail_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Token_UsrEmail_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Remetente_UsrEmail_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		Private _entity as BusinessEntity 
		Private _tearOff as TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created once per entity on first read; its cache lives as long as the entity.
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

    ''' <summary>
    ''' The column list and placeholders come from the command's own parameters, so they stay in
    ''' step with CreateParameters whatever order it uses.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() as UAUADODB.Command

        Dim myCommand As UAUADODB.Command = new UAUADODB.CommandClass()
        Dim Keys = New System.Text.StringBuilder()
        Dim Parameters = New System.Text.StringBuilder()
        Dim p as UAUADODB.Parameter

		myCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' CreateParameters must run first. The loop below reads the parameters it appended, in the
		' same order, to build both lists.
		CreateParameters(myCommand)

        ' Positional ? markers are used, so the n-th column name pairs with the n-th appended
        ' parameter. Removing @ turns the parameter @Usr_UsrEmail into the column Usr_UsrEmail.
        for Each p in myCommand.Parameters
            Keys.Append("[")
            Keys.Append(p.Name.Replace("@", ""))
            Keys.Append("],")
            Parameters.Append("?,")
        Next

        ' With the nine parameters, Keys ends as [ServidorSmtp_UsrEmail],…,[Remetente_UsrEmail],
        ' and Parameters as nine ?, markers. ToString(0, Length - 1) drops the trailing comma from
        ' each. An empty list would give a length of -1 and throw, but CreateParameters always
        ' appends nine.
        myCommand.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            QuerySource, Keys.ToString(0,Keys.Length - 1), Parameters.ToString(0,Parameters.Length- 1))

        Return myCommand

    End Function	

    ''' <summary>
    ''' All nine parameters are appended, key columns included. GetSQLUpdate receives that
    ''' collection and returns the statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() as UAUADODB.Command
        Dim myCommand as UAUADODB.Command = new UAUADODB.CommandClass()
		myCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(myCommand)

		myCommand.CommandText = Me.GetSQLUpdate(myCommand.Parameters)
		
		Return myCommand

    End Function	

    ''' <summary>
    ''' Only the two key parameters are appended, matching the two names from GetPrimaryKeyFields.
    ''' CriaDeclaracaoParametros builds text from them that is placed ahead of the DELETE, and
    ''' GetWherePrimaryKey supplies the condition after WHERE.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() as UAUADODB.Command
        Dim deleteinfo As New System.Text.StringBuilder
        Dim myCommand as UAUADODB.Command = new UAUADODB.CommandClass()
		myCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		myCommand.Parameters.Append(Parameters.ServidorSmtp_UsrEmail)
		myCommand.Parameters.Append(Parameters.Usr_UsrEmail)
		
		myCommand.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(myCommand)
		
		myCommand.CommandText &= ("DELETE FROM [" + Me.QuerySource + "] WHERE ") + Me.GetWherePrimaryKey()

		Return myCommand

    End Function	

    ''' <summary>
    ''' The append order here sets the column order of the INSERT. A new column needs its parameter
    ''' added here as well as in Parameters and ColumnNames for the generated statements to include
    ''' it.
    ''' </summary>
    Private Sub CreateParameters(ByVal  cmd as UAUADODB.Command)
		cmd.Parameters.Append(Parameters.ServidorSmtp_UsrEmail)
		cmd.Parameters.Append(Parameters.Usr_UsrEmail)
		cmd.Parameters.Append(Parameters.UsuarioSMTP_UsrEmail)
		cmd.Parameters.Append(Parameters.SenhaSMTP_UsrEmail)
		cmd.Parameters.Append(Parameters.UsuarioProxy_UsrEmail)
		cmd.Parameters.Append(Parameters.SenhaProxy_UsrEmail)
		cmd.Parameters.Append(Parameters.TipoEnvio_UsrEmail)
		cmd.Parameters.Append(Parameters.Token_UsrEmail)
		cmd.Parameters.Append(Parameters.Remetente_UsrEmail)

    End Sub

    ''' <summary>
    ''' VB array bounds are upper indexes, so pk(1) has two elements, 0 and 1. These two names match
    ''' the two parameters GetDeleteCommand appends and the two keys LoadByPrimaryKey passes.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() as String()
		Dim pk(1) as String
		pk(0) = "ServidorSmtp_UsrEmail"
		pk(1) = "Usr_UsrEmail"
		return pk
	End Function	

    ''' <summary>
    ''' Positions the cursor on row Index (zero-based) by rewinding and stepping forward. With
    ''' RowCount 5: Index 2 makes two moves and lands on the third row. Index 5 or more makes four
    ''' moves and ends on the last row. Index 0 or a negative value stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        ' An out-of-range index is not rejected; the cursor simply ends on the last row. When
        ' RowCount is 0 the loop body never runs.
        If Index >= Me.RowCount Then

            Me.Rewind()

            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next i

            Exit Sub

        End If

        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

        Me.Rewind()

        For i = 0 To Index - 1
            Me.MoveNext()
        Next i

    End Sub

	#Region "Joins"
		
		''' <summary>
		''' The proxy is created once and given to Query.SetJoins only at that moment. Later reads
		''' return the same proxy without calling SetJoins again.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					MyBase.Query.SetJoins(_joins)
				End If
				Return _joins
			End Get
		End Property    


		Private _joins As JoinsProxy = Nothing	

		''' <summary>
		''' Wraps one JoinParameter from the joins list. The conditions themselves live in that
		''' parameter's JoinConditions dictionary, keyed by column text; the _J fields only cache
		''' references for this wrapper.
		''' </summary>
		<ComVisible(False)> _
		Public Class JoinClause

			Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
				_joinparameter = JParameter
			End Sub

			''' <summary>
			''' Created on first read around the same JoinParameter, so tear-off and clause write to
			''' one condition dictionary.
			''' </summary>
			Public ReadOnly Property TearOff() As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffJoinParameter(_joinparameter)
					End If
					Return _tearOff
				End Get
			End Property

			''' <summary>
			''' Result columns are forwarded to the JoinParameter and not kept in this wrapper.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As String)
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			Public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

			''' <summary>
			''' Clears the dictionary and the cached references together, so a later property read
			''' creates a new condition instead of returning one that is no longer in the
			''' dictionary. As a Protected member it can be called only from this class or a derived
			''' one.
			''' </summary>
			Protected Sub ClearJoinConditions()
				_joinparameter.JoinConditions.Clear()
				_ServidorSmtp_UsrEmail_J = Nothing
				_Usr_UsrEmail_J = Nothing
				_UsuarioSMTP_UsrEmail_J = Nothing
				_SenhaSMTP_UsrEmail_J = Nothing
				_UsuarioProxy_UsrEmail_J = Nothing
				_SenhaProxy_UsrEmail_J = Nothing
				_TipoEnvio_UsrEmail_J = Nothing
				_Token_UsrEmail_J = Nothing
				_Remetente_UsrEmail_J = Nothing
			End Sub

			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
				Dim condicao As Talledex.UAU.DAL.JoinCondition
				Dim coluna As String

				' With no source clause, the key is the same text the tear-off properties use, so
				' both paths share one dictionary entry per column. Whichever path creates the
				' entry first decides its constructor arguments; this path passes Nothing as the
				' last one, and the tear-off passes UsuarioEmail.
				If FromJoinClause Is Nothing Then
					coluna = ColumnParameter.Name.Replace("@", "")
				Else
					coluna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
				End If

				If _joinparameter.JoinConditions.ContainsKey(coluna) Then
					condicao = _joinparameter.JoinConditions(coluna)
				Else
					condicao = New Talledex.UAU.DAL.JoinCondition(coluna, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(condicao)
				End If

				Return condicao
			End Function

			''' <summary>
			''' Cached per JoinClause instance. JoinsProxy.Item builds a new wrapper on each lookup,
			''' so a fresh wrapper starts with empty caches. Its tear-off still finds the stored
			''' condition by key, so no duplicate is added.
			''' </summary>
			Public ReadOnly Property ServidorSmtp_UsrEmail() As Talledex.UAU.DAL.JoinCondition
				Get
					If _ServidorSmtp_UsrEmail_J Is Nothing Then
						_ServidorSmtp_UsrEmail_J = TearOff.ServidorSmtp_UsrEmail
					End If
					Return _ServidorSmtp_UsrEmail_J
				End Get
			End Property

			Public ReadOnly Property Usr_UsrEmail() As Talledex.UAU.DAL.JoinCondition
				Get
					If _Usr_UsrEmail_J Is Nothing Then
						_Usr_UsrEmail_J = TearOff.Usr_UsrEmail
					End If
					Return _Usr_UsrEmail_J
				End Get
			End Property

			Public ReadOnly Property UsuarioSMTP_UsrEmail() As Talledex.UAU.DAL.JoinCondition
				Get
					If _UsuarioSMTP_UsrEmail_J Is Nothing Then
						_UsuarioSMTP_UsrEmail_J = TearOff.UsuarioSMTP_UsrEmail
					End If
					Return _UsuarioSMTP_UsrEmail_J
				End Get
			End Property

			Public ReadOnly Property SenhaSMTP_UsrEmail() As Talledex.UAU.DAL.JoinCondition
				Get
					If _SenhaSMTP_UsrEmail_J Is Nothing Then
						_SenhaSMTP_UsrEmail_J = TearOff.SenhaSMTP_UsrEmail
					End If
					Return _SenhaSMTP_UsrEmail_J
				End Get
			End Property

			Public ReadOnly Property UsuarioProxy_UsrEmail() As Talledex.UAU.DAL.JoinCondition
				Get
					If _UsuarioProxy_UsrEmail_J Is Nothing Then
						_UsuarioProxy_UsrEmail_J = TearOff.UsuarioProxy_UsrEmail
					End If
					Return _UsuarioProxy_UsrEmail_J
				End Get
			End Property

			Public ReadOnly Property SenhaProxy_UsrEmail() As Talledex.UAU.DAL.JoinCondition
				Get
					If _SenhaProxy_UsrEmail_J Is Nothing Then
						_SenhaProxy_UsrEmail_J = TearOff.SenhaProxy_UsrEmail
					End If
					Return _SenhaProxy_UsrEmail_J
				End Get
			End Property

			Public ReadOnly Property TipoEnvio_UsrEmail() As Talledex.UAU.DAL.JoinCondition
				Get
					If _TipoEnvio_UsrEmail_J Is Nothing Then
						_TipoEnvio_UsrEmail_J = TearOff.TipoEnvio_UsrEmail
					End If
					Return _TipoEnvio_UsrEmail_J
				End Get
			End Property

			Public ReadOnly Property Token_UsrEmail() As Talledex.UAU.DAL.JoinCondition
				Get
					If _Token_UsrEmail_J Is Nothing Then
						_Token_UsrEmail_J = TearOff.Token_UsrEmail
					End If
					Return _Token_UsrEmail_J
				End Get
			End Property

			Public ReadOnly Property Remetente_UsrEmail() As Talledex.UAU.DAL.JoinCondition
				Get
					If _Remetente_UsrEmail_J Is Nothing Then
						_Remetente_UsrEmail_J = TearOff.Remetente_UsrEmail
					End If
					Return _Remetente_UsrEmail_J
				End Get
			End Property

			''' <summary>
			''' Get-or-create by column name. The first read adds an equality JoinCondition for the
			''' column tagged with UsuarioEmail, and later reads return that same object from
			''' JoinConditions.
			''' </summary>
			<ComVisible(False)> _
			Public Class TearOffJoinParameter

				Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
					Me._clause = clause
				End Sub

				Public ReadOnly Property ServidorSmtp_UsrEmail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim condicao As Talledex.UAU.DAL.JoinCondition
						' The ContainsKey guard keeps at most one entry per column name, so this
						' property never calls AddJoinCondition twice for one key.
						If _clause.JoinConditions.ContainsKey("ServidorSmtp_UsrEmail") Then
							condicao = _clause.JoinConditions("ServidorSmtp_UsrEmail")
						Else
							condicao = New Talledex.UAU.DAL.JoinCondition("ServidorSmtp_UsrEmail", Parameters.ServidorSmtp_UsrEmail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "UsuarioEmail")
							_clause.AddJoinCondition(condicao)
						End If
						Return condicao
					End Get
				End Property

				Public ReadOnly Property Usr_UsrEmail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim condicao As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey("Usr_UsrEmail") Then
							condicao = _clause.JoinConditions("Usr_UsrEmail")
						Else
							condicao = New Talledex.UAU.DAL.JoinCondition("Usr_UsrEmail", Parameters.Usr_UsrEmail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "UsuarioEmail")
							_clause.AddJoinCondition(condicao)
						End If
						Return condicao
					End Get
				End Property

				Public ReadOnly Property UsuarioSMTP_UsrEmail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim condicao As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey("UsuarioSMTP_UsrEmail") Then
							condicao = _clause.JoinConditions("UsuarioSMTP_UsrEmail")
						Else
							condicao = New Talledex.UAU.DAL.JoinCondition("UsuarioSMTP_UsrEmail", Parameters.UsuarioSMTP_UsrEmail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "UsuarioEmail")
							_clause.AddJoinCondition(condicao)
						End If
						Return condicao
					End Get
				End Property

				Public ReadOnly Property SenhaSMTP_UsrEmail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim condicao As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey("SenhaSMTP_UsrEmail") Then
							condicao = _clause.JoinConditions("SenhaSMTP_UsrEmail")
						Else
							condicao = New Talledex.UAU.DAL.JoinCondition("SenhaSMTP_UsrEmail", Parameters.SenhaSMTP_UsrEmail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "UsuarioEmail")
							_clause.AddJoinCondition(condicao)
						End If
						Return condicao
					End Get
				End Property

				Public ReadOnly Property UsuarioProxy_UsrEmail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim condicao As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey("UsuarioProxy_UsrEmail") Then
							condicao = _clause.JoinConditions("UsuarioProxy_UsrEmail")
						Else
							condicao = New Talledex.UAU.DAL.JoinCondition("UsuarioProxy_UsrEmail", Parameters.UsuarioProxy_UsrEmail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "UsuarioEmail")
							_clause.AddJoinCondition(condicao)
						End If
						Return condicao
					End Get
				End Property

				Public ReadOnly Property SenhaProxy_UsrEmail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim condicao As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey("SenhaProxy_UsrEmail") Then
							condicao = _clause.JoinConditions("SenhaProxy_UsrEmail")
						Else
							condicao = New Talledex.UAU.DAL.JoinCondition("SenhaProxy_UsrEmail", Parameters.SenhaProxy_UsrEmail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "UsuarioEmail")
							_clause.AddJoinCondition(condicao)
						End If
						Return condicao
					End Get
				End Property

				Public ReadOnly Property TipoEnvio_UsrEmail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim condicao As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey("TipoEnvio_UsrEmail") Then
							condicao = _clause.JoinConditions("TipoEnvio_UsrEmail")
						Else
							condicao = New Talledex.UAU.DAL.JoinCondition("TipoEnvio_UsrEmail", Parameters.TipoEnvio_UsrEmail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "UsuarioEmail")
							_clause.AddJoinCondition(condicao)
						End If
						Return condicao
					End Get
				End Property

				Public ReadOnly Property Token_UsrEmail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim condicao As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey("Token_UsrEmail") Then
							condicao = _clause.JoinConditions("Token_UsrEmail")
						Else
							condicao = New Talledex.UAU.DAL.JoinCondition("Token_UsrEmail", Parameters.Token_UsrEmail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "UsuarioEmail")
							_clause.AddJoinCondition(condicao)
						End If
						Return condicao
					End Get
				End Property

				Public ReadOnly Property Remetente_UsrEmail() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim condicao As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey("Remetente_UsrEmail") Then
							condicao = _clause.JoinConditions("Remetente_UsrEmail")
						Else
							condicao = New Talledex.UAU.DAL.JoinCondition("Remetente_UsrEmail", Parameters.Remetente_UsrEmail, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "UsuarioEmail")
							_clause.AddJoinCondition(condicao)
						End If
						Return condicao
					End Get
				End Property

				Private _clause As Talledex.UAU.DAL.JoinParameter
			End Class

			''' <summary>
			''' Per-wrapper caches, cleared along with the dictionary by ClearJoinConditions.
			''' </summary>
			Private _ServidorSmtp_UsrEmail_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _Usr_UsrEmail_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _UsuarioSMTP_UsrEmail_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _SenhaSMTP_UsrEmail_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _UsuarioProxy_UsrEmail_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _SenhaProxy_UsrEmail_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _TipoEnvio_UsrEmail_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _Token_UsrEmail_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _Remetente_UsrEmail_J As Talledex.UAU.DAL.JoinCondition = Nothing

			''' <summary>
			''' The object the joins list returned for this alias. Every condition and result column
			''' set through this wrapper goes to it.
			''' </summary>
			Private _joinparameter As Talledex.UAU.DAL.JoinParameter
			Private _tearOff As TearOffJoinParameter
		End Class

		''' <summary>
		''' Shadows the base indexer so that lookups by alias return a typed JoinClause.
		''' </summary>
		<ComVisible(False)> _
		Public Class JoinsProxy
			Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

			Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
				Get
					Dim clausula As JoinClause
					' An unknown alias gives Nothing rather than an exception, so callers check
					' the result before reading column properties. Each successful lookup builds a
					' new wrapper.
					If MyBase.Contains(JoinedAlias) Then
						clausula = New JoinClause(MyBase.Item(JoinedAlias))
					Else
						clausula = Nothing
					End If
					Return clausula
				End Get
			End Property
		End Class

	#End Region

#Region "Métodos de Mapeamento"
	''' <summary>
	''' Throw with no argument rethrows the caught exception with its stack, so the Try block adds
	''' no handling of its own.
	''' </summary>
	Private Sub ValidaDados(objUsuarioEmailInfo As UsuarioEmailInfo)
		Try
			ValidaDadosNotNull(objUsuarioEmailInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	Private Sub ValidaDELETE(ServidorSmtp_UsrEmail As String , Usr_UsrEmail As String)
    End Sub
	''' <summary>
	''' Checks the five columns that AddNew and GetInfoData copy without an IsColumnNull test; the
	''' other four may be absent. Only Nothing fails, so an empty string passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(objUsuarioEmailInfo As UsuarioEmailInfo)
		Dim colunasNaoNull As String = ""

		Try
			If (objUsuarioEmailInfo.ServidorSmtp_UsrEmail Is Nothing) Then
			   colunasNaoNull &= "ServidorSmtp_UsrEmail,"
			End If
			If (objUsuarioEmailInfo.Usr_UsrEmail Is Nothing) Then
			   colunasNaoNull &= "Usr_UsrEmail,"
			End If
			If (objUsuarioEmailInfo.SenhaSMTP_UsrEmail Is Nothing) Then
			   colunasNaoNull &= "SenhaSMTP_UsrEmail,"
			End If
			If (objUsuarioEmailInfo.TipoEnvio_UsrEmail Is Nothing) Then
			   colunasNaoNull &= "TipoEnvio_UsrEmail,"
			End If
			If (objUsuarioEmailInfo.Remetente_UsrEmail Is Nothing) Then
			   colunasNaoNull &= "Remetente_UsrEmail,"
			End If

			' Names are gathered before raising, so one exception lists every missing column. With
			' ServidorSmtp_UsrEmail and Remetente_UsrEmail missing, the second argument is
			' ServidorSmtp_UsrEmail,Remetente_UsrEmail, with its trailing comma kept.
			If (colunasNaoNull <> "") Then
				Throw New ExceptionValoresInvalidos("", colunasNaoNull)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before any row is added, so an invalid record leaves the recordset
	''' unchanged. When rows are loaded and one has the same key, FindByPrimaryKey makes it current
	''' and the assignments below overwrite it instead of adding a second row.
	''' </summary>
	Public Overloads Sub AddNew(objUsuarioEmailInfo As UsuarioEmailInfo)

        Try
            ValidaDados(objUsuarioEmailInfo)
            'Esta colocado assim, porque pode ser que exista o registro com flag de inativo.

            'A contagem é feita pelo Rowcount, que é processado no datatable, e não pelo sql
            If Not Me.RowCount = 0 Then
                Me.FindByPrimaryKey(objUsuarioEmailInfo)
                ' EOF after the search means that no loaded row matched the key.
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

			' The keys and the required columns are assigned directly. Each of the four nullable
			' columns is tested with IsColumnNull on the source, and a null there becomes
			' SetColumnNull on the current row instead of an assigned value.
			Me.ServidorSmtp_UsrEmail = objUsuarioEmailInfo.ServidorSmtp_UsrEmail
			Me.Usr_UsrEmail = objUsuarioEmailInfo.Usr_UsrEmail
			If (objUsuarioEmailInfo.IsColumnNull(objUsuarioEmailInfo.ColumnNames().UsuarioSMTP_UsrEmail)) Then
				Me.SetColumnNull(objUsuarioEmailInfo.ColumnNames().UsuarioSMTP_UsrEmail)
			Else
				Me.UsuarioSMTP_UsrEmail = objUsuarioEmailInfo.UsuarioSMTP_UsrEmail
			End If
			Me.SenhaSMTP_UsrEmail = objUsuarioEmailInfo.SenhaSMTP_UsrEmail
			If (objUsuarioEmailInfo.IsColumnNull(objUsuarioEmailInfo.ColumnNames().UsuarioProxy_UsrEmail)) Then
				Me.SetColumnNull(objUsuarioEmailInfo.ColumnNames().UsuarioProxy_UsrEmail)
			Else
				Me.UsuarioProxy_UsrEmail = objUsuarioEmailInfo.UsuarioProxy_UsrEmail
			End If
			If (objUsuarioEmailInfo.IsColumnNull(objUsuarioEmailInfo.ColumnNames().SenhaProxy_UsrEmail)) Then
				Me.SetColumnNull(objUsuarioEmailInfo.ColumnNames().SenhaProxy_UsrEmail)
			Else
				Me.SenhaProxy_UsrEmail = objUsuarioEmailInfo.SenhaProxy_UsrEmail
			End If
			Me.TipoEnvio_UsrEmail = objUsuarioEmailInfo.TipoEnvio_UsrEmail
			If (objUsuarioEmailInfo.IsColumnNull(objUsuarioEmailInfo.ColumnNames().Token_UsrEmail)) Then
				Me.SetColumnNull(objUsuarioEmailInfo.ColumnNames().Token_UsrEmail)
			Else
				Me.Token_UsrEmail = objUsuarioEmailInfo.Token_UsrEmail
			End If
			Me.Remetente_UsrEmail = objUsuarioEmailInfo.Remetente_UsrEmail
		Catch ex As Exception
			Throw
		End Try
	End Sub

	#Region "Insert"

	''' <summary>
	''' Validates the record and then passes it to the base Insert. Unlike AddNew, it does no lookup
	''' among the loaded rows.
	''' </summary>
	Public Sub Insert(objUsuarioEmailInfo As UsuarioEmailInfo)

		Try
			ValidaDados(objUsuarioEmailInfo)

            MyBase.Insert(objUsuarioEmailInfo)
            
		Catch ex As Exception
			Throw
		End Try
	End Sub

	#End Region

	#Region "Alter"

	''' <summary>
	''' Same validation as Insert, then the base Alter takes the whole record.
	''' </summary>
	Public Sub Alter(objUsuarioEmailInfo As UsuarioEmailInfo)

		Try
			ValidaDados(objUsuarioEmailInfo)

            MyBase.Alter(objUsuarioEmailInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	#End Region

	#Region "Delete"

	''' <summary>
	''' Builds an info object that carries only the two key values and passes it to the other
	''' overload, which is chosen by the argument type.
	''' </summary>
	Public Sub Delete(ServidorSmtp_UsrEmail As String , Usr_UsrEmail As String)

		Try
			ValidaDELETE(ServidorSmtp_UsrEmail , Usr_UsrEmail)

			Dim objUsuarioEmailInfo As UsuarioEmailInfo = New UsuarioEmailInfo()

			objUsuarioEmailInfo.ServidorSmtp_UsrEmail = ServidorSmtp_UsrEmail
			objUsuarioEmailInfo.Usr_UsrEmail = Usr_UsrEmail
			
            Me.Delete(objUsuarioEmailInfo)
                
		Catch ex As Exception
			Throw
		End Try
	End Sub

    ''' <summary>
    ''' After the base Delete, the matching row is also removed from the loaded recordset so the
    ''' in-memory rows match. FindByPrimaryKey moves the cursor, so the position and filter are
    ''' stored before the search and restored after it.
    ''' </summary>
    Public Sub Delete(objUsuarioEmailInfo As UsuarioEmailInfo)
        Dim UsuarioEmail As New UsuarioEmail
        Try
            ValidaDELETE(objUsuarioEmailInfo.ServidorSmtp_UsrEmail, objUsuarioEmailInfo.Usr_UsrEmail)

            ' The base Delete runs first. The local recordset is touched only if that call returns
            ' without throwing.
            MyBase.Delete(objUsuarioEmailInfo)

            'Searching records after revalidate 
            If Not Me.RowCount = 0 Then
                'Guarda a ultima posição
                Me.ArmazenarPosicaoEFiltro()

                ' The search gets an object that holds only the two key values taken from the
                ' caller's record.
                Dim objUsuarioEmailInfoX As New UsuarioEmailInfo
                objUsuarioEmailInfoX.ServidorSmtp_UsrEmail = objUsuarioEmailInfo.ServidorSmtp_UsrEmail 
                objUsuarioEmailInfoX.Usr_UsrEmail = objUsuarioEmailInfo.Usr_UsrEmail 

                Me.FindByPrimaryKey(objUsuarioEmailInfoX)
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and AcceptChanges to the row that
                    ' FindByPrimaryKey made current.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                'Restaura a ultima posição
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

	Public Function GetInfoData() As UsuarioEmailInfo
		Dim objUsuarioEmailInfo As UsuarioEmailInfo = New UsuarioEmailInfo()

		' EOF or BOF means the recordset has no current row. In that case an info object with
		' no fields set is returned, not an error.
		If(Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF)) Then
			' The keys and required columns are copied directly. The nullable ones are copied only
			' when IsColumnNull is false, so a null field leaves the info property unassigned
			' instead of passing a converted value.
			objUsuarioEmailInfo.ServidorSmtp_UsrEmail = Me.ServidorSmtp_UsrEmail
			objUsuarioEmailInfo.Usr_UsrEmail = Me.Usr_UsrEmail
			If Not Me.IsColumnNull("UsuarioSMTP_UsrEmail") Then
				objUsuarioEmailInfo.UsuarioSMTP_UsrEmail = Me.UsuarioSMTP_UsrEmail
			End If
			objUsuarioEmailInfo.SenhaSMTP_UsrEmail = Me.SenhaSMTP_UsrEmail
			If Not Me.IsColumnNull("UsuarioProxy_UsrEmail") Then
				objUsuarioEmailInfo.UsuarioProxy_UsrEmail = Me.UsuarioProxy_UsrEmail
			End If
			If Not Me.IsColumnNull("SenhaProxy_UsrEmail") Then
				objUsuarioEmailInfo.SenhaProxy_UsrEmail = Me.SenhaProxy_UsrEmail
			End If
			objUsuarioEmailInfo.TipoEnvio_UsrEmail = Me.TipoEnvio_UsrEmail
			If Not Me.IsColumnNull("Token_UsrEmail") Then
				objUsuarioEmailInfo.Token_UsrEmail = Me.Token_UsrEmail
			End If
			objUsuarioEmailInfo.Remetente_UsrEmail = Me.Remetente_UsrEmail
		End If

		Return objUsuarioEmailInfo
	End Function
#End Region

#Region "Métodos de Acesso"

    ''' <summary>
    ''' Each property read calls the factory again, and this class stores no parameter. The names
    ''' carry the @ prefix, which GetInsertCommand and AddJoinCondition strip to get the column
    ''' name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
		Public Shared ReadOnly Property ServidorSmtp_UsrEmail As UAUADODB.Parameter
			Get
				' The size argument is the VarChar length: 150 here and for most text columns, 8
				' for Usr_UsrEmail, 1024 for SenhaSMTP_UsrEmail and 15 for TipoEnvio_UsrEmail.
				Return UAUADODBUtil.CriaADODBAParameter("@ServidorSmtp_UsrEmail", SqlDbType.VarChar, 150)
			End Get
		End Property
		Public Shared ReadOnly Property Usr_UsrEmail As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Usr_UsrEmail", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property UsuarioSMTP_UsrEmail As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsuarioSMTP_UsrEmail", SqlDbType.VarChar, 150)
			End Get
		End Property
		Public Shared ReadOnly Property SenhaSMTP_UsrEmail As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SenhaSMTP_UsrEmail", SqlDbType.VarChar, 1024)
			End Get
		End Property
		Public Shared ReadOnly Property UsuarioProxy_UsrEmail As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsuarioProxy_UsrEmail", SqlDbType.VarChar, 150)
			End Get
		End Property
		Public Shared ReadOnly Property SenhaProxy_UsrEmail As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SenhaProxy_UsrEmail", SqlDbType.VarChar, 150)
			End Get
		End Property
		Public Shared ReadOnly Property TipoEnvio_UsrEmail As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoEnvio_UsrEmail", SqlDbType.VarChar, 15)
			End Get
		End Property
		Public Shared ReadOnly Property Token_UsrEmail As UAUADODB.Parameter
			Get
				' Token_UsrEmail is bound as SqlDbType.Text with Integer.MaxValue as its size,
				' unlike the bounded VarChar columns.
				Return UAUADODBUtil.CriaADODBAParameter("@Token_UsrEmail", SqlDbType.Text, 2147483647)
			End Get
		End Property
		Public Shared ReadOnly Property Remetente_UsrEmail As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Remetente_UsrEmail", SqlDbType.VarChar, 150)
			End Get
		End Property
	End Class
#End Region

#Region "Métodos de ColumnNames"
    ''' <summary>
    ''' Constants used by the where and aggregate tear-offs. Each value equals its parameter name
    ''' without the @.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
		Public Const ServidorSmtp_UsrEmail As String = "ServidorSmtp_UsrEmail"
		Public Const Usr_UsrEmail As String = "Usr_UsrEmail"
		Public Const UsuarioSMTP_UsrEmail As String = "UsuarioSMTP_UsrEmail"
		Public Const SenhaSMTP_UsrEmail As String = "SenhaSMTP_UsrEmail"
		Public Const UsuarioProxy_UsrEmail As String = "UsuarioProxy_UsrEmail"
		Public Const SenhaProxy_UsrEmail As String = "SenhaProxy_UsrEmail"
		Public Const TipoEnvio_UsrEmail As String = "TipoEnvio_UsrEmail"
		Public Const Token_UsrEmail As String = "Token_UsrEmail"
		Public Const Remetente_UsrEmail As String = "Remetente_UsrEmail"

	End Class

    ''' <summary>
    ''' Returns the same names as ColumnNames through instance properties. ComClass exposes it to
    ''' COM, which cannot reach the Const members of the ComVisible(False) class above.
    ''' </summary>
    <ComClass()> _
    Public Class UsuarioEmailColumnNames

        Public ReadOnly Property ServidorSmtp_UsrEmail() As String
            Get
                Return "ServidorSmtp_UsrEmail"
            End Get
        End Property
        Public ReadOnly Property Usr_UsrEmail() As String
            Get
                Return "Usr_UsrEmail"
            End Get
        End Property
        Public ReadOnly Property UsuarioSMTP_UsrEmail() As String
            Get
                Return "UsuarioSMTP_UsrEmail"
            End Get
        End Property
        Public ReadOnly Property SenhaSMTP_UsrEmail() As String
            Get
                Return "SenhaSMTP_UsrEmail"
            End Get
        End Property
        Public ReadOnly Property UsuarioProxy_UsrEmail() As String
            Get
                Return "UsuarioProxy_UsrEmail"
            End Get
        End Property
        Public ReadOnly Property SenhaProxy_UsrEmail() As String
            Get
                Return "SenhaProxy_UsrEmail"
            End Get
        End Property
        Public ReadOnly Property TipoEnvio_UsrEmail() As String
            Get
                Return "TipoEnvio_UsrEmail"
            End Get
        End Property
        Public ReadOnly Property Token_UsrEmail() As String
            Get
                Return "Token_UsrEmail"
            End Get
        End Property
        Public ReadOnly Property Remetente_UsrEmail() As String
            Get
                Return "Remetente_UsrEmail"
            End Get
        End Property

    End Class
#End Region

#Region "Métodos de Controle de Propriedades"
    ''' <summary>
    ''' One slot per column. Each typed property passes its slot to GetField together with the
    ''' column name, and the single instance lives in _fields.
    ''' </summary>
    Private Class MyFields
		Public Property ServidorSmtp_UsrEmail As UAUADODB.Field
		Public Property Usr_UsrEmail As UAUADODB.Field
		Public Property UsuarioSMTP_UsrEmail As UAUADODB.Field
		Public Property SenhaSMTP_UsrEmail As UAUADODB.Field
		Public Property UsuarioProxy_UsrEmail As UAUADODB.Field
		Public Property SenhaProxy_UsrEmail As UAUADODB.Field
		Public Property TipoEnvio_UsrEmail As UAUADODB.Field
		Public Property Token_UsrEmail As UAUADODB.Field
		Public Property Remetente_UsrEmail As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Only forwards to the base. The validating overload that takes a UsuarioEmailInfo is a
    ''' separate method.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row without parameters, passing Nothing as the list. Here the table name is not
    ''' bracketed, while the other statements bracket it.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listaParametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

	''' <summary>
	''' Both key values go into the parameter list, and CriaDeclaracaoParametros turns that list
	''' into text placed before the SELECT. _wherePK is still empty when the SELECT text is built.
	''' The GetWherePrimaryKey condition is added only in the LoadFromSql call, so the statement
	''' ends with WHERE followed by that condition.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ServidorSmtp_UsrEmail As String , Usr_UsrEmail As String) As Boolean
		
        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim _wherePK as string = ""

		listaParametros.Add(Parameters.ServidorSmtp_UsrEmail, ServidorSmtp_UsrEmail)
		listaParametros.Add(Parameters.Usr_UsrEmail, Usr_UsrEmail)
		
		Dim _sql as string = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		
        _sql &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _wherePK
		
		_wherePK = Me.GetWherePrimaryKey() 

		Return MyBase.LoadFromSql(_sql + _wherePK, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Private _columnNamesCOM As UsuarioEmailColumnNames

    ''' <summary>
    ''' Creates one column-name object per entity on the first call and returns it on later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As UsuarioEmailColumnNames
        If (_columnNamesCOM Is Nothing) Then
            _columnNamesCOM = New UsuarioEmailColumnNames()
        End If

        Return _columnNamesCOM
    End Function

	''' <summary>
	''' Reads and writes the current row's field through GetField, using the slot from _fields and
	''' the column name. The other typed properties below follow the same pattern.
	''' </summary>
	Public Overridable Property ServidorSmtp_UsrEmail() As String
		Get
			Return Me.GetString(MyBase.GetField(Me._fields.ServidorSmtp_UsrEmail, "ServidorSmtp_UsrEmail"))
		End Get
		Set (ByVal Value As String)
			 Me.SetString(MyBase.GetField(Me._fields.ServidorSmtp_UsrEmail, "ServidorSmtp_UsrEmail"), Value)
		End Set
	End Property
	
	Public Overridable Property Usr_UsrEmail() As String
		Get
			Return Me.GetString(MyBase.GetField(Me._fields.Usr_UsrEmail, "Usr_UsrEmail"))
		End Get
		Set (ByVal Value As String)
			 Me.SetString(MyBase.GetField(Me._fields.Usr_UsrEmail, "Usr_UsrEmail"), Value)
		End Set
	End Property
	
	Public Overridable Property UsuarioSMTP_UsrEmail() As String
		Get
			Return Me.GetString(MyBase.GetField(Me._fields.UsuarioSMTP_UsrEmail, "UsuarioSMTP_UsrEmail"))
		End Get
		Set (ByVal Value As String)
			 Me.SetString(MyBase.GetField(Me._fields.UsuarioSMTP_UsrEmail, "UsuarioSMTP_UsrEmail"), Value)
		End Set
	End Property
	
	Public Overridable Property SenhaSMTP_UsrEmail() As String
		Get
			Return Me.GetString(MyBase.GetField(Me._fields.SenhaSMTP_UsrEmail, "SenhaSMTP_UsrEmail"))
		End Get
		Set (ByVal Value As String)
			 Me.SetString(MyBase.GetField(Me._fields.SenhaSMTP_UsrEmail, "SenhaSMTP_UsrEmail"), Value)
		End Set
	End Property
	
	Public Overridable Property UsuarioProxy_UsrEmail() As String
		Get
			Return Me.GetString(MyBase.GetField(Me._fields.UsuarioProxy_UsrEmail, "UsuarioProxy_UsrEmail"))
		End Get
		Set (ByVal Value As String)
			 Me.SetString(MyBase.GetField(Me._fields.UsuarioProxy_UsrEmail, "UsuarioProxy_UsrEmail"), Value)
		End Set
	End Property
	
	Public Overridable Property SenhaProxy_UsrEmail() As String
		Get
			Return Me.GetString(MyBase.GetField(Me._fields.SenhaProxy_UsrEmail, "SenhaProxy_UsrEmail"))
		End Get
		Set (ByVal Value As String)
			 Me.SetString(MyBase.GetField(Me._fields.SenhaProxy_UsrEmail, "SenhaProxy_UsrEmail"), Value)
		End Set
	End Property
	
	Public Overridable Property TipoEnvio_UsrEmail() As String
		Get
			Return Me.GetString(MyBase.GetField(Me._fields.TipoEnvio_UsrEmail, "TipoEnvio_UsrEmail"))
		End Get
		Set (ByVal Value As String)
			 Me.SetString(MyBase.GetField(Me._fields.TipoEnvio_UsrEmail, "TipoEnvio_UsrEmail"), Value)
		End Set
	End Property
	
	Public Overridable Property Token_UsrEmail() As String
		Get
			Return Me.GetString(MyBase.GetField(Me._fields.Token_UsrEmail, "Token_UsrEmail"))
		End Get
		Set (ByVal Value As String)
			 Me.SetString(MyBase.GetField(Me._fields.Token_UsrEmail, "Token_UsrEmail"), Value)
		End Set
	End Property
	
	Public Overridable Property Remetente_UsrEmail() As String
		Get
			Return Me.GetString(MyBase.GetField(Me._fields.Remetente_UsrEmail, "Remetente_UsrEmail"))
		End Get
		Set (ByVal Value As String)
			 Me.SetString(MyBase.GetField(Me._fields.Remetente_UsrEmail, "Remetente_UsrEmail"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Maps null and the empty string onto each other. A null column reads as String.Empty and
	''' assigning String.Empty stores null, so this property cannot store an actual empty string.
	''' Other values go through SetStringAsString and then the typed property.
	''' </summary>
	Public Overridable Property s_ServidorSmtp_UsrEmail() As String
		Get		
			If IsColumnNull("ServidorSmtp_UsrEmail") Then
				Return String.Empty
			Else
				Return GetStringAsString(MyBase.GetField(Me._fields.ServidorSmtp_UsrEmail, "ServidorSmtp_UsrEmail"))
			End If
		End Get
		Set (ByVal Value As String)
			' VB's = operator on strings treats Nothing as equal to an empty string, so assigning
			' Nothing here also stores null.
			If String.Empty = value Then
				SetColumnNull("ServidorSmtp_UsrEmail")
			Else
				 Me.ServidorSmtp_UsrEmail = SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Usr_UsrEmail() As String
		Get		
			If IsColumnNull("Usr_UsrEmail") Then
				Return String.Empty
			Else
				Return GetStringAsString(MyBase.GetField(Me._fields.Usr_UsrEmail, "Usr_UsrEmail"))
			End If
		End Get
		Set (ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("Usr_UsrEmail")
			Else
				 Me.Usr_UsrEmail = SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_UsuarioSMTP_UsrEmail() As String
		Get		
			If IsColumnNull("UsuarioSMTP_UsrEmail") Then
				Return String.Empty
			Else
				Return GetStringAsString(MyBase.GetField(Me._fields.UsuarioSMTP_UsrEmail, "UsuarioSMTP_UsrEmail"))
			End If
		End Get
		Set (ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("UsuarioSMTP_UsrEmail")
			Else
				 Me.UsuarioSMTP_UsrEmail = SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_SenhaSMTP_UsrEmail() As String
		Get		
			If IsColumnNull("SenhaSMTP_UsrEmail") Then
				Return String.Empty
			Else
				Return GetStringAsString(MyBase.GetField(Me._fields.SenhaSMTP_UsrEmail, "SenhaSMTP_UsrEmail"))
			End If
		End Get
		Set (ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("SenhaSMTP_UsrEmail")
			Else
				 Me.SenhaSMTP_UsrEmail = SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_UsuarioProxy_UsrEmail() As String
		Get		
			If IsColumnNull("UsuarioProxy_UsrEmail") Then
				Return String.Empty
			Else
				Return GetStringAsString(MyBase.GetField(Me._fields.UsuarioProxy_UsrEmail, "UsuarioProxy_UsrEmail"))
			End If
		End Get
		Set (ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("UsuarioProxy_UsrEmail")
			Else
				 Me.UsuarioProxy_UsrEmail = SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_SenhaProxy_UsrEmail() As String
		Get		
			If IsColumnNull("SenhaProxy_UsrEmail") Then
				Return String.Empty
			Else
				Return GetStringAsString(MyBase.GetField(Me._fields.SenhaProxy_UsrEmail, "SenhaProxy_UsrEmail"))
			End If
		End Get
		Set (ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("SenhaProxy_UsrEmail")
			Else
				 Me.SenhaProxy_UsrEmail = SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_TipoEnvio_UsrEmail() As String
		Get		
			If IsColumnNull("TipoEnvio_UsrEmail") Then
				Return String.Empty
			Else
				Return GetStringAsString(MyBase.GetField(Me._fields.TipoEnvio_UsrEmail, "TipoEnvio_UsrEmail"))
			End If
		End Get
		Set (ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("TipoEnvio_UsrEmail")
			Else
				 Me.TipoEnvio_UsrEmail = SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Token_UsrEmail() As String
		Get		
			If IsColumnNull("Token_UsrEmail") Then
				Return String.Empty
			Else
				Return GetStringAsString(MyBase.GetField(Me._fields.Token_UsrEmail, "Token_UsrEmail"))
			End If
		End Get
		Set (ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("Token_UsrEmail")
			Else
				 Me.Token_UsrEmail = SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Remetente_UsrEmail() As String
		Get		
			If IsColumnNull("Remetente_UsrEmail") Then
				Return String.Empty
			Else
				Return GetStringAsString(MyBase.GetField(Me._fields.Remetente_UsrEmail, "Remetente_UsrEmail"))
			End If
		End Get
		Set (ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("Remetente_UsrEmail")
			Else
				 Me.Remetente_UsrEmail = SetStringAsString(Value)
			End If
		End Set
	End Property
	

    ''' <summary>
    ''' Created with the entity, so every typed property has a slot to pass to GetField from the
    ''' first access.
    ''' </summary>
    Private _fields As MyFields = New MyFields()

#End Region


End Class
