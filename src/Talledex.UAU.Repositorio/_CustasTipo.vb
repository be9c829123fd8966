' Maps the CustasTipo table onto an entity built on the base SqlClientEntity. Typed and
' string-typed properties read and write the current row, and nested clause classes register
' where, aggregate and join conditions on the base Query. Loads go through LoadFromSql. Inserts,
' updates and deletes come from the overridden GetInsertCommand, GetUpdateCommand and
' GetDeleteCommand, which take their parameters from the shared Parameters factory and depend on
' CreateParameters appending Num_Ctp last. Num_Ctp is the only key and the identity column, so
' inserts never send it and read it back through SCOPE_IDENTITY. The info-based AddNew, Insert,
' Alter, Delete and GetInfoData methods validate a CustasTipoInfo, move values between it and the
' current row, and keep the loaded rows in step after a delete.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' Declared MustInherit, so every instance is of a subclass. The Overridable properties and
''' LoadByPrimaryKey are the members such a subclass may replace.
''' </summary>
Public MustInherit Class _CustasTipo
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every typed getter and setter hands its slot to GetField
	''' together with the column name. The object is private, so subclasses reach columns only
	''' through the properties below.
	''' </summary>
	Private fields As MyFields = New MyFields

	Public Sub New()
		' QuerySource is the table name spliced into every SQL string built here and passed when
		' where parameters are registered. Changing it retargets loads, inserts, updates, deletes
		' and filters together.
		Me.QuerySource = "CustasTipo"
	End Sub
	
	''' <summary>
	''' Only calls the base. The overload taking a CustasTipoInfo further down also reaches
	''' MyBase.AddNew when it needs a new row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
		
	End Sub
	
	Public Function LoadAll() As Boolean

    ' The list stays Nothing because the statement has no placeholders and no declaration text is
    ' placed before it.
    Dim parameterList As System.Collections.Specialized.ListDictionary = Nothing

    ' Returns whatever LoadFromSql reports. The table name is not bracketed here, while
    ' LoadByPrimaryKey and the delete command wrap it in brackets.
    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameterList, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
    ''' Loads a single row of into the _CustasTipo object.
    ''' </summary>
    ''' <returns>True if the row was successfully loaded, false if the row was not found.</returns>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_Ctp As Integer) As Boolean

        ' Starts empty and is filled with the caller's key next, so this list drives both the
        ' declaration text and the bound values.
        Dim parameterList As New System.Collections.Specialized.ListDictionary
        Dim where As String = ""
        
        ' The entry's key is a parameter object from the Parameters factory and its value is the
        ' caller's Num_Ctp, so the statement carries no literal key.
        parameterList.Add(_CustasTipo.Parameters.Num_Ctp, Num_Ctp)

        ' The text returned by UAUADODBUtil.CriaDeclaracaoParametros for this list becomes the
        ' start of the statement, and the SELECT is appended after it.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameterList)

        ' At this point where is still empty, so this text ends in "WHERE ". The key condition is
        ' filled in on the next step and only joined on in the Return.
        sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where
        
        where = MyBase.GetWherePrimaryKey()
        
        ' The final text is the declaration text, then the SELECT ending in WHERE, then the
        ' GetWherePrimaryKey text. The doc comment states the result is False when no row matches.
        Return MyBase.LoadFromSql(sql + where, parameterList, UAUADODB.CommandTypeEnum.adCmdText)
		
    End Function
	
	#Region "Column Names"
	''' <summary>
	''' Created on the first call to ColumnNamesCOM and reused afterwards; it stays Nothing until
	''' then.
	''' </summary>
	Private _columnNames As CustasTipoColumnNames
	
	''' <summary>
	''' Constants for .NET callers, hidden from COM. Each constant equals its own name, and that
	''' spelling is what GetField, IsColumnNull, SetColumnNull and the where, aggregate and join
	''' parameters pass on.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
	
        Public Const Num_Ctp As String = "Num_Ctp"
        Public Const Descr_Ctp As String = "Descr_Ctp"
        Public Const DataCad_Ctp As String = "DataCad_Ctp"
        Public Const UsrCad_Ctp As String = "UsrCad_Ctp"
        Public Const CobrarTxAdm_Ctp As String = "CobrarTxAdm_Ctp"
        Public Const CobrarJuros_Ctp As String = "CobrarJuros_Ctp"
        Public Const CobrarMulta_Ctp As String = "CobrarMulta_Ctp"
        Public Const CobrarImposto_Ctp As String = "CobrarImposto_Ctp"
        Public Const AtInat_Ctp As String = "AtInat_Ctp"
        Public Const CobrarCorrecao_Ctp As String = "CobrarCorrecao_Ctp"
        Public Const CobrarCPMF_Ctp As String = "CobrarCPMF_Ctp"
        Public Const RepassarLocador_Ctp As String = "RepassarLocador_Ctp"
	End Class
	
	''' <summary>
	''' Builds one CustasTipoColumnNames per entity on first use, so COM clients, which cannot read
	''' the constants, get the same names from one shared object.
	''' </summary>
	Public Function ColumnNamesCOM() As CustasTipoColumnNames
		If _columnNames Is Nothing Then 
			_columnNames = New CustasTipoColumnNames		
		End If
		Return _columnNames
	End Function
	
	''' <summary>
	''' COM-visible mirror of ColumnNames. Each property returns the same text as the matching
	''' constant, so a renamed column must change in both places.
	''' </summary>
	<ComClass()> _
	Public Class CustasTipoColumnNames
	
		Public ReadOnly Property Num_Ctp() As String
			Get
				Return "Num_Ctp"
			End Get
		End Property
		Public ReadOnly Property Descr_Ctp() As String
			Get
				Return "Descr_Ctp"
			End Get
		End Property
		Public ReadOnly Property DataCad_Ctp() As String
			Get
				Return "DataCad_Ctp"
			End Get
		End Property
		Public ReadOnly Property UsrCad_Ctp() As String
			Get
				Return "UsrCad_Ctp"
			End Get
		End Property
		Public ReadOnly Property CobrarTxAdm_Ctp() As String
			Get
				Return "CobrarTxAdm_Ctp"
			End Get
		End Property
		Public ReadOnly Property CobrarJuros_Ctp() As String
			Get
				Return "CobrarJuros_Ctp"
			End Get
		End Property
		Public ReadOnly Property CobrarMulta_Ctp() As String
			Get
				Return "CobrarMulta_Ctp"
			End Get
		End Property
		Public ReadOnly Property CobrarImposto_Ctp() As String
			Get
				Return "CobrarImposto_Ctp"
			End Get
		End Property
		Public ReadOnly Property AtInat_Ctp() As String
			Get
				Return "AtInat_Ctp"
			End Get
		End Property
		Public ReadOnly Property CobrarCorrecao_Ctp() As String
			Get
				Return "CobrarCorrecao_Ctp"
			End Get
		End Property
		Public ReadOnly Property CobrarCPMF_Ctp() As String
			Get
				Return "CobrarCPMF_Ctp"
			End Get
		End Property
		Public ReadOnly Property RepassarLocador_Ctp() As String
			Get
				Return "RepassarLocador_Ctp"
			End Get
		End Property
	End Class
	#End Region	

	#Region "Properties"
	''' <summary>
	''' One UAUADODB.Field per column, each starting as Nothing. Only the fields instance above uses
	''' it.
	''' </summary>
	Private Class MyFields
		Public Property Num_Ctp As UAUADODB.Field
		Public Property Descr_Ctp As UAUADODB.Field
		Public Property DataCad_Ctp As UAUADODB.Field
		Public Property UsrCad_Ctp As UAUADODB.Field
		Public Property CobrarTxAdm_Ctp As UAUADODB.Field
		Public Property CobrarJuros_Ctp As UAUADODB.Field
		Public Property CobrarMulta_Ctp As UAUADODB.Field
		Public Property CobrarImposto_Ctp As UAUADODB.Field
		Public Property AtInat_Ctp As UAUADODB.Field
		Public Property CobrarCorrecao_Ctp As UAUADODB.Field
		Public Property CobrarCPMF_Ctp As UAUADODB.Field
		Public Property RepassarLocador_Ctp As UAUADODB.Field
	End Class

	''' <summary>
	''' Pattern shared by every property in this region: GetField receives the column's slot and
	''' name, and the base Get or Set helper converts between the field and the .NET type. Num_Ctp
	''' is the identity key, so the insert command does not send a value set here.
	''' </summary>
	Public Overridable Property Num_Ctp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_Ctp, ColumnNames.Num_Ctp))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_Ctp, ColumnNames.Num_Ctp), Value)
		End Set
	End Property

	Public Overridable Property Descr_Ctp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_Ctp, ColumnNames.Descr_Ctp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descr_Ctp, ColumnNames.Descr_Ctp), Value)
		End Set
	End Property

	''' <summary>
	''' Date maps to the DateTime parameter in Parameters. The string form in s_DataCad_Ctp goes
	''' through separate formatting and parsing helpers.
	''' </summary>
	Public Overridable Property DataCad_Ctp() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Ctp, ColumnNames.DataCad_Ctp))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Ctp, ColumnNames.DataCad_Ctp), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_Ctp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Ctp, ColumnNames.UsrCad_Ctp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_Ctp, ColumnNames.UsrCad_Ctp), Value)
		End Set
	End Property

	''' <summary>
	''' This property and the other Cobrar, AtInat and RepassarLocador properties are Byte, matching
	''' their TinyInt parameters. Values run from 0 to 255, and assigning a larger Integer through a
	''' Byte conversion raises an overflow.
	''' </summary>
	Public Overridable Property CobrarTxAdm_Ctp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarTxAdm_Ctp, ColumnNames.CobrarTxAdm_Ctp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarTxAdm_Ctp, ColumnNames.CobrarTxAdm_Ctp), Value)
		End Set
	End Property

	Public Overridable Property CobrarJuros_Ctp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarJuros_Ctp, ColumnNames.CobrarJuros_Ctp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarJuros_Ctp, ColumnNames.CobrarJuros_Ctp), Value)
		End Set
	End Property

	Public Overridable Property CobrarMulta_Ctp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarMulta_Ctp, ColumnNames.CobrarMulta_Ctp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarMulta_Ctp, ColumnNames.CobrarMulta_Ctp), Value)
		End Set
	End Property

	Public Overridable Property CobrarImposto_Ctp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarImposto_Ctp, ColumnNames.CobrarImposto_Ctp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarImposto_Ctp, ColumnNames.CobrarImposto_Ctp), Value)
		End Set
	End Property

	Public Overridable Property AtInat_Ctp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtInat_Ctp, ColumnNames.AtInat_Ctp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AtInat_Ctp, ColumnNames.AtInat_Ctp), Value)
		End Set
	End Property

	Public Overridable Property CobrarCorrecao_Ctp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarCorrecao_Ctp, ColumnNames.CobrarCorrecao_Ctp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarCorrecao_Ctp, ColumnNames.CobrarCorrecao_Ctp), Value)
		End Set
	End Property

	Public Overridable Property CobrarCPMF_Ctp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarCPMF_Ctp, ColumnNames.CobrarCPMF_Ctp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarCPMF_Ctp, ColumnNames.CobrarCPMF_Ctp), Value)
		End Set
	End Property

	Public Overridable Property RepassarLocador_Ctp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.RepassarLocador_Ctp, ColumnNames.RepassarLocador_Ctp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.RepassarLocador_Ctp, ColumnNames.RepassarLocador_Ctp), Value)
		End Set
	End Property
	#End Region

	#Region "String Properties"
	''' <summary>
	''' String view of the column. A null column reads as String.Empty, and writing String.Empty
	''' stores null instead of a value. VB string equality treats Nothing as empty, so writing
	''' Nothing also stores null. Any other text is parsed by SetIntegerAsString and sent through
	''' the typed Num_Ctp setter.
	''' </summary>
	Public Overridable Property s_Num_Ctp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_Ctp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Ctp, ColumnNames.Num_Ctp))
			End If
		End Get
		Set(ByVal Value As String)
			' Null handling sits here rather than in the typed setter, because the Integer
			' property has no way to express a null.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_Ctp)
			Else
				Num_Ctp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For text columns a blank cannot be stored through this property. Writing "" marks the column
	''' null, so reading it back gives "" again but the stored value is null, not an empty string.
	''' </summary>
	Public Overridable Property s_Descr_Ctp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descr_Ctp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_Ctp, ColumnNames.Descr_Ctp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Descr_Ctp)
			Else
				Descr_Ctp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Reads go through GetDateTimeAsString and writes through SetDateTimeAsString. Whether a value
	''' read here can be written back unchanged depends on those two base helpers using compatible
	''' formats.
	''' </summary>
	Public Overridable Property s_DataCad_Ctp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_Ctp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Ctp, ColumnNames.DataCad_Ctp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_Ctp)
			Else
				DataCad_Ctp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same empty-means-null rule as s_Descr_Ctp. The typed UsrCad_Ctp setter runs only for
	''' non-empty text.
	''' </summary>
	Public Overridable Property s_UsrCad_Ctp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_Ctp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Ctp, ColumnNames.UsrCad_Ctp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_Ctp)
			Else
				UsrCad_Ctp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Example: writing "1" parses to Byte 1 and sets the column. Writing "" marks it null, and a
	''' later read returns "" rather than "0". Text outside the Byte range is handled by whatever
	''' SetByteAsString does with it.
	''' </summary>
	Public Overridable Property s_CobrarTxAdm_Ctp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CobrarTxAdm_Ctp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CobrarTxAdm_Ctp, ColumnNames.CobrarTxAdm_Ctp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CobrarTxAdm_Ctp)
			Else
				CobrarTxAdm_Ctp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CobrarJuros_Ctp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CobrarJuros_Ctp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CobrarJuros_Ctp, ColumnNames.CobrarJuros_Ctp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CobrarJuros_Ctp)
			Else
				CobrarJuros_Ctp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CobrarMulta_Ctp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CobrarMulta_Ctp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CobrarMulta_Ctp, ColumnNames.CobrarMulta_Ctp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CobrarMulta_Ctp)
			Else
				CobrarMulta_Ctp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CobrarImposto_Ctp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CobrarImposto_Ctp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CobrarImposto_Ctp, ColumnNames.CobrarImposto_Ctp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CobrarImposto_Ctp)
			Else
				CobrarImposto_Ctp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same Byte string handling as the Cobrar properties. A null AtInat_Ctp reads as "" here,
	''' while the typed property passes the null field to GetByte.
	''' </summary>
	Public Overridable Property s_AtInat_Ctp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.AtInat_Ctp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_Ctp, ColumnNames.AtInat_Ctp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.AtInat_Ctp)
			Else
				AtInat_Ctp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Null handling matters for this column in particular, because AddNew(info) and GetInfoData
	''' test CobrarCorrecao_Ctp for null and skip the typed copy when it is null.
	''' </summary>
	Public Overridable Property s_CobrarCorrecao_Ctp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CobrarCorrecao_Ctp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CobrarCorrecao_Ctp, ColumnNames.CobrarCorrecao_Ctp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CobrarCorrecao_Ctp)
			Else
				CobrarCorrecao_Ctp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CobrarCPMF_Ctp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CobrarCPMF_Ctp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CobrarCPMF_Ctp, ColumnNames.CobrarCPMF_Ctp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CobrarCPMF_Ctp)
			Else
				CobrarCPMF_Ctp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_RepassarLocador_Ctp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.RepassarLocador_Ctp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.RepassarLocador_Ctp, ColumnNames.RepassarLocador_Ctp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.RepassarLocador_Ctp)
			Else
				RepassarLocador_Ctp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	#End Region
	
	#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this table for the owning entity's Query. TearOff creates a new
    ''' WhereParameter on every read. The column properties of this class cache the first one per
    ''' column, so repeated reads refer to the same filter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity supplies both the Query that receives the parameters and the QuerySource used
        ''' as the table name.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub
		
        ''' <summary>
        ''' Created on first read and kept for the life of the clause. Unlike the column properties,
        ''' it is not cleared by WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

		#Region "TearOff's"
		''' <summary>
		''' Every property here builds a new WhereParameter with Operand.Equal, the column name and
		''' a fresh parameter object. It registers that parameter on the entity's Query under
		''' QuerySource and returns it. Reading the same property twice therefore registers two
		''' separate parameters, which is how one column can be filtered more than once.
		''' </summary>
		<ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                _clause = clause
            End Sub
		
	
			Public ReadOnly Property Num_Ctp() As WhereParameter
				Get
					' The returned object is the same instance just passed to AddWhereParemeter.
					' The operand starts as Equal.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Ctp, Parameters.Num_Ctp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_Ctp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_Ctp, Parameters.Descr_Ctp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Ctp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Ctp, Parameters.DataCad_Ctp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Ctp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Ctp, Parameters.UsrCad_Ctp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarTxAdm_Ctp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarTxAdm_Ctp, Parameters.CobrarTxAdm_Ctp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJuros_Ctp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarJuros_Ctp, Parameters.CobrarJuros_Ctp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarMulta_Ctp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarMulta_Ctp, Parameters.CobrarMulta_Ctp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarImposto_Ctp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarImposto_Ctp, Parameters.CobrarImposto_Ctp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_Ctp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_Ctp, Parameters.AtInat_Ctp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarCorrecao_Ctp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarCorrecao_Ctp, Parameters.CobrarCorrecao_Ctp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarCPMF_Ctp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarCPMF_Ctp, Parameters.CobrarCPMF_Ctp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RepassarLocador_Ctp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RepassarLocador_Ctp, Parameters.RepassarLocador_Ctp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the owning clause's private _entity. Nested classes in
			''' VB may read their container's private fields.
			''' </summary>
			Private _clause As WhereClause
        End Class
		#End Region	

		''' <summary>
		''' Creates and registers the parameter through TearOff only on the first read and returns
		''' the cached one afterwards, until WhereClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Num_Ctp() As WhereParameter 
			Get
				If _Num_Ctp_W Is Nothing Then
					_Num_Ctp_W = TearOff.Num_Ctp
				End If
				Return _Num_Ctp_W
			End Get
		End Property

		Public ReadOnly Property Descr_Ctp() As WhereParameter 
			Get
				If _Descr_Ctp_W Is Nothing Then
					_Descr_Ctp_W = TearOff.Descr_Ctp
				End If
				Return _Descr_Ctp_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Ctp() As WhereParameter 
			Get
				If _DataCad_Ctp_W Is Nothing Then
					_DataCad_Ctp_W = TearOff.DataCad_Ctp
				End If
				Return _DataCad_Ctp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Ctp() As WhereParameter 
			Get
				If _UsrCad_Ctp_W Is Nothing Then
					_UsrCad_Ctp_W = TearOff.UsrCad_Ctp
				End If
				Return _UsrCad_Ctp_W
			End Get
		End Property

		Public ReadOnly Property CobrarTxAdm_Ctp() As WhereParameter 
			Get
				If _CobrarTxAdm_Ctp_W Is Nothing Then
					_CobrarTxAdm_Ctp_W = TearOff.CobrarTxAdm_Ctp
				End If
				Return _CobrarTxAdm_Ctp_W
			End Get
		End Property

		Public ReadOnly Property CobrarJuros_Ctp() As WhereParameter 
			Get
				If _CobrarJuros_Ctp_W Is Nothing Then
					_CobrarJuros_Ctp_W = TearOff.CobrarJuros_Ctp
				End If
				Return _CobrarJuros_Ctp_W
			End Get
		End Property

		Public ReadOnly Property CobrarMulta_Ctp() As WhereParameter 
			Get
				If _CobrarMulta_Ctp_W Is Nothing Then
					_CobrarMulta_Ctp_W = TearOff.CobrarMulta_Ctp
				End If
				Return _CobrarMulta_Ctp_W
			End Get
		End Property

		Public ReadOnly Property CobrarImposto_Ctp() As WhereParameter 
			Get
				If _CobrarImposto_Ctp_W Is Nothing Then
					_CobrarImposto_Ctp_W = TearOff.CobrarImposto_Ctp
				End If
				Return _CobrarImposto_Ctp_W
			End Get
		End Property

		Public ReadOnly Property AtInat_Ctp() As WhereParameter 
			Get
				If _AtInat_Ctp_W Is Nothing Then
					_AtInat_Ctp_W = TearOff.AtInat_Ctp
				End If
				Return _AtInat_Ctp_W
			End Get
		End Property

		Public ReadOnly Property CobrarCorrecao_Ctp() As WhereParameter 
			Get
				If _CobrarCorrecao_Ctp_W Is Nothing Then
					_CobrarCorrecao_Ctp_W = TearOff.CobrarCorrecao_Ctp
				End If
				Return _CobrarCorrecao_Ctp_W
			End Get
		End Property

		Public ReadOnly Property CobrarCPMF_Ctp() As WhereParameter 
			Get
				If _CobrarCPMF_Ctp_W Is Nothing Then
					_CobrarCPMF_Ctp_W = TearOff.CobrarCPMF_Ctp
				End If
				Return _CobrarCPMF_Ctp_W
			End Get
		End Property

		Public ReadOnly Property RepassarLocador_Ctp() As WhereParameter 
			Get
				If _RepassarLocador_Ctp_W Is Nothing Then
					_RepassarLocador_Ctp_W = TearOff.RepassarLocador_Ctp
				End If
				Return _RepassarLocador_Ctp_W
			End Get
		End Property


        ''' <summary>
        ''' Clears every cached parameter and then flushes the Query's where parameters, so the next
        ''' column read creates and registers a fresh parameter instead of returning one from before
        ''' the reset.
        ''' </summary>
        Public Sub WhereClauseReset()

		
			_Num_Ctp_W = Nothing

			_Descr_Ctp_W = Nothing

			_DataCad_Ctp_W = Nothing

			_UsrCad_Ctp_W = Nothing

			_CobrarTxAdm_Ctp_W = Nothing

			_CobrarJuros_Ctp_W = Nothing

			_CobrarMulta_Ctp_W = Nothing

			_CobrarImposto_Ctp_W = Nothing

			_AtInat_Ctp_W = Nothing

			_CobrarCorrecao_Ctp_W = Nothing

			_CobrarCPMF_Ctp_W = Nothing

			_RepassarLocador_Ctp_W = Nothing

			
            ' Flushing goes through the entity's Query, so it affects every where parameter
            ' registered there, including ones created directly through TearOff.
            Me._entity.Query.FlushWhereParameters()
		
        End Sub
	
        ''' <summary>
        ''' One cache per column, Nothing until the first read and again after WhereClauseReset.
        ''' </summary>
        Private _Num_Ctp_W As WhereParameter  = Nothing
        Private _Descr_Ctp_W As WhereParameter  = Nothing
        Private _DataCad_Ctp_W As WhereParameter  = Nothing
        Private _UsrCad_Ctp_W As WhereParameter  = Nothing
        Private _CobrarTxAdm_Ctp_W As WhereParameter  = Nothing
        Private _CobrarJuros_Ctp_W As WhereParameter  = Nothing
        Private _CobrarMulta_Ctp_W As WhereParameter  = Nothing
        Private _CobrarImposto_Ctp_W As WhereParameter  = Nothing
        Private _AtInat_Ctp_W As WhereParameter  = Nothing
        Private _CobrarCorrecao_Ctp_W As WhereParameter  = Nothing
        Private _CobrarCPMF_Ctp_W As WhereParameter  = Nothing
        Private _RepassarLocador_Ctp_W As WhereParameter  = Nothing
		
        ''' <summary>
        ''' Set once in the constructor. The Where property passes Me, so it is always the owning
        ''' entity.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Shared by all the column properties, so every cached parameter is created through this
        ''' one tear-off.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, built on first read. Its column caches therefore persist across
    ''' reads of Where until WhereClauseReset runs.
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
    ''' Same layout as WhereClause, but parameters go to AddAggregateParameter. No table name or
    ''' operand is passed.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub
		
        ''' <summary>
        ''' Built once per clause on first read. AggregateClauseReset leaves it in place.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Every property here creates a new AggregateParameter from the column name and a fresh
		''' parameter object, adds it to the Query and returns it. Repeated reads add repeated
		''' parameters. The local is named where but holds an aggregate.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_Ctp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Ctp, Parameters.Num_Ctp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_Ctp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_Ctp, Parameters.Descr_Ctp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Ctp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Ctp, Parameters.DataCad_Ctp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Ctp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Ctp, Parameters.UsrCad_Ctp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarTxAdm_Ctp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarTxAdm_Ctp, Parameters.CobrarTxAdm_Ctp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJuros_Ctp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarJuros_Ctp, Parameters.CobrarJuros_Ctp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarMulta_Ctp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarMulta_Ctp, Parameters.CobrarMulta_Ctp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarImposto_Ctp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarImposto_Ctp, Parameters.CobrarImposto_Ctp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_Ctp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_Ctp, Parameters.AtInat_Ctp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarCorrecao_Ctp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarCorrecao_Ctp, Parameters.CobrarCorrecao_Ctp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarCPMF_Ctp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarCPMF_Ctp, Parameters.CobrarCPMF_Ctp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RepassarLocador_Ctp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RepassarLocador_Ctp, Parameters.RepassarLocador_Ctp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Reaches the private _entity of the owning AggregateClause, as the where tear-off
			''' does.
			''' </summary>
			Private _clause As AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached after the first read, so reading Aggregate.Num_Ctp again does not add a second
		''' aggregate; use TearOff for that.
		''' </summary>
		Public ReadOnly Property Num_Ctp() As AggregateParameter 
			Get
				If _Num_Ctp_W Is Nothing Then
					_Num_Ctp_W = TearOff.Num_Ctp
				End If
				Return _Num_Ctp_W
			End Get
		End Property

		Public ReadOnly Property Descr_Ctp() As AggregateParameter 
			Get
				If _Descr_Ctp_W Is Nothing Then
					_Descr_Ctp_W = TearOff.Descr_Ctp
				End If
				Return _Descr_Ctp_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Ctp() As AggregateParameter 
			Get
				If _DataCad_Ctp_W Is Nothing Then
					_DataCad_Ctp_W = TearOff.DataCad_Ctp
				End If
				Return _DataCad_Ctp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Ctp() As AggregateParameter 
			Get
				If _UsrCad_Ctp_W Is Nothing Then
					_UsrCad_Ctp_W = TearOff.UsrCad_Ctp
				End If
				Return _UsrCad_Ctp_W
			End Get
		End Property

		Public ReadOnly Property CobrarTxAdm_Ctp() As AggregateParameter 
			Get
				If _CobrarTxAdm_Ctp_W Is Nothing Then
					_CobrarTxAdm_Ctp_W = TearOff.CobrarTxAdm_Ctp
				End If
				Return _CobrarTxAdm_Ctp_W
			End Get
		End Property

		Public ReadOnly Property CobrarJuros_Ctp() As AggregateParameter 
			Get
				If _CobrarJuros_Ctp_W Is Nothing Then
					_CobrarJuros_Ctp_W = TearOff.CobrarJuros_Ctp
				End If
				Return _CobrarJuros_Ctp_W
			End Get
		End Property

		Public ReadOnly Property CobrarMulta_Ctp() As AggregateParameter 
			Get
				If _CobrarMulta_Ctp_W Is Nothing Then
					_CobrarMulta_Ctp_W = TearOff.CobrarMulta_Ctp
				End If
				Return _CobrarMulta_Ctp_W
			End Get
		End Property

		Public ReadOnly Property CobrarImposto_Ctp() As AggregateParameter 
			Get
				If _CobrarImposto_Ctp_W Is Nothing Then
					_CobrarImposto_Ctp_W = TearOff.CobrarImposto_Ctp
				End If
				Return _CobrarImposto_Ctp_W
			End Get
		End Property

		Public ReadOnly Property AtInat_Ctp() As AggregateParameter 
			Get
				If _AtInat_Ctp_W Is Nothing Then
					_AtInat_Ctp_W = TearOff.AtInat_Ctp
				End If
				Return _AtInat_Ctp_W
			End Get
		End Property

		Public ReadOnly Property CobrarCorrecao_Ctp() As AggregateParameter 
			Get
				If _CobrarCorrecao_Ctp_W Is Nothing Then
					_CobrarCorrecao_Ctp_W = TearOff.CobrarCorrecao_Ctp
				End If
				Return _CobrarCorrecao_Ctp_W
			End Get
		End Property

		Public ReadOnly Property CobrarCPMF_Ctp() As AggregateParameter 
			Get
				If _CobrarCPMF_Ctp_W Is Nothing Then
					_CobrarCPMF_Ctp_W = TearOff.CobrarCPMF_Ctp
				End If
				Return _CobrarCPMF_Ctp_W
			End Get
		End Property

		Public ReadOnly Property RepassarLocador_Ctp() As AggregateParameter 
			Get
				If _RepassarLocador_Ctp_W Is Nothing Then
					_RepassarLocador_Ctp_W = TearOff.RepassarLocador_Ctp
				End If
				Return _RepassarLocador_Ctp_W
			End Get
		End Property


        ''' <summary>
        ''' Clears the twelve caches and flushes the Query's aggregate parameters. After that, the
        ''' next column read creates and adds a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

		
		Me._Num_Ctp_W = Nothing

		Me._Descr_Ctp_W = Nothing

		Me._DataCad_Ctp_W = Nothing

		Me._UsrCad_Ctp_W = Nothing

		Me._CobrarTxAdm_Ctp_W = Nothing

		Me._CobrarJuros_Ctp_W = Nothing

		Me._CobrarMulta_Ctp_W = Nothing

		Me._CobrarImposto_Ctp_W = Nothing

		Me._AtInat_Ctp_W = Nothing

		Me._CobrarCorrecao_Ctp_W = Nothing

		Me._CobrarCPMF_Ctp_W = Nothing

		Me._RepassarLocador_Ctp_W = Nothing

		
			Me._entity.Query.FlushAggregateParameters ()
			
        End Sub
	
		''' <summary>
		''' One cache per column, reset to Nothing by AggregateClauseReset.
		''' </summary>
		Private _Num_Ctp_W As AggregateParameter  = Nothing
		Private _Descr_Ctp_W As AggregateParameter  = Nothing
		Private _DataCad_Ctp_W As AggregateParameter  = Nothing
		Private _UsrCad_Ctp_W As AggregateParameter  = Nothing
		Private _CobrarTxAdm_Ctp_W As AggregateParameter  = Nothing
		Private _CobrarJuros_Ctp_W As AggregateParameter  = Nothing
		Private _CobrarMulta_Ctp_W As AggregateParameter  = Nothing
		Private _CobrarImposto_Ctp_W As AggregateParameter  = Nothing
		Private _AtInat_Ctp_W As AggregateParameter  = Nothing
		Private _CobrarCorrecao_Ctp_W As AggregateParameter  = Nothing
		Private _CobrarCPMF_Ctp_W As AggregateParameter  = Nothing
		Private _RepassarLocador_Ctp_W As AggregateParameter  = Nothing

		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, built on first read, mirroring the Where property.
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

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command 
  
		' A new command is built on each call, so nothing from an earlier insert is carried over.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strInsert As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim strValues As System.Text.StringBuilder = New System.Text.StringBuilder()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' CreateParameters appends the eleven data parameters and then Num_Ctp. The order matters
		' because the text uses positional ? markers, which ADO binds to parameters in collection
		' order.
		CreateParameters(cmd)
		
		For Each p As UAUADODB.Parameter In cmd.Parameters
			' Num_Ctp is left out as the identity column. The column list and the VALUES list
			' therefore both get eleven entries, in CreateParameters order.
			If (p.Name <> Parameters.Num_Ctp.Name) Then
				strInsert.Append("[")
				' The column name is the parameter name without @, for example @Descr_Ctp becomes
				' [Descr_Ctp]. Every parameter name must therefore equal its column name.
				strInsert.Append(p.Name.Replace("@",""))
				strInsert.Append("]" + ",")
				' One marker per listed column, in the same order, so the nth ? in VALUES binds to
				' the nth appended parameter.
				strValues.Append("?" + ",")
			End If
		Next
		
		' Definindo parâmetros de saída, caso haja!
		Dim returnParameter As UAUADODB.Parameter = New UAUADODB.ParameterClass()

		
		' Marks the key as an output parameter, so the value selected after the insert comes back
		' through it.
		cmd.Parameters(Parameters.Num_Ctp.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' Trailing commas are cut with ToString(0, Length-1); for two columns "[A],[B]," becomes
		' "[A],[B]". The ? after SELECT is the twelfth marker and pairs with Num_Ctp, the twelfth
		' parameter. SCOPE_IDENTITY returns the identity value generated in the current scope.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
			QuerySource, strInsert.ToString(0,strInsert.Length-1), _
				strValues.ToString(0,strValues.Length-1), _
				"?")
		
		Return cmd
  
	End Function
	
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command 
  
		' Built fresh on every call, like the insert command.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Uses the same parameter set and order as the insert, key included, so GetSQLUpdate sees
		' Num_Ctp as the last parameter.
		CreateParameters(cmd)

		' The statement text comes entirely from GetSQLUpdate applied to the parameter collection
		' built above.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		
		
		Return cmd
		
	End Function	
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command 
  
		Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' The key is the only parameter, which is all the primary-key condition needs.
		cmd.Parameters.Append(Parameters.Num_Ctp)
		' The declaration text for the key is placed before the DELETE, the same pairing
		' LoadByPrimaryKey uses with its parameter list.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' GetWherePrimaryKey supplies the condition, so the delete is limited to the row whose key
		' is bound in the parameter.
		cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()
		
		Return cmd
  
	End Function
	
	''' <summary>
    ''' Method used to create parameters for the Insert/Update/Delete commands.
    ''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command) 

		' The order is a contract with GetInsertCommand: data columns first and Num_Ctp last,
		' because the insert's final ? belongs to the key. Inserting a new column after Num_Ctp
		' would pair the wrong parameter with SCOPE_IDENTITY.
		cmd.Parameters.Append(Parameters.Descr_Ctp)
		cmd.Parameters.Append(Parameters.DataCad_Ctp)
		cmd.Parameters.Append(Parameters.UsrCad_Ctp)
		cmd.Parameters.Append(Parameters.CobrarTxAdm_Ctp)
		cmd.Parameters.Append(Parameters.CobrarJuros_Ctp)
		cmd.Parameters.Append(Parameters.CobrarMulta_Ctp)
		cmd.Parameters.Append(Parameters.CobrarImposto_Ctp)
		cmd.Parameters.Append(Parameters.AtInat_Ctp)
		cmd.Parameters.Append(Parameters.CobrarCorrecao_Ctp)
		cmd.Parameters.Append(Parameters.CobrarCPMF_Ctp)
		cmd.Parameters.Append(Parameters.RepassarLocador_Ctp)
		' Must stay the last append; the insert command and its positional markers assume it.
		cmd.Parameters.Append(Parameters.Num_Ctp)

	End Sub
	
	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		' Num_Ctp alone forms the key, and GetIdentityField returns the same column.
		Return New String() {ColumnNames.Num_Ctp}
		
	End Function
	
	Protected Overrides Function GetIdentityField() As String
		
		' The identity column is Num_Ctp, which is why the insert leaves it out and reads it back.
		Return ColumnNames.Num_Ctp
		
    End Function

    ''' <summary>
    ''' Maintains compatibility with classic ASP using the existing Item method.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Index is zero-based. Each branch starts from Rewind, so the final position never depends
        ' on where the cursor was before.
        Dim intIndex As Integer

        ' With 3 rows and Index 5, this branch runs MoveNext twice after Rewind.
        If Index >= RowCount Then
            Rewind()
            ' Stops after RowCount - 1 moves, on the last row, so any out-of-range index clamps to
            ' the end. With RowCount 0 the loop runs from 0 to -2 and does nothing.
            For intIndex = 0 To RowCount -2
                MoveNext()
            Next
            Return
        End If

        ' Zero and negative indexes land on the first row. With no rows loaded, Index 0 and above
        ' have already taken the previous branch.
        If Index <= 0 Then
            Rewind()
            Return
        End If

        Rewind()
        ' Example: Index 2 with five rows rewinds and moves twice, landing on the third row.
        For intIndex = 0 To Index - 1
            MoveNext()
        Next

    End Sub
    
	''' <summary>
	''' The proxy is created and passed to Query.SetJoins only once, on first read. Later reads
	''' return the same proxy without calling SetJoins again.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If
						
			Return _joins
		End Get
    End Property
    
    Private _joins As JoinsProxy = Nothing		
	
	#Region "Validação por COM"
    ''' <summary>
    ''' Thin wrapper around the not-null checks, called by AddNew, Insert and Alter. Throw with no
    ''' operand rethrows the original exception with its stack trace.
    ''' </summary>
    Private Sub ValidaDados(objCustasTipoInfo As CustasTipoInfo)

        Try
            ValidaDadosNotNull (objCustasTipoInfo)
        Catch Ex As Exception            
            Throw  
        End Try
       
    End Sub
    
    Private Sub ValidaDELETE(Num_Ctp As Integer)

		
    End Sub

    ''' <summary>
    ''' Collects the name of every missing required column before throwing, so one exception reports
    ''' all of them. Example: with Descr_Ctp and UsrCad_Ctp both Nothing, Str becomes
    ''' "Descr_Ctp,UsrCad_Ctp,", trailing comma included. Is Nothing does not match an empty string,
    ''' so blank text passes these checks.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objCustasTipoInfo As CustasTipoInfo)
        Dim Str As String = ""

        Try
        
			If objCustasTipoInfo.Descr_Ctp Is Nothing Then
				Str += "Descr_Ctp,"
			End If
		
            If objCustasTipoInfo.DataCad_Ctp = "#12:00:00 AM#" Then
				Str += "DataCad_Ctp,"
			End If
		
			If objCustasTipoInfo.UsrCad_Ctp Is Nothing Then
				Str += "UsrCad_Ctp,"
			End If
		
			
            ' An empty Str means every check passed. Otherwise ExceptionValoresInvalidos receives
            ' an empty first argument and the list as its second.
            If Str <> "" Then
                Throw (New ExceptionValoresInvalidos("", Str))
            End If

        Catch Ex As Exception
            Throw
        End Try
    End Sub
    
    Public Overloads Sub AddNew(objCustasTipoInfo As CustasTipoInfo)
		
		Try
            ' Validation runs before any row is added or changed, so invalid input leaves the row
            ' set untouched.
            ValidaDados (objCustasTipoInfo)

			' RowCount is an Integer used as a Boolean, so any nonzero count counts as True.
			If RowCount Then
				' With rows loaded, the info's key is looked up first. Only a miss (EOF) appends a
				' new row. On a match no row is added, and the assignments below write to whatever
				' row the view is then on.
				Me.FindByPrimaryKey (objCustasTipoInfo)
				If DefaultView.EOF Then
					MyBase.AddNew()
				End If
				
			Else
				' With nothing loaded there is nothing to match, so a new row is always appended.
				MyBase.AddNew()		
			End If
					
			' Num_Ctp is not copied, so a new row gets its key only from the identity when it is
			' inserted.
			Descr_Ctp = objCustasTipoInfo.Descr_Ctp 	
			DataCad_Ctp = objCustasTipoInfo.DataCad_Ctp 	
			UsrCad_Ctp = objCustasTipoInfo.UsrCad_Ctp 	
			CobrarTxAdm_Ctp = objCustasTipoInfo.CobrarTxAdm_Ctp 	
			CobrarJuros_Ctp = objCustasTipoInfo.CobrarJuros_Ctp 	
			CobrarMulta_Ctp = objCustasTipoInfo.CobrarMulta_Ctp 	
			CobrarImposto_Ctp = objCustasTipoInfo.CobrarImposto_Ctp 	
			AtInat_Ctp = objCustasTipoInfo.AtInat_Ctp 	
	        ' CobrarCorrecao_Ctp is the only column whose null state is carried over. The other
	        ' Byte columns are copied through their typed properties with no null check.
	        If objCustasTipoInfo.IsColumnNull(objCustasTipoInfo.ColumnNames().CobrarCorrecao_Ctp) Then
		        MyBase.SetColumnNull(objCustasTipoInfo.ColumnNames().CobrarCorrecao_Ctp)
        
	        Else
		        CobrarCorrecao_Ctp = objCustasTipoInfo.CobrarCorrecao_Ctp 	
	        End If
        
			CobrarCPMF_Ctp = objCustasTipoInfo.CobrarCPMF_Ctp 	
			RepassarLocador_Ctp = objCustasTipoInfo.RepassarLocador_Ctp 	
            
        Catch Ex As Exception
            Throw                
        End Try        
    End Sub
    
    Public Function Insert(objCustasTipoInfo As CustasTipoInfo) As Integer

        Try
            ' The same required-column checks as AddNew and Alter run before anything reaches the
            ' base.
            ValidaDados (objCustasTipoInfo)
            	MyBase.Insert (objCustasTipoInfo)
				' Returns the Num_Ctp the info holds after MyBase.Insert, so the caller sees the
				' new key only if the base writes it back into the info.
				Return objCustasTipoInfo.Num_Ctp
        Catch Ex As Exception
            Throw                
        End Try        
    End Function
    
    Public Sub Alter(objCustasTipoInfo As CustasTipoInfo)
    
        Try
            ' Alter validates exactly as Insert does before handing the whole info to the base.
            ValidaDados (objCustasTipoInfo)
            	MyBase.Alter (objCustasTipoInfo)
        Catch Ex As Exception
            Throw                
        End Try      
    
    End Sub
    
    Public Sub Delete(Num_Ctp As Integer)

        Try
            ' Runs the delete check on the raw key before any info object is built.
            ValidaDELETE (Num_Ctp)
            ' An info carrying only the key is enough, because the info overload uses nothing else
            ' from it.
            Dim objCustasTipoInfo As CustasTipoInfo = New CustasTipoInfo()
            objCustasTipoInfo.Num_Ctp = Num_Ctp
            Delete(objCustasTipoInfo)
        Catch Ex As Exception
            Throw                
        End Try 
        
    End Sub
    
    Public Sub Delete(objCustasTipoInfo As CustasTipoInfo)
        Dim objCustasTipo As CustasTipo = New CustasTipo        

        Try
            ValidaDELETE (objCustasTipoInfo.Num_Ctp)
            ' The database delete runs first. The loaded rows are touched only afterwards, and
            ' only when some are loaded.
            MyBase.Delete (objCustasTipoInfo)                                

            If RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey because the search
                ' repositions the view. RestaurarPosicaoFiltro puts both back once the local row
                ' is dealt with.
                ArmazenarPosicaoEFiltro()
                ' A fresh info holding just the key is searched for, so other values in the
                ' caller's info play no part in finding the row.
                Dim info As CustasTipoInfo = New CustasTipoInfo()
                info.Num_Ctp = objCustasTipoInfo.Num_Ctp

                FindByPrimaryKey(info)

                If Not DefaultView.EOF Then
                    ' Removes the matching row from the loaded view and accepts that change for
                    ' the current row, so the local rows no longer include it. When the key is not
                    ' loaded, the EOF test skips this.
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If            

                RestaurarPosicaoFiltro()
            End If
        Catch Ex As Exception
            Throw                
        End Try        
    End Sub
    
    ''' <summary>
    ''' Copies the current row into a new info object. When the view has no current row, the info
    ''' comes back with all values at their defaults.
    ''' </summary>
    Public Function GetInfoData() As CustasTipoInfo
        Dim objCustasTipoInfo As CustasTipoInfo = New CustasTipoInfo()        
        ' The copy is skipped when the view is at BOF or EOF, where there is no current row.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
      
			' Unlike AddNew, the key is copied here, so the returned info can be passed straight
			' to Alter or Delete.
			objCustasTipoInfo.Num_Ctp = Num_Ctp     	
			objCustasTipoInfo.Descr_Ctp = Descr_Ctp     	
			objCustasTipoInfo.DataCad_Ctp = DataCad_Ctp     	
			objCustasTipoInfo.UsrCad_Ctp = UsrCad_Ctp     	
			objCustasTipoInfo.CobrarTxAdm_Ctp = CobrarTxAdm_Ctp     	
			objCustasTipoInfo.CobrarJuros_Ctp = CobrarJuros_Ctp     	
			objCustasTipoInfo.CobrarMulta_Ctp = CobrarMulta_Ctp     	
			objCustasTipoInfo.CobrarImposto_Ctp = CobrarImposto_Ctp     	
			objCustasTipoInfo.AtInat_Ctp = AtInat_Ctp     	
	        ' A null CobrarCorrecao_Ctp is left at the info's default instead of being read
	        ' through the typed property. The other columns are read without a null check.
	        If Not IsColumnNull("CobrarCorrecao_Ctp") Then
		        objCustasTipoInfo.CobrarCorrecao_Ctp = CobrarCorrecao_Ctp     	
	        End If        
			objCustasTipoInfo.CobrarCPMF_Ctp = CobrarCPMF_Ctp     	
			objCustasTipoInfo.RepassarLocador_Ctp = RepassarLocador_Ctp     	
    	   	   
        End If
        Return objCustasTipoInfo
    End Function

	#End Region 
	
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read, so two reads of one property make two
	''' calls. Names carry the @ prefix, which the insert strips to form column names. Sizes are 50
	''' for Descr_Ctp, 8 for UsrCad_Ctp and 0 for fixed-size types.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters 
		
		Public Shared ReadOnly Property Num_Ctp As UAUADODB.Parameter
			Get
				' Used as the where key in LoadByPrimaryKey, as the only delete parameter, and as
				' the output parameter of the insert.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_Ctp", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Descr_Ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_Ctp", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_Ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Ctp", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_Ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Ctp", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property CobrarTxAdm_Ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CobrarTxAdm_Ctp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CobrarJuros_Ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CobrarJuros_Ctp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CobrarMulta_Ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CobrarMulta_Ctp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CobrarImposto_Ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CobrarImposto_Ctp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property AtInat_Ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_Ctp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CobrarCorrecao_Ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CobrarCorrecao_Ctp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CobrarCPMF_Ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CobrarCPMF_Ctp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property RepassarLocador_Ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RepassarLocador_Ctp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
    
	''' <summary>
	''' Wraps one JoinParameter from the Query's join list and offers per-column join conditions on
	''' this table.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
		
		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, each property first looks up the condition by
		''' column name in JoinConditions and creates and adds one only when it is missing, so
		''' repeated reads return the same condition. New conditions use Operand.Equal, an empty
		''' string, False and Nothing in the middle arguments, and CustasTipo as the table name.
		''' </summary>
		<ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
		
			Public ReadOnly Property Num_Ctp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Num_Ctp") Then
                        where = Me._clause.JoinConditions("Num_Ctp")
                    Else
                        ' The key is the bare column name, the same key AddJoinCondition builds
                        ' when FromJoinClause is Nothing, so both routes share one entry per
                        ' column.
                        where = New JoinCondition("Num_Ctp", Parameters.Num_Ctp, "", WhereParameter.Operand.Equal, False, Nothing, "CustasTipo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
				End Get
			End Property

			Public ReadOnly Property Descr_Ctp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Descr_Ctp") Then
                        where = Me._clause.JoinConditions("Descr_Ctp")
                    Else
                        where = New JoinCondition("Descr_Ctp", Parameters.Descr_Ctp, "", WhereParameter.Operand.Equal, False, Nothing, "CustasTipo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Ctp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataCad_Ctp") Then
                        where = Me._clause.JoinConditions("DataCad_Ctp")
                    Else
                        where = New JoinCondition("DataCad_Ctp", Parameters.DataCad_Ctp, "", WhereParameter.Operand.Equal, False, Nothing, "CustasTipo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Ctp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrCad_Ctp") Then
                        where = Me._clause.JoinConditions("UsrCad_Ctp")
                    Else
                        where = New JoinCondition("UsrCad_Ctp", Parameters.UsrCad_Ctp, "", WhereParameter.Operand.Equal, False, Nothing, "CustasTipo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
				End Get
			End Property

			Public ReadOnly Property CobrarTxAdm_Ctp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CobrarTxAdm_Ctp") Then
                        where = Me._clause.JoinConditions("CobrarTxAdm_Ctp")
                    Else
                        where = New JoinCondition("CobrarTxAdm_Ctp", Parameters.CobrarTxAdm_Ctp, "", WhereParameter.Operand.Equal, False, Nothing, "CustasTipo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJuros_Ctp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CobrarJuros_Ctp") Then
                        where = Me._clause.JoinConditions("CobrarJuros_Ctp")
                    Else
                        where = New JoinCondition("CobrarJuros_Ctp", Parameters.CobrarJuros_Ctp, "", WhereParameter.Operand.Equal, False, Nothing, "CustasTipo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
				End Get
			End Property

			Public ReadOnly Property CobrarMulta_Ctp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CobrarMulta_Ctp") Then
                        where = Me._clause.JoinConditions("CobrarMulta_Ctp")
                    Else
                        where = New JoinCondition("CobrarMulta_Ctp", Parameters.CobrarMulta_Ctp, "", WhereParameter.Operand.Equal, False, Nothing, "CustasTipo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
				End Get
			End Property

			Public ReadOnly Property CobrarImposto_Ctp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CobrarImposto_Ctp") Then
                        where = Me._clause.JoinConditions("CobrarImposto_Ctp")
                    Else
                        where = New JoinCondition("CobrarImposto_Ctp", Parameters.CobrarImposto_Ctp, "", WhereParameter.Operand.Equal, False, Nothing, "CustasTipo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_Ctp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("AtInat_Ctp") Then
                        where = Me._clause.JoinConditions("AtInat_Ctp")
                    Else
                        where = New JoinCondition("AtInat_Ctp", Parameters.AtInat_Ctp, "", WhereParameter.Operand.Equal, False, Nothing, "CustasTipo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
				End Get
			End Property

			Public ReadOnly Property CobrarCorrecao_Ctp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CobrarCorrecao_Ctp") Then
                        where = Me._clause.JoinConditions("CobrarCorrecao_Ctp")
                    Else
                        where = New JoinCondition("CobrarCorrecao_Ctp", Parameters.CobrarCorrecao_Ctp, "", WhereParameter.Operand.Equal, False, Nothing, "CustasTipo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
				End Get
			End Property

			Public ReadOnly Property CobrarCPMF_Ctp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CobrarCPMF_Ctp") Then
                        where = Me._clause.JoinConditions("CobrarCPMF_Ctp")
                    Else
                        where = New JoinCondition("CobrarCPMF_Ctp", Parameters.CobrarCPMF_Ctp, "", WhereParameter.Operand.Equal, False, Nothing, "CustasTipo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
				End Get
			End Property

			Public ReadOnly Property RepassarLocador_Ctp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("RepassarLocador_Ctp") Then
                        where = Me._clause.JoinConditions("RepassarLocador_Ctp")
                    Else
                        where = New JoinCondition("RepassarLocador_Ctp", Parameters.RepassarLocador_Ctp, "", WhereParameter.Operand.Equal, False, Nothing, "CustasTipo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
				End Get
			End Property


			Private _clause As JoinParameter
        End Class
        #End Region  
		
		''' <summary>
		''' Holds the JoinParameter whose JoinConditions dictionary backs every condition this
		''' clause returns.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
        ''' <summary>
        ''' Created on first read and handed the same JoinParameter, so tear-off lookups and
        ''' AddJoinCondition work on one dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

		''' <summary>
		''' Forwards the column name unchanged to AddResultColumnFromJoinedTable on the wrapped
		''' parameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String )
			Me._joinparameter.AddResultColumnFromJoinedTable (ColumnName )
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable ()
		End Sub

		''' <summary>
		''' Clears the dictionary and the local caches together. Clearing only the dictionary would
		''' leave these properties returning conditions no longer held in it. It is Protected, so
		''' only this class and its subclasses can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear ()
			Me._Num_Ctp_J = Nothing
			Me._Descr_Ctp_J = Nothing
			Me._DataCad_Ctp_J = Nothing
			Me._UsrCad_Ctp_J = Nothing
			Me._CobrarTxAdm_Ctp_J = Nothing
			Me._CobrarJuros_Ctp_J = Nothing
			Me._CobrarMulta_Ctp_J = Nothing
			Me._CobrarImposto_Ctp_J = Nothing
			Me._AtInat_Ctp_J = Nothing
			Me._CobrarCorrecao_Ctp_J = Nothing
			Me._CobrarCPMF_Ctp_J = Nothing
			Me._RepassarLocador_Ctp_J = Nothing
		End Sub
	
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			
			Dim jCondition As JoinCondition
			Dim joinKey As String						

			If FromJoinClause Is Nothing Then
				joinKey =  ColumnParameter.Name.Replace("@","")
			Else
                ' Reading the other clause's private _joinparameter is allowed because both
                ' instances are JoinClause.
                joinKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"				
			End If
		
            If Me._joinparameter.JoinConditions.ContainsKey(joinKey) Then
                jCondition = Me._joinparameter.JoinConditions(joinKey)
            Else
                jCondition = New JoinCondition(joinKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition (jCondition)
            End If
            Return jCondition			

		End Function

		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy.Item builds a new JoinClause on every lookup,
		''' so this cache lasts only while the caller keeps that instance. The condition itself
		''' stays in JoinConditions.
		''' </summary>
		Public ReadOnly Property Num_Ctp() As JoinCondition 
			Get
				If _Num_Ctp_J Is Nothing Then
					_Num_Ctp_J = TearOff.Num_Ctp
				End If
				Return _Num_Ctp_J
			End Get			
		End Property

		Public ReadOnly Property Descr_Ctp() As JoinCondition 
			Get
				If _Descr_Ctp_J Is Nothing Then
					_Descr_Ctp_J = TearOff.Descr_Ctp
				End If
				Return _Descr_Ctp_J
			End Get			
		End Property

		Public ReadOnly Property DataCad_Ctp() As JoinCondition 
			Get
				If _DataCad_Ctp_J Is Nothing Then
					_DataCad_Ctp_J = TearOff.DataCad_Ctp
				End If
				Return _DataCad_Ctp_J
			End Get			
		End Property

		Public ReadOnly Property UsrCad_Ctp() As JoinCondition 
			Get
				If _UsrCad_Ctp_J Is Nothing Then
					_UsrCad_Ctp_J = TearOff.UsrCad_Ctp
				End If
				Return _UsrCad_Ctp_J
			End Get			
		End Property

		Public ReadOnly Property CobrarTxAdm_Ctp() As JoinCondition 
			Get
				If _CobrarTxAdm_Ctp_J Is Nothing Then
					_CobrarTxAdm_Ctp_J = TearOff.CobrarTxAdm_Ctp
				End If
				Return _CobrarTxAdm_Ctp_J
			End Get			
		End Property

		Public ReadOnly Property CobrarJuros_Ctp() As JoinCondition 
			Get
				If _CobrarJuros_Ctp_J Is Nothing Then
					_CobrarJuros_Ctp_J = TearOff.CobrarJuros_Ctp
				End If
				Return _CobrarJuros_Ctp_J
			End Get			
		End Property

		Public ReadOnly Property CobrarMulta_Ctp() As JoinCondition 
			Get
				If _CobrarMulta_Ctp_J Is Nothing Then
					_CobrarMulta_Ctp_J = TearOff.CobrarMulta_Ctp
				End If
				Return _CobrarMulta_Ctp_J
			End Get			
		End Property

		Public ReadOnly Property CobrarImposto_Ctp() As JoinCondition 
			Get
				If _CobrarImposto_Ctp_J Is Nothing Then
					_CobrarImposto_Ctp_J = TearOff.CobrarImposto_Ctp
				End If
				Return _CobrarImposto_Ctp_J
			End Get			
		End Property

		Public ReadOnly Property AtInat_Ctp() As JoinCondition 
			Get
				If _AtInat_Ctp_J Is Nothing Then
					_AtInat_Ctp_J = TearOff.AtInat_Ctp
				End If
				Return _AtInat_Ctp_J
			End Get			
		End Property

		Public ReadOnly Property CobrarCorrecao_Ctp() As JoinCondition 
			Get
				If _CobrarCorrecao_Ctp_J Is Nothing Then
					_CobrarCorrecao_Ctp_J = TearOff.CobrarCorrecao_Ctp
				End If
				Return _CobrarCorrecao_Ctp_J
			End Get			
		End Property

		Public ReadOnly Property CobrarCPMF_Ctp() As JoinCondition 
			Get
				If _CobrarCPMF_Ctp_J Is Nothing Then
					_CobrarCPMF_Ctp_J = TearOff.CobrarCPMF_Ctp
				End If
				Return _CobrarCPMF_Ctp_J
			End Get			
		End Property

		Public ReadOnly Property RepassarLocador_Ctp() As JoinCondition 
			Get
				If _RepassarLocador_Ctp_J Is Nothing Then
					_RepassarLocador_Ctp_J = TearOff.RepassarLocador_Ctp
				End If
				Return _RepassarLocador_Ctp_J
			End Get			
		End Property

	
        ''' <summary>
        ''' One cache per column, cleared by ClearJoinConditions along with the dictionary.
        ''' </summary>
        Private _Num_Ctp_J As JoinCondition  = Nothing
		Private _Descr_Ctp_J As JoinCondition  = Nothing
		Private _DataCad_Ctp_J As JoinCondition  = Nothing
		Private _UsrCad_Ctp_J As JoinCondition  = Nothing
		Private _CobrarTxAdm_Ctp_J As JoinCondition  = Nothing
		Private _CobrarJuros_Ctp_J As JoinCondition  = Nothing
		Private _CobrarMulta_Ctp_J As JoinCondition  = Nothing
		Private _CobrarImposto_Ctp_J As JoinCondition  = Nothing
		Private _AtInat_Ctp_J As JoinCondition  = Nothing
		Private _CobrarCorrecao_Ctp_J As JoinCondition  = Nothing
		Private _CobrarCPMF_Ctp_J As JoinCondition  = Nothing
		Private _RepassarLocador_Ctp_J As JoinCondition  = Nothing
					
        ''' <summary>
        ''' Set once by the constructor, and shared with the tear-off created from it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter		
	
    End Class

    ''' <summary>
    ''' Alias-keyed view over the inherited join list, handed to the Query by the Joins property.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias. For a known one it returns a new JoinClause around
		''' the stored parameter, so two lookups of the same alias give different wrappers over the
		''' same JoinParameter.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
		

    End Class
	
End Class
