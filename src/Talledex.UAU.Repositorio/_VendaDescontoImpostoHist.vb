' Maps the VendaDescontoImpostoHist table onto a recordset entity built on SqlClientEntity. Typed
' and string-form column properties read and write the current row. LoadAll and LoadByPrimaryKey
' fill the recordset, and the base class uses GetInsertCommand, GetUpdateCommand and
' GetDeleteCommand to write changes back. Where, Aggregate and Joins hand out builders that
' register conditions on the base Query, and their lazily cached per-column properties must stay
' in step with that query through the Reset methods. The Info-based methods validate a
' VendaDescontoImpostoHistInfo and then copy it to or from the current row. Num_vdih is the only
' key and the identity column, and the parameter order set by CreateParameters is what the insert
' text depends on.
#Region "Included Namespaces"
Imports System
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB
#End Region

' Classe VendaDescontoImpostoHist. (Tabela: VendaDescontoImpostoHist)
Public MustInherit Class _VendaDescontoImpostoHist
    Inherits SqlClientEntity

#Region "Construtores/Destrutor"
    ''' <summary>
    ''' QuerySource names the table used by LoadAll, LoadByPrimaryKey, the insert and delete
    ''' commands, and the where parameters.
    ''' </summary>
    Public Sub New() 
        ' LoadAll appends this value without brackets, while LoadByPrimaryKey, the insert and the
        ' delete wrap it in square brackets. It must therefore be a plain table name that reads
        ' correctly both ways, with no brackets or schema quoting of its own.
        Me.QuerySource = "VendaDescontoImpostoHist"
    End Sub

#End Region

#Region "Métodos"
    
    ''' <summary>
    ''' Only forwards to the base class. The Info overload of AddNew further down calls
    ''' MyBase.AddNew directly, not this override, so any logic added here would not run for
    ''' Info-based adds.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew() 
    End Sub


    ''' <summary>
    ''' Returns the Boolean from LoadFromSql unchanged. The command type is plain text and no
    ''' parameter collection is passed, so nothing is declared ahead of the SELECT, unlike
    ''' LoadByPrimaryKey.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' No WHERE clause and no parameters, so every row of the table is loaded.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads at most the rows matching one Num_vdih. Num_vdih is the whole primary key, as
    ''' GetPrimaryKeyFields shows.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_vdih as Int64 ) As Boolean
        ' The dictionary maps the Num_vdih Parameter object to the key value. The same dictionary
        ' drives both the declaration text built below and the value binding that LoadFromSql
        ' receives, so the two cannot drift apart.
        Dim parms As ListDictionary = New ListDictionary()
        Dim strBusca As String = ""
        ' Only one entry is added. The key lookup binds Num_vdih and nothing else, which matches
        ' the single name returned by GetPrimaryKeyFields.
        parms.Add(_VendaDescontoImpostoHist.Parameters.Num_vdih, Num_vdih)
        ' The parameter declarations built from parms go in front of the SELECT. The same parms
        ' dictionary, which carries the key value, is passed to LoadFromSql.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' At this point strBusca is still empty, so the text ends in "WHERE ". The key condition
        ' is appended in the LoadFromSql call below, after GetWherePrimaryKey has filled strBusca.
        ' The assignment on the next line must stay before that call.
        strSQL += "SELECT * FROM [" & QuerySource & "] WHERE " & strBusca
        strBusca = MyBase.GetWherePrimaryKey()
        ' For Num_vdih 42, parms holds one entry. The text is the declarations, then SELECT * FROM
        ' [VendaDescontoImpostoHist] WHERE, then the base class condition. Because Num_vdih is the
        ' whole key, the result is at most one row.
        Return MyBase.LoadFromSql(strSQL + strBusca, parms, CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region "Propriedades Basicas"
    ''' <summary>
    ''' One instance per entity, shared by every typed property. A typed Get and Set of the same
    ''' column therefore always hand GetField the same slot together with the same literal column
    ''' name.
    ''' </summary>
    Private fields As New MyFields()


    ''' <summary>
    ''' Each typed property pairs a MyFields slot with a literal column name. That literal must
    ''' equal the ColumnNames constant and the name the matching s_ property passes to IsColumnNull.
    ''' Otherwise the typed and string views would address different columns.
    ''' </summary>
    Public Overridable Property Empresa_vdih As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vdih, "Empresa_vdih"))
        End Get
        Set ( ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_vdih, "Empresa_vdih"), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of the three text columns that ValidaDadosNotNull requires to be non-Nothing. Its
    ''' parameter is declared VarChar with length 5.
    ''' </summary>
    Public Overridable Property Obra_vdih As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_vdih, "Obra_vdih"))
        End Get
        Set ( ByVal Value As string)
            MyBase.SetString(MyBase.GetField(fields.Obra_vdih, "Obra_vdih"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column read and written through GetInteger and SetInteger. Its parameter is declared
    ''' SqlDbType.Int, so the two widths agree.
    ''' </summary>
    Public Overridable Property NumVend_vdih As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_vdih, "NumVend_vdih"))
        End Get
        Set ( ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVend_vdih, "NumVend_vdih"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column handled the same way as NumVend_vdih. AddNew always copies it from the info,
    ''' because a value type cannot be Nothing.
    ''' </summary>
    Public Overridable Property NumParc_vdih As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_vdih, "NumParc_vdih"))
        End Get
        Set ( ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumParc_vdih, "NumParc_vdih"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required text column. ValidaDadosNotNull rejects Nothing, and its parameter is declared
    ''' VarChar with length 3.
    ''' </summary>
    Public Overridable Property TipoParc_vdih As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoParc_vdih, "TipoParc_vdih"))
        End Get
        Set ( ByVal Value As string)
            MyBase.SetString(MyBase.GetField(fields.TipoParc_vdih, "TipoParc_vdih"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column with an Int parameter. AddNew copies it from the info without any null check.
    ''' </summary>
    Public Overridable Property NumParcGer_vdih As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_vdih, "NumParcGer_vdih"))
        End Get
        Set ( ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_vdih, "NumParcGer_vdih"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column with an Int parameter. AddNew and GetInfoData both copy it without a NULL test.
    ''' </summary>
    Public Overridable Property NumVhist_vdih As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVhist_vdih, "NumVhist_vdih"))
        End Get
        Set ( ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVhist_vdih, "NumVhist_vdih"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional text column. AddNew copies a NULL from the info with SetColumnNull, and GetInfoData
    ''' skips it when the row holds NULL. Its parameter is VarChar with length 5.
    ''' </summary>
    Public Overridable Property CodDescCon_vdih As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodDescCon_vdih, "CodDescCon_vdih"))
        End Get
        Set ( ByVal Value As string)
            MyBase.SetString(MyBase.GetField(fields.CodDescCon_vdih, "CodDescCon_vdih"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column read and written through GetDouble and SetDouble. Its parameter uses the ADO
    ''' double type with the extra arguments 18 and 6 instead of a SqlDbType.
    ''' </summary>
    Public Overridable Property ValBase_vdih As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValBase_vdih, "ValBase_vdih"))
        End Get
        Set ( ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValBase_vdih, "ValBase_vdih"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column with the same parameter declaration as ValBase_vdih. Its string form goes
    ''' through GetDoubleAsString and SetDoubleAsString.
    ''' </summary>
    Public Overridable Property PorcImposto_vdih As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcImposto_vdih, "PorcImposto_vdih"))
        End Get
        Set ( ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcImposto_vdih, "PorcImposto_vdih"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column declared like the other two value fields. AddNew and GetInfoData copy it
    ''' unconditionally.
    ''' </summary>
    Public Overridable Property ValImposto_vdih As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValImposto_vdih, "ValImposto_vdih"))
        End Get
        Set ( ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValImposto_vdih, "ValImposto_vdih"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required text column with a VarChar parameter of length 30. ValidaDadosNotNull lists it when
    ''' it is Nothing on the info.
    ''' </summary>
    Public Overridable Property CAP_vdih As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CAP_vdih, "CAP_vdih"))
        End Get
        Set ( ByVal Value As string)
            MyBase.SetString(MyBase.GetField(fields.CAP_vdih, "CAP_vdih"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional text column with the longest parameter, VarChar 500. Like CodDescCon_vdih, it is
    ''' carried as NULL by AddNew and skipped by GetInfoData when NULL.
    ''' </summary>
    Public Overridable Property HistLanc_vdih As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HistLanc_vdih, "HistLanc_vdih"))
        End Get
        Set ( ByVal Value As string)
            MyBase.SetString(MyBase.GetField(fields.HistLanc_vdih, "HistLanc_vdih"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int64 key read through GetLong. It is the identity column, so the insert leaves it out of
    ''' the column list and receives it through the output parameter. Insert returns it narrowed to
    ''' Integer.
    ''' </summary>
    Public Overridable Property Num_vdih As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.Num_vdih, "Num_vdih"))
        End Get
        Set ( ByVal Value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.Num_vdih, "Num_vdih"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column with a TinyInt parameter, so it holds values from 0 to 255. It is appended to
    ''' the command just before Num_vdih.
    ''' </summary>
    Public Overridable Property TipoImposto_vdih As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoImposto_vdih, "TipoImposto_vdih"))
        End Get
        Set ( ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoImposto_vdih, "TipoImposto_vdih"), Value)
        End Set
    End Property


	''' <summary>
	''' Each s_ property exposes its column as a string. NULL reads as String.Empty, and writing
	''' String.Empty sets the column to NULL. Any other text is converted and stored through the
	''' typed property above.
	''' </summary>
	Public Overridable Property s_Empresa_vdih As String
		Get
			' NULL is checked by column name before the typed reader is called. A NULL column
			' therefore never reaches GetShortAsString.
			If MyBase.IsColumnNull("Empresa_vdih") Then
				Return String.Empty
			Else
				' Conversion to text is done by the base class helper, not by Empresa_vdih, so any
				' formatting rules come from there.
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vdih, "Empresa_vdih"))
			End If
		End Get
		Set ( ByVal Value As String)
			' An empty string and NULL are treated as the same value here. Through s_Empresa_vdih,
			' an empty value always becomes NULL.
			If String.Empty = value Then
				MyBase.SetColumnNull("Empresa_vdih")
			Else
				' The converted value is assigned through the typed property, so a string write
				' uses the same GetField slot and SetShort path as a typed write.
				Me.Empresa_vdih = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_vdih As String
		Get
			If MyBase.IsColumnNull("Obra_vdih") Then
				Return String.Empty
			Else
				' Text columns still go through GetStringAsString rather than being returned
				' directly, which keeps every s_ getter on the same base helper pattern.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vdih, "Obra_vdih"))
			End If
		End Get
		Set ( ByVal Value As String)
			' For text columns, this means an empty string can never be stored through
			' s_Obra_vdih. It always becomes NULL. The same holds for every s_ text property
			' below.
			If String.Empty = value Then
				MyBase.SetColumnNull("Obra_vdih")
			Else
				Me.Obra_vdih = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Because a NULL column reads as String.Empty and String.Empty writes back as NULL, reading
	''' s_NumVend_vdih and writing the result back leaves NULL unchanged.
	''' </summary>
	Public Overridable Property s_NumVend_vdih As String
		Get
			If MyBase.IsColumnNull("NumVend_vdih") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_vdih, "NumVend_vdih"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumVend_vdih")
			Else
				' Any text other than String.Empty is converted by SetIntegerAsString before it is
				' stored. What happens on text that is not a number is decided in that helper.
				Me.NumVend_vdih = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParc_vdih As String
		Get
			If MyBase.IsColumnNull("NumParc_vdih") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_vdih, "NumParc_vdih"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumParc_vdih")
			Else
				Me.NumParc_vdih = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoParc_vdih As String
		Get
			If MyBase.IsColumnNull("TipoParc_vdih") Then
				Return String.Empty
			Else
				' A three-character column read as text. When NULL it shows String.Empty, the same
				' as an empty value would, so callers cannot tell the two apart here.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoParc_vdih, "TipoParc_vdih"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoParc_vdih")
			Else
				Me.TipoParc_vdih = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParcGer_vdih As String
		Get
			If MyBase.IsColumnNull("NumParcGer_vdih") Then
				Return String.Empty
			Else
				' Same NULL-to-empty rule as the other integer s_ properties.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_vdih, "NumParcGer_vdih"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumParcGer_vdih")
			Else
				Me.NumParcGer_vdih = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVhist_vdih As String
		Get
			If MyBase.IsColumnNull("NumVhist_vdih") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVhist_vdih, "NumVhist_vdih"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumVhist_vdih")
			Else
				' Non-empty text becomes an Int32 through SetIntegerAsString and is stored through
				' NumVhist_vdih.
				Me.NumVhist_vdih = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodDescCon_vdih As String
		Get
			If MyBase.IsColumnNull("CodDescCon_vdih") Then
				Return String.Empty
			Else
				' CodDescCon_vdih is one of the two columns that AddNew may leave NULL, so
				' String.Empty here is a common result for rows added from an info.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDescCon_vdih, "CodDescCon_vdih"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodDescCon_vdih")
			Else
				Me.CodDescCon_vdih = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValBase_vdih As String
		Get
			If MyBase.IsColumnNull("ValBase_vdih") Then
				Return String.Empty
			Else
				' The Double is turned into text by GetDoubleAsString. Any rounding or culture
				' handling in that text comes from the base helper.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValBase_vdih, "ValBase_vdih"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ValBase_vdih")
			Else
				' The string is converted by SetDoubleAsString before it reaches ValBase_vdih, so
				' the conversion rules come from the base class, not from this property.
				Me.ValBase_vdih = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcImposto_vdih As String
		Get
			If MyBase.IsColumnNull("PorcImposto_vdih") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcImposto_vdih, "PorcImposto_vdih"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PorcImposto_vdih")
			Else
				' Setting this column does not recompute ValImposto_vdih. The three value fields
				' are stored independently, and no code in this class derives one from another.
				Me.PorcImposto_vdih = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValImposto_vdih As String
		Get
			If MyBase.IsColumnNull("ValImposto_vdih") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValImposto_vdih, "ValImposto_vdih"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ValImposto_vdih")
			Else
				Me.ValImposto_vdih = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CAP_vdih As String
		Get
			If MyBase.IsColumnNull("CAP_vdih") Then
				Return String.Empty
			Else
				' CAP_vdih is required by ValidaDadosNotNull, but this setter can still turn it
				' NULL by writing String.Empty, because the s_ path does not call validation.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CAP_vdih, "CAP_vdih"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CAP_vdih")
			Else
				Me.CAP_vdih = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_HistLanc_vdih As String
		Get
			If MyBase.IsColumnNull("HistLanc_vdih") Then
				Return String.Empty
			Else
				' HistLanc_vdih can hold up to 500 characters according to its parameter. Any
				' non-empty text is passed through SetStringAsString unchanged by this property.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLanc_vdih, "HistLanc_vdih"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("HistLanc_vdih")
			Else
				Me.HistLanc_vdih = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Writing through s_Num_vdih changes the key of the current row. LoadByPrimaryKey,
	''' GetDeleteCommand and the local removal in Delete all match on this one column.
	''' </summary>
	Public Overridable Property s_Num_vdih As String
		Get
			If MyBase.IsColumnNull("Num_vdih") Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_vdih, "Num_vdih"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Num_vdih")
			Else
				' Text is converted to Int64 by SetLongAsString, so values above the Integer range
				' are accepted here even though Insert returns the key as Integer.
				Me.Num_vdih = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoImposto_vdih As String
		Get
			If MyBase.IsColumnNull("TipoImposto_vdih") Then
				Return String.Empty
			Else
				' TinyInt column exposed as text. A stored value such as 7 appears as the string
				' form produced by GetByteAsString.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoImposto_vdih, "TipoImposto_vdih"))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoImposto_vdih")
			Else
				' Text is converted by SetByteAsString before reaching the Byte property. Any
				' check that the value fits between 0 and 255 happens in that helper or in the
				' Byte conversion.
				Me.TipoImposto_vdih = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' The WhereClause is created on first use and then kept, so every filter set through Where
    ''' goes into the same query.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                ' The clause is built around Me, so every condition it creates goes to this
                ' entity's Query and uses this entity's QuerySource.
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' The AggregateClause is created on first use and kept, so all aggregates accumulate on the
    ''' same query.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                ' Built around Me like WhereClause, so aggregates are added to this entity's
                ' Query.
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Both builders stay Nothing until their property is first read, and no code here replaces
    ''' them afterwards. Clearing their state goes through WhereClauseReset and AggregateClauseReset
    ''' on the same objects.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

#End Region

#Region "Fields Collection Class"

    ''' <summary>
    ''' One Field slot per column. Each typed property passes its slot to GetField together with the
    ''' column name.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Adding a column to this entity means adding a slot here together with a typed property,
        ''' an s_ property, a ColumnNames constant, a Parameters entry, an append in
        ''' CreateParameters, and the matching where, aggregate and join members.
        ''' </summary>
        Public Property Empresa_vdih As Field
        Public Property Obra_vdih As Field
        Public Property NumVend_vdih As Field
        Public Property NumParc_vdih As Field
        Public Property TipoParc_vdih As Field
        Public Property NumParcGer_vdih As Field
        Public Property NumVhist_vdih As Field
        Public Property CodDescCon_vdih As Field
        Public Property ValBase_vdih As Field
        Public Property PorcImposto_vdih As Field
        Public Property ValImposto_vdih As Field
        Public Property CAP_vdih As Field
        Public Property HistLanc_vdih As Field
        Public Property Num_vdih As Field
        Public Property TipoImposto_vdih As Field

    End Class 

#End Region

#Region "Where Clause Class"
    
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity so that both the cached and the tear-off properties can reach
        ''' entity.Query and entity.QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Every property on TearOffWhereParameter creates a new WhereParameter and adds it to the
        ''' query on each read. Reading the same column twice adds two conditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off object itself is created once and reused. Only its properties
                ' create new parameters, and the object holds no per-column state.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                ' A nested class may read the private members of its containing class, which is
                ' how the tear-off reaches _clause._entity without a public accessor.
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Empresa_vdih() As WhereParameter
                Get
                    ' Every condition starts with Operand.Equal. The caller changes the operand or
                    ' the value on the returned WhereParameter, which by then is already in the
                    ' query's list.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vdih, Parameters.Empresa_vdih, WhereParameter.Operand.Equal)
                    ' The parameter is registered before it is returned, so a read whose result is
                    ' discarded still leaves a condition in the query with nothing set on it by
                    ' the caller.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_vdih() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vdih, Parameters.Obra_vdih, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_vdih() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_vdih, Parameters.NumVend_vdih, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_vdih() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_vdih, Parameters.NumParc_vdih, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoParc_vdih() As WhereParameter
                Get
                    ' Uses the VarChar 3 parameter from Parameters, so the compared value carries
                    ' that declared type.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoParc_vdih, Parameters.TipoParc_vdih, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_vdih() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_vdih, Parameters.NumParcGer_vdih, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVhist_vdih() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVhist_vdih, Parameters.NumVhist_vdih, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDescCon_vdih() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDescCon_vdih, Parameters.CodDescCon_vdih, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBase_vdih() As WhereParameter
                Get
                    ' The condition uses the double parameter declared with 18 and 6, the same
                    ' declaration used for insert and update.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBase_vdih, Parameters.ValBase_vdih, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcImposto_vdih() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcImposto_vdih, Parameters.PorcImposto_vdih, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValImposto_vdih() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValImposto_vdih, Parameters.ValImposto_vdih, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAP_vdih() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP_vdih, Parameters.CAP_vdih, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLanc_vdih() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_vdih, Parameters.HistLanc_vdih, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_vdih() As WhereParameter
                Get
                    ' Filtering on the key this way goes through the dynamic query.
                    ' LoadByPrimaryKey instead builds its own SELECT text and does not touch this
                    ' query's where list.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_vdih, Parameters.Num_vdih, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoImposto_vdih() As WhereParameter
                Get
                    ' This is the last of the fifteen tear-off where properties. There is one per
                    ' column, in the same order as MyFields.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoImposto_vdih, Parameters.TipoImposto_vdih, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning WhereClause, through which each property reaches the entity's Query.
            ''' </summary>
            Private _clause as WhereClause
        End Class
        
        Public ReadOnly Property Empresa_vdih() As WhereParameter 
            Get
                If _Empresa_vdih_W Is Nothing Then
                    ' Caching the parameter means this property registers one condition per column
                    ' and returns that same one on later reads. A second condition on the same
                    ' column has to come from TearOff.
                    _Empresa_vdih_W = TearOff.Empresa_vdih
                End If
                ' Later reads return the same registered parameter, so setting a value twice
                ' through Where.Empresa_vdih replaces the earlier value instead of adding a
                ' condition.
                Return _Empresa_vdih_W
            End Get
        End Property

        Public ReadOnly Property Obra_vdih() As WhereParameter 
            Get
                If _Obra_vdih_W Is Nothing Then
                    ' Same pattern as Empresa_vdih. The first read registers through TearOff, and
                    ' later reads return that parameter until WhereClauseReset clears the cache.
                    _Obra_vdih_W = TearOff.Obra_vdih
                End If
                Return _Obra_vdih_W
            End Get
        End Property

        Public ReadOnly Property NumVend_vdih() As WhereParameter 
            Get
                If _NumVend_vdih_W Is Nothing Then
                    _NumVend_vdih_W = TearOff.NumVend_vdih
                End If
                Return _NumVend_vdih_W
            End Get
        End Property

        Public ReadOnly Property NumParc_vdih() As WhereParameter 
            Get
                If _NumParc_vdih_W Is Nothing Then
                    _NumParc_vdih_W = TearOff.NumParc_vdih
                End If
                Return _NumParc_vdih_W
            End Get
        End Property

        Public ReadOnly Property TipoParc_vdih() As WhereParameter 
            Get
                If _TipoParc_vdih_W Is Nothing Then
                    _TipoParc_vdih_W = TearOff.TipoParc_vdih
                End If
                Return _TipoParc_vdih_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_vdih() As WhereParameter 
            Get
                If _NumParcGer_vdih_W Is Nothing Then
                    _NumParcGer_vdih_W = TearOff.NumParcGer_vdih
                End If
                Return _NumParcGer_vdih_W
            End Get
        End Property

        Public ReadOnly Property NumVhist_vdih() As WhereParameter 
            Get
                If _NumVhist_vdih_W Is Nothing Then
                    _NumVhist_vdih_W = TearOff.NumVhist_vdih
                End If
                Return _NumVhist_vdih_W
            End Get
        End Property

        Public ReadOnly Property CodDescCon_vdih() As WhereParameter 
            Get
                If _CodDescCon_vdih_W Is Nothing Then
                    _CodDescCon_vdih_W = TearOff.CodDescCon_vdih
                End If
                Return _CodDescCon_vdih_W
            End Get
        End Property

        Public ReadOnly Property ValBase_vdih() As WhereParameter 
            Get
                If _ValBase_vdih_W Is Nothing Then
                    ' The cached ValBase_vdih condition is an equality on a double. Range filters
                    ' need the operand changed on the returned parameter or a separate tear-off.
                    _ValBase_vdih_W = TearOff.ValBase_vdih
                End If
                Return _ValBase_vdih_W
            End Get
        End Property

        Public ReadOnly Property PorcImposto_vdih() As WhereParameter 
            Get
                If _PorcImposto_vdih_W Is Nothing Then
                    _PorcImposto_vdih_W = TearOff.PorcImposto_vdih
                End If
                Return _PorcImposto_vdih_W
            End Get
        End Property

        Public ReadOnly Property ValImposto_vdih() As WhereParameter 
            Get
                If _ValImposto_vdih_W Is Nothing Then
                    _ValImposto_vdih_W = TearOff.ValImposto_vdih
                End If
                Return _ValImposto_vdih_W
            End Get
        End Property

        Public ReadOnly Property CAP_vdih() As WhereParameter 
            Get
                If _CAP_vdih_W Is Nothing Then
                    _CAP_vdih_W = TearOff.CAP_vdih
                End If
                Return _CAP_vdih_W
            End Get
        End Property

        Public ReadOnly Property HistLanc_vdih() As WhereParameter 
            Get
                If _HistLanc_vdih_W Is Nothing Then
                    _HistLanc_vdih_W = TearOff.HistLanc_vdih
                End If
                Return _HistLanc_vdih_W
            End Get
        End Property

        Public ReadOnly Property Num_vdih() As WhereParameter 
            Get
                If _Num_vdih_W Is Nothing Then
                    ' The cached key condition, registered once like the others. A second Num_vdih
                    ' condition, for example for a range, must come from TearOff.Num_vdih.
                    _Num_vdih_W = TearOff.Num_vdih
                End If
                Return _Num_vdih_W
            End Get
        End Property

        Public ReadOnly Property TipoImposto_vdih() As WhereParameter 
            Get
                If _TipoImposto_vdih_W Is Nothing Then
                    _TipoImposto_vdih_W = TearOff.TipoImposto_vdih
                End If
                Return _TipoImposto_vdih_W
            End Get
        End Property


        ''' <summary>
        ''' One cache slot per column. Nothing means no condition for that column has been
        ''' registered through the cached properties since construction or the last
        ''' WhereClauseReset.
        ''' </summary>
        Private _Empresa_vdih_W As WhereParameter = Nothing
        Private _Obra_vdih_W As WhereParameter = Nothing
        Private _NumVend_vdih_W As WhereParameter = Nothing
        Private _NumParc_vdih_W As WhereParameter = Nothing
        Private _TipoParc_vdih_W As WhereParameter = Nothing
        Private _NumParcGer_vdih_W As WhereParameter = Nothing
        Private _NumVhist_vdih_W As WhereParameter = Nothing
        Private _CodDescCon_vdih_W As WhereParameter = Nothing
        Private _ValBase_vdih_W As WhereParameter = Nothing
        Private _PorcImposto_vdih_W As WhereParameter = Nothing
        Private _ValImposto_vdih_W As WhereParameter = Nothing
        Private _CAP_vdih_W As WhereParameter = Nothing
        Private _HistLanc_vdih_W As WhereParameter = Nothing
        Private _Num_vdih_W As WhereParameter = Nothing
        Private _TipoImposto_vdih_W As WhereParameter = Nothing

        ''' <summary>
        ''' The cached parameters and the query's where list are cleared together. Clearing only the
        ''' cache would leave the old conditions in the query. Flushing only the query would leave
        ''' cached parameters that are no longer registered. Because the properties register only on
        ''' first access, values set on those parameters would then never reach the query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Empresa_vdih_W = Nothing
        _Obra_vdih_W = Nothing
        _NumVend_vdih_W = Nothing
        _NumParc_vdih_W = Nothing
        _TipoParc_vdih_W = Nothing
        _NumParcGer_vdih_W = Nothing
        _NumVhist_vdih_W = Nothing
        _CodDescCon_vdih_W = Nothing
        _ValBase_vdih_W = Nothing
        _PorcImposto_vdih_W = Nothing
        _ValImposto_vdih_W = Nothing
        _CAP_vdih_W = Nothing
        _HistLanc_vdih_W = Nothing
        _Num_vdih_W = Nothing
        _TipoImposto_vdih_W = Nothing
            ' Conditions created through TearOff exist only in the query's list and not in these
            ' fields, so this flush is the only step in the class that removes them.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' The entity whose Query receives every condition. It is set once in the constructor and
        ''' never replaced.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Lazily created and then reused by every cached property on this clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Keeps the entity so the aggregate properties can reach its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' As with Where, each read of a TearOffAggregateParameter property adds a new
        ''' AggregateParameter to the query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Created once per AggregateClause. Its properties create and register a new
                ' aggregate on every read.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Empresa_vdih() As AggregateParameter
                Get
                    ' Only the column name and the Parameter are passed, with no operand as the
                    ' where tear-off uses. Any further aggregate settings are made on the returned
                    ' object.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vdih, Parameters.Empresa_vdih)
                    ' Unlike AddWhereParemeter, this call receives no table name, only the
                    ' aggregate parameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_vdih() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vdih, Parameters.Obra_vdih)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_vdih() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_vdih, Parameters.NumVend_vdih)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_vdih() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_vdih, Parameters.NumParc_vdih)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoParc_vdih() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoParc_vdih, Parameters.TipoParc_vdih)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_vdih() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_vdih, Parameters.NumParcGer_vdih)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVhist_vdih() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVhist_vdih, Parameters.NumVhist_vdih)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDescCon_vdih() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDescCon_vdih, Parameters.CodDescCon_vdih)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBase_vdih() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBase_vdih, Parameters.ValBase_vdih)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcImposto_vdih() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcImposto_vdih, Parameters.PorcImposto_vdih)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValImposto_vdih() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValImposto_vdih, Parameters.ValImposto_vdih)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAP_vdih() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP_vdih, Parameters.CAP_vdih)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLanc_vdih() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_vdih, Parameters.HistLanc_vdih)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' An aggregate over the identity key, registered on each read like the other tear-off
            ''' aggregates.
            ''' </summary>
            Public ReadOnly Property Num_vdih() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_vdih, Parameters.Num_vdih)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoImposto_vdih() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoImposto_vdih, Parameters.TipoImposto_vdih)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning AggregateClause. Its _entity field is reached through nested-class
            ''' access, as in the where tear-off.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
        
        Public ReadOnly Property Empresa_vdih() As AggregateParameter 
            Get
                If _Empresa_vdih_W Is Nothing Then
                    ' Cached after the first read, so this column is added to the aggregates only
                    ' once until AggregateClauseReset.
                    _Empresa_vdih_W = TearOff.Empresa_vdih
                End If
                Return _Empresa_vdih_W
            End Get
        End Property

        Public ReadOnly Property Obra_vdih() As AggregateParameter 
            Get
                If _Obra_vdih_W Is Nothing Then
                    ' Same caching rule as Empresa_vdih: one registration until
                    ' AggregateClauseReset.
                    _Obra_vdih_W = TearOff.Obra_vdih
                End If
                Return _Obra_vdih_W
            End Get
        End Property

        Public ReadOnly Property NumVend_vdih() As AggregateParameter 
            Get
                If _NumVend_vdih_W Is Nothing Then
                    _NumVend_vdih_W = TearOff.NumVend_vdih
                End If
                Return _NumVend_vdih_W
            End Get
        End Property

        Public ReadOnly Property NumParc_vdih() As AggregateParameter 
            Get
                If _NumParc_vdih_W Is Nothing Then
                    _NumParc_vdih_W = TearOff.NumParc_vdih
                End If
                Return _NumParc_vdih_W
            End Get
        End Property

        Public ReadOnly Property TipoParc_vdih() As AggregateParameter 
            Get
                If _TipoParc_vdih_W Is Nothing Then
                    _TipoParc_vdih_W = TearOff.TipoParc_vdih
                End If
                Return _TipoParc_vdih_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_vdih() As AggregateParameter 
            Get
                If _NumParcGer_vdih_W Is Nothing Then
                    _NumParcGer_vdih_W = TearOff.NumParcGer_vdih
                End If
                Return _NumParcGer_vdih_W
            End Get
        End Property

        Public ReadOnly Property NumVhist_vdih() As AggregateParameter 
            Get
                If _NumVhist_vdih_W Is Nothing Then
                    _NumVhist_vdih_W = TearOff.NumVhist_vdih
                End If
                Return _NumVhist_vdih_W
            End Get
        End Property

        Public ReadOnly Property CodDescCon_vdih() As AggregateParameter 
            Get
                If _CodDescCon_vdih_W Is Nothing Then
                    _CodDescCon_vdih_W = TearOff.CodDescCon_vdih
                End If
                Return _CodDescCon_vdih_W
            End Get
        End Property

        Public ReadOnly Property ValBase_vdih() As AggregateParameter 
            Get
                If _ValBase_vdih_W Is Nothing Then
                    ' Reading this once registers one aggregate on ValBase_vdih. Later reads
                    ' change that same aggregate rather than adding another.
                    _ValBase_vdih_W = TearOff.ValBase_vdih
                End If
                Return _ValBase_vdih_W
            End Get
        End Property

        Public ReadOnly Property PorcImposto_vdih() As AggregateParameter 
            Get
                If _PorcImposto_vdih_W Is Nothing Then
                    _PorcImposto_vdih_W = TearOff.PorcImposto_vdih
                End If
                Return _PorcImposto_vdih_W
            End Get
        End Property

        Public ReadOnly Property ValImposto_vdih() As AggregateParameter 
            Get
                If _ValImposto_vdih_W Is Nothing Then
                    _ValImposto_vdih_W = TearOff.ValImposto_vdih
                End If
                Return _ValImposto_vdih_W
            End Get
        End Property

        Public ReadOnly Property CAP_vdih() As AggregateParameter 
            Get
                If _CAP_vdih_W Is Nothing Then
                    _CAP_vdih_W = TearOff.CAP_vdih
                End If
                Return _CAP_vdih_W
            End Get
        End Property

        Public ReadOnly Property HistLanc_vdih() As AggregateParameter 
            Get
                If _HistLanc_vdih_W Is Nothing Then
                    _HistLanc_vdih_W = TearOff.HistLanc_vdih
                End If
                Return _HistLanc_vdih_W
            End Get
        End Property

        Public ReadOnly Property Num_vdih() As AggregateParameter 
            Get
                If _Num_vdih_W Is Nothing Then
                    _Num_vdih_W = TearOff.Num_vdih
                End If
                Return _Num_vdih_W
            End Get
        End Property

        Public ReadOnly Property TipoImposto_vdih() As AggregateParameter 
            Get
                If _TipoImposto_vdih_W Is Nothing Then
                    _TipoImposto_vdih_W = TearOff.TipoImposto_vdih
                End If
                Return _TipoImposto_vdih_W
            End Get
        End Property


        ''' <summary>
        ''' Cache slots for the aggregate properties. They are separate from the where caches, so
        ''' resetting one clause leaves the other's conditions in place.
        ''' </summary>
        Private _Empresa_vdih_W As AggregateParameter = Nothing
        Private _Obra_vdih_W As AggregateParameter = Nothing
        Private _NumVend_vdih_W As AggregateParameter = Nothing
        Private _NumParc_vdih_W As AggregateParameter = Nothing
        Private _TipoParc_vdih_W As AggregateParameter = Nothing
        Private _NumParcGer_vdih_W As AggregateParameter = Nothing
        Private _NumVhist_vdih_W As AggregateParameter = Nothing
        Private _CodDescCon_vdih_W As AggregateParameter = Nothing
        Private _ValBase_vdih_W As AggregateParameter = Nothing
        Private _PorcImposto_vdih_W As AggregateParameter = Nothing
        Private _ValImposto_vdih_W As AggregateParameter = Nothing
        Private _CAP_vdih_W As AggregateParameter = Nothing
        Private _HistLanc_vdih_W As AggregateParameter = Nothing
        Private _Num_vdih_W As AggregateParameter = Nothing
        Private _TipoImposto_vdih_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The caches and the query's aggregate list are cleared together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_vdih_W = Nothing
        _Obra_vdih_W = Nothing
        _NumVend_vdih_W = Nothing
        _NumParc_vdih_W = Nothing
        _TipoParc_vdih_W = Nothing
        _NumParcGer_vdih_W = Nothing
        _NumVhist_vdih_W = Nothing
        _CodDescCon_vdih_W = Nothing
        _ValBase_vdih_W = Nothing
        _PorcImposto_vdih_W = Nothing
        _ValImposto_vdih_W = Nothing
        _CAP_vdih_W = Nothing
        _HistLanc_vdih_W = Nothing
        _Num_vdih_W = Nothing
        _TipoImposto_vdih_W = Nothing
            ' Like the where reset, this flush is the only step here that removes aggregates added
            ' through TearOff.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region	

#Region "Parameters"
    <ComVisible(False)> _
    Public class Parameters 
        
        ''' <summary>
        ''' Each read calls the factory again instead of returning a stored Parameter.
        ''' CreateParameters and GetDeleteCommand read these once per command.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_vdih As Parameter
            Get
                ' SmallInt matches the Int16 of Empresa_vdih. Integer-typed parameters pass 0 as
                ' the size argument.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vdih", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Text parameters carry their declared length: 5 for Obra_vdih and CodDescCon_vdih, 3 for
        ''' TipoParc_vdih, 30 for CAP_vdih and 500 for HistLanc_vdih. The integer parameters pass 0.
        ''' </summary>
        Public Shared ReadOnly Property Obra_vdih As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_vdih", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumVend_vdih As Parameter
            Get
                ' Int matches the Int32 property. The name is the column name with "@" in front,
                ' which GetInsertCommand strips to build the column list.
                Return UAUADODBUtil.CriaADODBAParameter("@NumVend_vdih", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_vdih As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_vdih", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoParc_vdih As Parameter
            Get
                ' The length 3 declared here is the size the command sends for this text column.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoParc_vdih", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcGer_vdih As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_vdih", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumVhist_vdih As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVhist_vdih", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodDescCon_vdih As Parameter
            Get
                ' VarChar with length 5, the same declaration as Obra_vdih.
                Return UAUADODBUtil.CriaADODBAParameter("@CodDescCon_vdih", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ValBase_vdih As Parameter
            Get
                ' The three value and rate fields are declared with ADO's adDouble and the extra
                ' arguments 18 and 6, unlike the SqlDbType used for the other columns.
                Return UAUADODBUtil.CriaADODBAParameter("@ValBase_vdih", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcImposto_vdih As Parameter
            Get
                ' Declared like ValBase_vdih. All three value fields use the same ADO double
                ' declaration.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcImposto_vdih", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValImposto_vdih As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValImposto_vdih", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CAP_vdih As Parameter
            Get
                ' VarChar with length 30 for the required CAP_vdih column.
                Return UAUADODBUtil.CriaADODBAParameter("@CAP_vdih", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property HistLanc_vdih As Parameter
            Get
                ' The 500-character declaration for the optional history text.
                Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_vdih", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Num_vdih As Parameter
            Get
                ' BigInt matches the Int64 Num_vdih property. Insert still narrows this value to
                ' Integer when returning it.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_vdih", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoImposto_vdih As Parameter
            Get
                ' TinyInt matches the Byte property. The name follows the same "@" plus column
                ' rule the insert builder relies on.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoImposto_vdih", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class 

#End Region	

#Region "AddNew Method"
    ''' <summary>
    ''' Overrides the base hook for inserts. The returned command carries all fifteen parameters
    ''' from CreateParameters, with Num_vdih switched to an output parameter.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Security", "CA2100:Review SQL queries for security vulnerabilities")> _
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' This builds INSERT INTO [VendaDescontoImpostoHist]
        ' ([Empresa_vdih],[Obra_vdih],...,[TipoImposto_vdih]) VALUES (?,...,?) followed by SELECT
        ' ? = SCOPE_IDENTITY(), all as one text command.
        Dim cmd as Command = new CommandClass()
        ' The two builders grow in step, one with bracketed column names and one with a "?" per
        ' column, so both lists always have the same number of entries.
        Dim strFields As New StringBuilder()
        Dim strParams As New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Parameters are appended before the loop because the column list is derived from them.
        ' Their append order becomes the order of both lists.
        CreateParameters(cmd)


        Dim param As Parameter 
        ' Each read of Parameters.Num_vdih goes through the factory again, so the loop compares
        ' names rather than Parameter instances.
        For Each param in cmd.Parameters
            ' Num_vdih is left out of the column list because it is the identity column named by
            ' GetIdentityField. The database assigns it, and it comes back through SCOPE_IDENTITY.
            ' The comparison uses the "@"-prefixed name, "@Num_vdih".
            If param.Name <> Parameters.Num_vdih.Name Then
            strFields.Append("[")
            ' Removing the "@" turns "@Obra_vdih" into "[Obra_vdih]". This only works while every
            ' parameter name is "@" followed by the exact column name.
            strFields.Append(param.Name.Replace("@", ""))
            strFields.Append("],")
            ' One placeholder per included column keeps VALUES positionally aligned with the
            ' column list.
            strParams.Append("?,")
            End If
        Next
        Dim primaryKeyParameter AS NEW ParameterClass
        ' The direction is set after the column list is built, and it must be output so the value
        ' from the SELECT can be read back once the command runs.
        cmd.Parameters(Parameters.Num_vdih.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' The final "?" binds to Num_vdih. ADO text commands bind "?" placeholders by position,
        ' and CreateParameters appends Num_vdih last, after the fourteen column values. Because
        ' the parameter is an output parameter, it receives SCOPE_IDENTITY(), which is the
        ' identity created by this INSERT in the same scope. ToString(0, Length - 1) drops the
        ' trailing comma from each list. With all fourteen non-key parameters, VALUES holds
        ' fourteen "?" and the SELECT adds a fifteenth.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            Me.QuerySource, strFields.ToString(0, strFields.Length - 1), strParams.ToString(0, strParams.Length - 1), "?") 

        ' With the current fourteen value parameters, neither builder is empty, so ToString(0,
        ' Length - 1) always has a trailing comma to drop.
        Return cmd

    End Function

    ''' <summary>
    ''' Num_vdih keeps the direction given by its factory here, because no output is set. The update
    ''' sends the key in rather than reading it back.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd as Command = new CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Uses the same CreateParameters order as the insert, so the parameter list GetSQLUpdate
        ' receives also ends with Num_vdih.
        CreateParameters(cmd)
        ' The UPDATE text is built by the base class from the full parameter list, and Num_vdih is
        ' part of that list.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function


    ''' <summary>
    ''' Builds a one-parameter command: declarations first, then DELETE FROM the bracketed table
    ''' with the base class key condition.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Reliability", "CA2001:AvoidCallingProblematicMethods")> _
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes")> _
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Security", "CA2100:Review SQL queries for security vulnerabilities")> _
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strFields As New StringBuilder()
        Dim cmd As UAUADODB.Command = new CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The only parameter is Num_vdih, the single key named in GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.Num_vdih)
        ' Here CriaDeclaracaoParametros receives the command itself, while LoadByPrimaryKey passes
        ' a ListDictionary. Both put the declarations ahead of the statement text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' CommandText already holds the parameter declarations, so the DELETE is appended after
        ' them rather than replacing them.
        cmd.CommandText = cmd.CommandText + "DELETE FROM [" & QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        ' The command holds only the key parameter. Non-key column values play no part in the
        ' delete.
        Return cmd 

    End Function

    ''' <summary>
    ''' This order is the binding order for the positional "?" placeholders in the insert text.
    ''' Num_vdih must stay last, because GetInsertCommand maps the trailing placeholder to it.
    ''' Moving it, or placing another parameter after it, would shift values into the wrong columns
    ''' and send the identity to a value column.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)
        ' The value columns can be reordered among themselves without other changes, because the
        ' insert builds its column list and placeholders from this same sequence. Only Num_vdih
        ' has a fixed position.
        cmd.Parameters.Append(Parameters.Empresa_vdih)
        cmd.Parameters.Append(Parameters.Obra_vdih)
        cmd.Parameters.Append(Parameters.NumVend_vdih)
        cmd.Parameters.Append(Parameters.NumParc_vdih)
        cmd.Parameters.Append(Parameters.TipoParc_vdih)
        cmd.Parameters.Append(Parameters.NumParcGer_vdih)
        cmd.Parameters.Append(Parameters.NumVhist_vdih)
        cmd.Parameters.Append(Parameters.CodDescCon_vdih)
        cmd.Parameters.Append(Parameters.ValBase_vdih)
        cmd.Parameters.Append(Parameters.PorcImposto_vdih)
        cmd.Parameters.Append(Parameters.ValImposto_vdih)
        cmd.Parameters.Append(Parameters.CAP_vdih)
        cmd.Parameters.Append(Parameters.HistLanc_vdih)
        ' TipoImposto_vdih is appended after HistLanc_vdih and before the key, even though it
        ' follows Num_vdih among the property declarations. This sequence, not the declaration
        ' order, is what binds.
        cmd.Parameters.Append(Parameters.TipoImposto_vdih)
        ' Keep this append last. GetInsertCommand relies on it to match the "?" that follows
        ' SCOPE_IDENTITY().
        cmd.Parameters.Append(Parameters.Num_vdih)
    End Sub
#End Region

#Region "Helper Method"

    ''' <summary>
    ''' Num_vdih is both the whole primary key and the identity column. The insert leaves it out,
    ''' and the key lookups and the delete use it alone.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Names here must match ColumnNames. A second entry would also need a matching parameter
        ' in GetDeleteCommand and LoadByPrimaryKey, because both bind Num_vdih only.
        Return New String() {"Num_vdih"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        ' Must name the same column that GetInsertCommand leaves out of the column list and marks
        ' as output.
        Return "Num_vdih"
    End Function

    ''' <summary>
    ''' Every branch rewinds first, so positioning costs one MoveNext per step from the first row.
    ''' With RowCount 0, Index 0 takes the first branch and its loop from 0 to -2 never runs.
    ''' </summary>
    Public Sub Item(Index as Integer)
        ' An Index at or beyond RowCount walks RowCount - 1 steps from the first row, which ends
        ' on the last row. For example, with 5 rows, Index 7 makes four MoveNext calls.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' The bound RowCount - 2 gives RowCount - 1 moves. With RowCount 1 the range 0 To -1
            ' is empty, and the cursor stays on the only row.
            For counter As Integer = 0 To Me.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and negative indexes both land on the first row, so Index -3 and Index 0 give
            ' the same position.
            Me.Rewind()
        Else
            Me.Rewind()
            ' The loop counts from the first row, so Index is zero-based. Index 2 calls MoveNext
            ' twice and lands on the third row.
            For counter As Integer = 0 To ( Index - 1 )
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The JoinsProxy is created once and handed to the query on first access. Later reads return
    ''' the same list, so joins added through it stay attached to this query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing then
                Me._joins = new JoinsProxy()
                ' SetJoins is called only once, with this proxy. Joins added later go into the
                ' same list object the query already holds.
                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property    

    ''' <summary>
    ''' Stays Nothing until Joins is first read. After that, the same proxy is the query's join list
    ''' for the entity's lifetime.
    ''' </summary>
    Private _joins as JoinsProxy  

    ''' <summary>
    ''' Extends the base join list with a typed indexer that wraps each found join in this entity's
    ''' JoinClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias not in the list. Each call wraps the join in a new
        ''' JoinClause, so conditions cached inside one JoinClause are not shared with the next.
        ''' Duplicates are still avoided because TearOffJoinParameter looks conditions up by column
        ''' name in the shared JoinParameter.
        ''' </summary>
        Public Default ReadOnly Property Item( ByVal JoinedAlias As String ) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' The wrapper is created on each lookup, so Joins("V") read twice yields two
                    ' JoinClause objects over one JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get       
        End Property

    End Class	 

    <ComVisible(False)> _
    Public Class JoinClause
    
        ''' <summary>
        ''' Every operation on this clause goes through the JoinParameter passed in, which is shared
        ''' with the query's join list.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter  = JParameter
        End Sub
        
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off gets the JoinParameter rather than this wrapper, so its
                    ' conditions are stored on the join itself.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property
       
       ''' <summary>
       ''' Columns from the joined table are added to the result through the JoinParameter, so they
       ''' apply to the join itself and not only to this wrapper.
       ''' </summary>
       Public Sub AddResultColumn(ColumnName as string )
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
       End Sub  
       
       Public Sub ClearResultColumn()
            ' Clears the joined-table result columns on the shared JoinParameter, affecting every
            ' wrapper of the same join.
            _joinparameter.ClearResultColumnFromJoinedTable()
       End Sub

       ''' <summary>
       ''' This clears every condition on the underlying JoinParameter, including those cached in
       ''' other JoinClause wrappers of the same join.
       ''' </summary>
       Protected Sub ClearJoinConditions()
            ' The local caches are cleared right after the shared dictionary, so this wrapper
            ' stops returning conditions that are no longer in it.
            _joinparameter.JoinConditions.Clear()
            _Empresa_vdih_J = Nothing
            _Obra_vdih_J = Nothing
            _NumVend_vdih_J = Nothing
            _NumParc_vdih_J = Nothing
            _TipoParc_vdih_J = Nothing
            _NumParcGer_vdih_J = Nothing
            _NumVhist_vdih_J = Nothing
            _CodDescCon_vdih_J = Nothing
            _ValBase_vdih_J = Nothing
            _PorcImposto_vdih_J = Nothing
            _ValImposto_vdih_J = Nothing
            _CAP_vdih_J = Nothing
            _HistLanc_vdih_J = Nothing
            _Num_vdih_J = Nothing
            _TipoImposto_vdih_J = Nothing
       End Sub       


       ''' <summary>
       ''' Conditions are keyed by the bare column name when FromJoinClause is Nothing. Otherwise
       ''' the key is "[alias].[column]". For example, alias "V" with Parameters.Obra_vdih gives
       ''' "[V].[Obra_vdih]". If the key already exists, that condition is returned and nothing new
       ''' is added.
       ''' </summary>
       Public Function AddJoinCondition( FromJoinClause as JoinClause , ColumnParameter as Parameter  , Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
            Dim condition as JoinCondition
            Dim nameInDictionary as string
            ' With no FromJoinClause, the key is the bare column name. For example,
            ' Parameters.CAP_vdih gives "CAP_vdih".
            if FromJoinClause Is Nothing Then
               ' This is the same key form used by the TearOffJoinParameter properties.
               ' AddJoinCondition(Nothing, Parameters.Obra_vdih) and the Obra_vdih property
               ' therefore return the same condition.
               nameInDictionary = ColumnParameter.Name.Replace("@", "")
            Else
               nameInDictionary = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"    
            End If

            ' The lookup uses the key built above, so a second call with the same alias and column
            ' returns the first condition even if a different Operand is passed. The first operand
            ' stays.
            if _joinparameter.JoinConditions.ContainsKey(nameInDictionary) Then 
                condition = _joinparameter.JoinConditions(nameInDictionary)
            Else
                ' New conditions made here carry Nothing as the table tag, while the tear-off
                ' properties tag theirs "VendaDescontoImpostoHist". Two conditions under the same
                ' key can therefore differ in that tag, depending on which path created them
                ' first.
                condition = New JoinCondition(nameInDictionary, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If  

            Return condition
       End Function

       Public ReadOnly Property Empresa_vdih() As JoinCondition
            Get
                ' Cached per JoinClause instance. A new wrapper from JoinsProxy.Item starts
                ' without a cache and finds the condition again by its key.
                If _Empresa_vdih_J Is Nothing Then
                    _Empresa_vdih_J = TearOff.Empresa_vdih
                End If
                Return _Empresa_vdih_J
            End Get
       End Property

       Public ReadOnly Property Obra_vdih() As JoinCondition
            Get
                If _Obra_vdih_J Is Nothing Then
                    ' Same per-wrapper cache as Empresa_vdih. On a miss it defers to TearOff,
                    ' which looks the condition up by column name before adding one.
                    _Obra_vdih_J = TearOff.Obra_vdih
                End If
                Return _Obra_vdih_J
            End Get
       End Property

       Public ReadOnly Property NumVend_vdih() As JoinCondition
            Get
                If _NumVend_vdih_J Is Nothing Then
                    _NumVend_vdih_J = TearOff.NumVend_vdih
                End If
                Return _NumVend_vdih_J
            End Get
       End Property

       Public ReadOnly Property NumParc_vdih() As JoinCondition
            Get
                If _NumParc_vdih_J Is Nothing Then
                    _NumParc_vdih_J = TearOff.NumParc_vdih
                End If
                Return _NumParc_vdih_J
            End Get
       End Property

       Public ReadOnly Property TipoParc_vdih() As JoinCondition
            Get
                If _TipoParc_vdih_J Is Nothing Then
                    _TipoParc_vdih_J = TearOff.TipoParc_vdih
                End If
                Return _TipoParc_vdih_J
            End Get
       End Property

       Public ReadOnly Property NumParcGer_vdih() As JoinCondition
            Get
                If _NumParcGer_vdih_J Is Nothing Then
                    _NumParcGer_vdih_J = TearOff.NumParcGer_vdih
                End If
                Return _NumParcGer_vdih_J
            End Get
       End Property

       Public ReadOnly Property NumVhist_vdih() As JoinCondition
            Get
                If _NumVhist_vdih_J Is Nothing Then
                    _NumVhist_vdih_J = TearOff.NumVhist_vdih
                End If
                Return _NumVhist_vdih_J
            End Get
       End Property

       Public ReadOnly Property CodDescCon_vdih() As JoinCondition
            Get
                If _CodDescCon_vdih_J Is Nothing Then
                    _CodDescCon_vdih_J = TearOff.CodDescCon_vdih
                End If
                Return _CodDescCon_vdih_J
            End Get
       End Property

       Public ReadOnly Property ValBase_vdih() As JoinCondition
            Get
                If _ValBase_vdih_J Is Nothing Then
                    ' The ValBase_vdih join condition uses the double parameter declaration, and
                    ' the equality operand is set by the tear-off.
                    _ValBase_vdih_J = TearOff.ValBase_vdih
                End If
                Return _ValBase_vdih_J
            End Get
       End Property

       Public ReadOnly Property PorcImposto_vdih() As JoinCondition
            Get
                If _PorcImposto_vdih_J Is Nothing Then
                    _PorcImposto_vdih_J = TearOff.PorcImposto_vdih
                End If
                Return _PorcImposto_vdih_J
            End Get
       End Property

       Public ReadOnly Property ValImposto_vdih() As JoinCondition
            Get
                If _ValImposto_vdih_J Is Nothing Then
                    _ValImposto_vdih_J = TearOff.ValImposto_vdih
                End If
                Return _ValImposto_vdih_J
            End Get
       End Property

       Public ReadOnly Property CAP_vdih() As JoinCondition
            Get
                If _CAP_vdih_J Is Nothing Then
                    _CAP_vdih_J = TearOff.CAP_vdih
                End If
                Return _CAP_vdih_J
            End Get
       End Property

       Public ReadOnly Property HistLanc_vdih() As JoinCondition
            Get
                If _HistLanc_vdih_J Is Nothing Then
                    _HistLanc_vdih_J = TearOff.HistLanc_vdih
                End If
                Return _HistLanc_vdih_J
            End Get
       End Property

       Public ReadOnly Property Num_vdih() As JoinCondition
            Get
                If _Num_vdih_J Is Nothing Then
                    ' A join condition on the identity key. Like the others, it is cached here and
                    ' deduplicated by column name in the shared dictionary.
                    _Num_vdih_J = TearOff.Num_vdih
                End If
                Return _Num_vdih_J
            End Get
       End Property

       Public ReadOnly Property TipoImposto_vdih() As JoinCondition
            Get
                If _TipoImposto_vdih_J Is Nothing Then
                    _TipoImposto_vdih_J = TearOff.TipoImposto_vdih
                End If
                Return _TipoImposto_vdih_J
            End Get
       End Property


        <ComVisible(False)> _
        Public Class TearOffJoinParameter
        
       ''' <summary>
       ''' Holds the JoinParameter directly, so lookups and additions go to the shared
       ''' JoinConditions dictionary.
       ''' </summary>
       Public Sub New(ByVal clause As JoinParameter)
        Me._clause = clause
       End Sub
        
            Public ReadOnly Property Empresa_vdih() As JoinCondition
            Get
                Dim condition As JoinCondition
                ' Looking the condition up by column name first means repeated reads reuse one
                ' condition instead of adding a duplicate. New conditions are tagged with the
                ' table name "VendaDescontoImpostoHist".
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vdih) Then
                    condition = Me._clause.JoinConditions(ColumnNames.Empresa_vdih)
                Else
                    condition = New JoinCondition(ColumnNames.Empresa_vdih, Parameters.Empresa_vdih, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "VendaDescontoImpostoHist" )
                    Me._clause.AddJoinCondition(condition)
                End If  
                Return condition
            End Get
            End Property

            Public ReadOnly Property Obra_vdih() As JoinCondition
            Get
                Dim condition As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_vdih) Then
                    ' Existing conditions are found by the ColumnNames constant. That is the same
                    ' key AddJoinCondition builds from Parameters.Obra_vdih when FromJoinClause is
                    ' Nothing.
                    condition = Me._clause.JoinConditions(ColumnNames.Obra_vdih)
                Else
                    condition = New JoinCondition(ColumnNames.Obra_vdih, Parameters.Obra_vdih, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "VendaDescontoImpostoHist" )
                    Me._clause.AddJoinCondition(condition)
                End If  
                Return condition
            End Get
            End Property

            Public ReadOnly Property NumVend_vdih() As JoinCondition
            Get
                Dim condition As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVend_vdih) Then
                    condition = Me._clause.JoinConditions(ColumnNames.NumVend_vdih)
                Else
                    condition = New JoinCondition(ColumnNames.NumVend_vdih, Parameters.NumVend_vdih, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "VendaDescontoImpostoHist" )
                    Me._clause.AddJoinCondition(condition)
                End If  
                Return condition
            End Get
            End Property

            Public ReadOnly Property NumParc_vdih() As JoinCondition
            Get
                Dim condition As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParc_vdih) Then
                    condition = Me._clause.JoinConditions(ColumnNames.NumParc_vdih)
                Else
                    condition = New JoinCondition(ColumnNames.NumParc_vdih, Parameters.NumParc_vdih, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "VendaDescontoImpostoHist" )
                    Me._clause.AddJoinCondition(condition)
                End If  
                Return condition
            End Get
            End Property

            Public ReadOnly Property TipoParc_vdih() As JoinCondition
            Get
                Dim condition As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoParc_vdih) Then
                    condition = Me._clause.JoinConditions(ColumnNames.TipoParc_vdih)
                Else
                    condition = New JoinCondition(ColumnNames.TipoParc_vdih, Parameters.TipoParc_vdih, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "VendaDescontoImpostoHist" )
                    Me._clause.AddJoinCondition(condition)
                End If  
                Return condition
            End Get
            End Property

            Public ReadOnly Property NumParcGer_vdih() As JoinCondition
            Get
                Dim condition As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_vdih) Then
                    condition = Me._clause.JoinConditions(ColumnNames.NumParcGer_vdih)
                Else
                    condition = New JoinCondition(ColumnNames.NumParcGer_vdih, Parameters.NumParcGer_vdih, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "VendaDescontoImpostoHist" )
                    Me._clause.AddJoinCondition(condition)
                End If  
                Return condition
            End Get
            End Property

            Public ReadOnly Property NumVhist_vdih() As JoinCondition
            Get
                Dim condition As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVhist_vdih) Then
                    condition = Me._clause.JoinConditions(ColumnNames.NumVhist_vdih)
                Else
                    condition = New JoinCondition(ColumnNames.NumVhist_vdih, Parameters.NumVhist_vdih, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "VendaDescontoImpostoHist" )
                    Me._clause.AddJoinCondition(condition)
                End If  
                Return condition
            End Get
            End Property

            Public ReadOnly Property CodDescCon_vdih() As JoinCondition
            Get
                Dim condition As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodDescCon_vdih) Then
                    condition = Me._clause.JoinConditions(ColumnNames.CodDescCon_vdih)
                Else
                    condition = New JoinCondition(ColumnNames.CodDescCon_vdih, Parameters.CodDescCon_vdih, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "VendaDescontoImpostoHist" )
                    Me._clause.AddJoinCondition(condition)
                End If  
                Return condition
            End Get
            End Property

            Public ReadOnly Property ValBase_vdih() As JoinCondition
            Get
                Dim condition As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBase_vdih) Then
                    condition = Me._clause.JoinConditions(ColumnNames.ValBase_vdih)
                Else
                    ' Created with Operand.Equal and the ValBase_vdih double parameter. A later
                    ' read finds it by name and returns it unchanged.
                    condition = New JoinCondition(ColumnNames.ValBase_vdih, Parameters.ValBase_vdih, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "VendaDescontoImpostoHist" )
                    Me._clause.AddJoinCondition(condition)
                End If  
                Return condition
            End Get
            End Property

            Public ReadOnly Property PorcImposto_vdih() As JoinCondition
            Get
                Dim condition As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcImposto_vdih) Then
                    condition = Me._clause.JoinConditions(ColumnNames.PorcImposto_vdih)
                Else
                    condition = New JoinCondition(ColumnNames.PorcImposto_vdih, Parameters.PorcImposto_vdih, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "VendaDescontoImpostoHist" )
                    Me._clause.AddJoinCondition(condition)
                End If  
                Return condition
            End Get
            End Property

            Public ReadOnly Property ValImposto_vdih() As JoinCondition
            Get
                Dim condition As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValImposto_vdih) Then
                    condition = Me._clause.JoinConditions(ColumnNames.ValImposto_vdih)
                Else
                    condition = New JoinCondition(ColumnNames.ValImposto_vdih, Parameters.ValImposto_vdih, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "VendaDescontoImpostoHist" )
                    Me._clause.AddJoinCondition(condition)
                End If  
                Return condition
            End Get
            End Property

            Public ReadOnly Property CAP_vdih() As JoinCondition
            Get
                Dim condition As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.CAP_vdih) Then
                    condition = Me._clause.JoinConditions(ColumnNames.CAP_vdih)
                Else
                    condition = New JoinCondition(ColumnNames.CAP_vdih, Parameters.CAP_vdih, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "VendaDescontoImpostoHist" )
                    Me._clause.AddJoinCondition(condition)
                End If  
                Return condition
            End Get
            End Property

            Public ReadOnly Property HistLanc_vdih() As JoinCondition
            Get
                Dim condition As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.HistLanc_vdih) Then
                    condition = Me._clause.JoinConditions(ColumnNames.HistLanc_vdih)
                Else
                    condition = New JoinCondition(ColumnNames.HistLanc_vdih, Parameters.HistLanc_vdih, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "VendaDescontoImpostoHist" )
                    Me._clause.AddJoinCondition(condition)
                End If  
                Return condition
            End Get
            End Property

            Public ReadOnly Property Num_vdih() As JoinCondition
            Get
                Dim condition As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_vdih) Then
                    condition = Me._clause.JoinConditions(ColumnNames.Num_vdih)
                Else
                    ' The identity column's join condition, tagged with the table name like every
                    ' tear-off condition.
                    condition = New JoinCondition(ColumnNames.Num_vdih, Parameters.Num_vdih, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "VendaDescontoImpostoHist" )
                    Me._clause.AddJoinCondition(condition)
                End If  
                Return condition
            End Get
            End Property

            Public ReadOnly Property TipoImposto_vdih() As JoinCondition
            Get
                Dim condition As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoImposto_vdih) Then
                    condition = Me._clause.JoinConditions(ColumnNames.TipoImposto_vdih)
                Else
                    condition = New JoinCondition(ColumnNames.TipoImposto_vdih, Parameters.TipoImposto_vdih, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "VendaDescontoImpostoHist" )
                    Me._clause.AddJoinCondition(condition)
                End If  
                Return condition
            End Get
            End Property


            ''' <summary>
            ''' The JoinParameter shared with the query's join list. Conditions added here are
            ''' visible to every wrapper of the same join.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
        
        ''' <summary>
        ''' Per-wrapper cache slots. Nothing means this wrapper has not yet read that column's
        ''' condition since creation or ClearJoinConditions.
        ''' </summary>
        Private _Empresa_vdih_J As JoinCondition = Nothing
        Private _Obra_vdih_J As JoinCondition = Nothing
        Private _NumVend_vdih_J As JoinCondition = Nothing
        Private _NumParc_vdih_J As JoinCondition = Nothing
        Private _TipoParc_vdih_J As JoinCondition = Nothing
        Private _NumParcGer_vdih_J As JoinCondition = Nothing
        Private _NumVhist_vdih_J As JoinCondition = Nothing
        Private _CodDescCon_vdih_J As JoinCondition = Nothing
        Private _ValBase_vdih_J As JoinCondition = Nothing
        Private _PorcImposto_vdih_J As JoinCondition = Nothing
        Private _ValImposto_vdih_J As JoinCondition = Nothing
        Private _CAP_vdih_J As JoinCondition = Nothing
        Private _HistLanc_vdih_J As JoinCondition = Nothing
        Private _Num_vdih_J As JoinCondition = Nothing
        Private _TipoImposto_vdih_J As JoinCondition = Nothing

        ''' <summary>
        ''' Set once in the constructor. Every member of JoinClause reads and changes the join
        ''' through it.
        ''' </summary>
        Private _joinparameter as JoinParameter
        Private _tearOff as TearOffJoinParameter
    End Class
#End Region

#Region "Validação/Exceção"

    ''' <summary>
    ''' Throw with no argument rethrows the original exception with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVendaDescontoImpostoHistInfo As VendaDescontoImpostoHistInfo)
        Try
            ' ValidaDados only delegates to ValidaDadosNotNull. AddNew, Insert and Alter each call
            ' it before touching the recordset or the base class.
            ValidaDadosNotNull(objVendaDescontoImpostoHistInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_vdih  As Int64)
        
    End Sub  

    ''' <summary>
    ''' Only the three string columns are checked, and only for Nothing, so an empty string passes.
    ''' All missing names are collected before throwing. For example, with Obra_vdih and CAP_vdih
    ''' missing, the list is "Obra_vdih,CAP_vdih," including the trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVendaDescontoImpostoHistInfo As VendaDescontoImpostoHistInfo)
        ' Starts empty. Any text left after the three checks means at least one required column is
        ' Nothing.
        Dim strColunasInvalidas As String = ""
        Try

            ' If the info itself is Nothing, this line raises NullReferenceException. The catch
            ' rethrows it, so callers see that instead of ExceptionValoresInvalidos.
            If objVendaDescontoImpostoHistInfo.Obra_vdih Is Nothing Then
                strColunasInvalidas += "Obra_vdih,"
            End If
            If objVendaDescontoImpostoHistInfo.TipoParc_vdih Is Nothing Then
                strColunasInvalidas += "TipoParc_vdih,"
            End If
            If objVendaDescontoImpostoHistInfo.CAP_vdih Is Nothing Then
                strColunasInvalidas += "CAP_vdih,"
            End If
        
            If strColunasInvalidas <> "" Then
                ' A single exception names every missing column, so the caller sees all of them at
                ' once rather than one per attempt.
                Throw New ExceptionValoresInvalidos("", strColunasInvalidas)
            End If

        Catch ex As Exception
            ' The rethrow also passes ExceptionValoresInvalidos through unchanged, with the empty
            ' string as its first argument and the collected names as its second.
            Throw
        End Try
    End Sub
#End Region    

#Region "Métodos"

    ''' <summary>
    ''' Validation runs before any row is added or found. A rejected info therefore leaves the
    ''' recordset and its cursor untouched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVendaDescontoImpostoHistInfo As VendaDescontoImpostoHistInfo)
        Try

            ValidaDados(objVendaDescontoImpostoHistInfo)
            ' This acts as an upsert into the loaded recordset. An empty recordset always gets a
            ' new row. Otherwise the row with the same primary key is searched for. If the search
            ' does not end at EOF, the assignments below overwrite the row it landed on instead of
            ' adding a duplicate.
            If Me.RowCount = 0 then
                MyBase.AddNew()
            Else
                ' The search receives the whole info, so the match depends on whatever Num_vdih
                ' the caller put on it, even though this method never writes Num_vdih to the row.
                MyBase.FindByPrimaryKey(objVendaDescontoImpostoHistInfo)
                ' EOF after the search means no loaded row has this key, so a new row is started.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If
            ' Num_vdih is never copied from the info. It is the identity column, and the database
            ' assigns it on insert.
            Me.Empresa_vdih = objVendaDescontoImpostoHistInfo.Empresa_vdih
            ' From here on, every assignment goes to the current row, whether it was just added or
            ' found by key.
            Me.Obra_vdih = objVendaDescontoImpostoHistInfo.Obra_vdih
            Me.NumVend_vdih = objVendaDescontoImpostoHistInfo.NumVend_vdih
            Me.NumParc_vdih = objVendaDescontoImpostoHistInfo.NumParc_vdih
            Me.TipoParc_vdih = objVendaDescontoImpostoHistInfo.TipoParc_vdih
            Me.NumParcGer_vdih = objVendaDescontoImpostoHistInfo.NumParcGer_vdih
            Me.NumVhist_vdih = objVendaDescontoImpostoHistInfo.NumVhist_vdih
            ' Only CodDescCon_vdih and HistLanc_vdih are carried over as NULL. Obra_vdih,
            ' TipoParc_vdih and CAP_vdih were already checked against Nothing by ValidaDados. The
            ' numeric fields are value types and are always copied.
            If objVendaDescontoImpostoHistInfo.IsColumnNull(objVendaDescontoImpostoHistInfo.ColumnNames().CodDescCon_vdih) Then
                Me.SetColumnNull(objVendaDescontoImpostoHistInfo.ColumnNames().CodDescCon_vdih)
            Else
                Me.CodDescCon_vdih = objVendaDescontoImpostoHistInfo.CodDescCon_vdih
            End If
            Me.ValBase_vdih = objVendaDescontoImpostoHistInfo.ValBase_vdih
            Me.PorcImposto_vdih = objVendaDescontoImpostoHistInfo.PorcImposto_vdih
            Me.ValImposto_vdih = objVendaDescontoImpostoHistInfo.ValImposto_vdih
            Me.CAP_vdih = objVendaDescontoImpostoHistInfo.CAP_vdih
            If objVendaDescontoImpostoHistInfo.IsColumnNull(objVendaDescontoImpostoHistInfo.ColumnNames().HistLanc_vdih) Then
                Me.SetColumnNull(objVendaDescontoImpostoHistInfo.ColumnNames().HistLanc_vdih)
            Else
                Me.HistLanc_vdih = objVendaDescontoImpostoHistInfo.HistLanc_vdih
            End If
            ' No assignment of Num_vdih follows. A row added by this method gets no key value from
            ' this method.
            Me.TipoImposto_vdih = objVendaDescontoImpostoHistInfo.TipoImposto_vdih
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Validation runs before anything reaches the database, so a Nothing Obra_vdih, TipoParc_vdih
    ''' or CAP_vdih stops the insert.
    ''' </summary>
    Public Function Insert(ByVal objVendaDescontoImpostoHistInfo As VendaDescontoImpostoHistInfo) As Integer
        Try

            ValidaDados(objVendaDescontoImpostoHistInfo)
            
            ' The info goes straight to the base class. This method does not add, find or
            ' reposition rows in the loaded recordset.
            MyBase.Insert(objVendaDescontoImpostoHistInfo)
            ' CInt narrows the Int64 key. A Num_vdih above 2,147,483,647 raises OverflowException
            ' here, after MyBase.Insert has already run. The value returned is whatever Num_vdih
            ' holds on the info object once MyBase.Insert returns.
            Return CInt(objVendaDescontoImpostoHistInfo.Num_vdih)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The same three text columns must be non-Nothing for an update as for an insert, because
    ''' Alter runs the same ValidaDados.
    ''' </summary>
    Public Sub Alter(ByVal objVendaDescontoImpostoHistInfo As VendaDescontoImpostoHistInfo)
        Try
            ValidaDados(objVendaDescontoImpostoHistInfo)
            
            ' Reached only after validation succeeds. A Nothing required column stops the update
            ' before the base class is called.
            MyBase.Alter(objVendaDescontoImpostoHistInfo)
        
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal Num_vdih  As Int64)
        Try
            ' ValidaDELETE runs here and again in the Info overload, so the key reaches it twice
            ' on this path.
            ValidaDELETE(Num_vdih)
            ' Only Num_vdih is set on this info, and the delete command binds only that key
            ' parameter.
            Dim objVendaDescontoImpostoHistInfo As New VendaDescontoImpostoHistInfo()
            objVendaDescontoImpostoHistInfo.Num_vdih = Num_vdih 
            ' This resolves to the Info overload below, which deletes in the database and then
            ' removes the matching loaded row.
            Me.Delete(objVendaDescontoImpostoHistInfo)            
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objVendaDescontoImpostoHistInfo As VendaDescontoImpostoHistInfo)
        Dim objVendaDescontoImpostoHist As New VendaDescontoImpostoHist()
        Try
            ' The Info overload uses only Num_vdih from the info. Other fields on it do not affect
            ' which row is deleted.
            ValidaDELETE(objVendaDescontoImpostoHistInfo.Num_vdih)
 
            ' The database row is deleted first. The remaining steps only bring the loaded
            ' recordset in line so that the removed row no longer appears in memory.
            MyBase.Delete(objVendaDescontoImpostoHistInfo)
            ' With no rows loaded there is nothing to remove locally, and only the database delete
            ' takes place.
            If Me.RowCount <> 0 then 
                ' FindByPrimaryKey moves the cursor, so the position and filter are saved here.
                ' RestaurarPosicaoFiltro puts them back after the local removal.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info carrying only Num_vdih, so the search matches on the key alone.
                Dim searchInfo As New VendaDescontoImpostoHistInfo()
                searchInfo.Num_vdih = objVendaDescontoImpostoHistInfo.Num_vdih
                ' Searching with a key-only info keeps other values on the caller's info out of
                ' the match.
                MyBase.FindByPrimaryKey(searchInfo)
                ' EOF means the deleted key was not among the loaded rows, and the recordset is
                ' left as it was.
                If DefaultView.EOF = False Then
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' AcceptChanges is limited to the current row, so pending changes on other
                    ' loaded rows are not affected.
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If 
                ' Paired with ArmazenarPosicaoEFiltro inside the same RowCount check. Because the
                ' restore is not in a Finally, an exception between the two leaves the cursor
                ' where FindByPrimaryKey put it.
                Me.RestaurarPosicaoFiltro()
            End If 

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row only, so the caller must position the cursor first, for example with
    ''' Item or LoadByPrimaryKey.
    ''' </summary>
    Public Function GetInfoData() As VendaDescontoImpostoHistInfo
        Dim objVendaDescontoImpostoHistInfo as VendaDescontoImpostoHistInfo = New VendaDescontoImpostoHistInfo()
        ' This condition is false when BOF or EOF is true, which means the recordset has no
        ' current row. In that case an info with default values is returned.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
            objVendaDescontoImpostoHistInfo.Empresa_vdih = Me.Empresa_vdih
            objVendaDescontoImpostoHistInfo.Obra_vdih = Me.Obra_vdih
            objVendaDescontoImpostoHistInfo.NumVend_vdih = Me.NumVend_vdih
            objVendaDescontoImpostoHistInfo.NumParc_vdih = Me.NumParc_vdih
            objVendaDescontoImpostoHistInfo.TipoParc_vdih = Me.TipoParc_vdih
            objVendaDescontoImpostoHistInfo.NumParcGer_vdih = Me.NumParcGer_vdih
            objVendaDescontoImpostoHistInfo.NumVhist_vdih = Me.NumVhist_vdih
            ' A NULL CodDescCon_vdih is not read through the typed getter. The info keeps its
            ' default value for this field. The same applies to HistLanc_vdih below.
            If Not Me.IsColumnNull("CodDescCon_vdih") Then
                objVendaDescontoImpostoHistInfo.CodDescCon_vdih = Me.CodDescCon_vdih
            End If
            objVendaDescontoImpostoHistInfo.ValBase_vdih = Me.ValBase_vdih
            objVendaDescontoImpostoHistInfo.PorcImposto_vdih = Me.PorcImposto_vdih
            objVendaDescontoImpostoHistInfo.ValImposto_vdih = Me.ValImposto_vdih
            ' CAP_vdih is read without a NULL check, unlike CodDescCon_vdih and HistLanc_vdih. A
            ' NULL here goes through the typed getter.
            objVendaDescontoImpostoHistInfo.CAP_vdih = Me.CAP_vdih
            If Not Me.IsColumnNull("HistLanc_vdih") Then
                objVendaDescontoImpostoHistInfo.HistLanc_vdih = Me.HistLanc_vdih
            End If
            ' Num_vdih is copied out even though AddNew never copies it in. An info from
            ' GetInfoData therefore carries the key that Delete and FindByPrimaryKey match on.
            objVendaDescontoImpostoHistInfo.Num_vdih = Me.Num_vdih
            objVendaDescontoImpostoHistInfo.TipoImposto_vdih = Me.TipoImposto_vdih
        End If
        Return objVendaDescontoImpostoHistInfo
    End Function

#End Region

#Region "Implements"
#Region "ColumnNamesCOM - DEPRECADO"
    ''' <summary>
    ''' Filled on the first ColumnNamesCOM call and then kept for the entity's lifetime.
    ''' </summary>
    Private avd As VendaDescontoImpostoHistColumnNames

    ''' <summary>
    ''' The column-name object is created on the first call and reused afterwards.
    ''' </summary>
    Public function ColumnNamesCOM() as VendaDescontoImpostoHistColumnNames
        ' Lazy creation means the instance is built only if a caller asks for it, and every later
        ' call gets the same object.
        if avd Is Nothing then
            avd = New VendaDescontoImpostoHistColumnNames()
        End if
        return avd
    End function

    ''' <summary>
    ''' A COM-visible mirror of ColumnNames. Each property returns the matching constant.
    ''' </summary>
    <ComClass()> _
    public class VendaDescontoImpostoHistColumnNames

        ''' <summary>
        ''' Each property returns the matching ColumnNames constant. A renamed column changes here
        ''' automatically as long as the constant changes.
        ''' </summary>
        Public ReadOnly Property Empresa_vdih() As String
            Get
                Return ColumnNames.Empresa_vdih
            End Get
        End Property

        Public ReadOnly Property Obra_vdih() As String
            Get
                Return ColumnNames.Obra_vdih
            End Get
        End Property

        Public ReadOnly Property NumVend_vdih() As String
            Get
                Return ColumnNames.NumVend_vdih
            End Get
        End Property

        Public ReadOnly Property NumParc_vdih() As String
            Get
                Return ColumnNames.NumParc_vdih
            End Get
        End Property

        Public ReadOnly Property TipoParc_vdih() As String
            Get
                Return ColumnNames.TipoParc_vdih
            End Get
        End Property

        Public ReadOnly Property NumParcGer_vdih() As String
            Get
                Return ColumnNames.NumParcGer_vdih
            End Get
        End Property

        Public ReadOnly Property NumVhist_vdih() As String
            Get
                Return ColumnNames.NumVhist_vdih
            End Get
        End Property

        Public ReadOnly Property CodDescCon_vdih() As String
            Get
                Return ColumnNames.CodDescCon_vdih
            End Get
        End Property

        Public ReadOnly Property ValBase_vdih() As String
            Get
                Return ColumnNames.ValBase_vdih
            End Get
        End Property

        Public ReadOnly Property PorcImposto_vdih() As String
            Get
                Return ColumnNames.PorcImposto_vdih
            End Get
        End Property

        Public ReadOnly Property ValImposto_vdih() As String
            Get
                Return ColumnNames.ValImposto_vdih
            End Get
        End Property

        Public ReadOnly Property CAP_vdih() As String
            Get
                Return ColumnNames.CAP_vdih
            End Get
        End Property

        Public ReadOnly Property HistLanc_vdih() As String
            Get
                Return ColumnNames.HistLanc_vdih
            End Get
        End Property

        Public ReadOnly Property Num_vdih() As String
            Get
                Return ColumnNames.Num_vdih
            End Get
        End Property

        Public ReadOnly Property TipoImposto_vdih() As String
            Get
                Return ColumnNames.TipoImposto_vdih
            End Get
        End Property


    End class
#End Region

    ''' <summary>
    ''' These constants equal the table's column names. The where, aggregate and join builders use
    ''' them as column names and dictionary keys, so they must stay equal to the Parameters names
    ''' without the "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public class ColumnNames
        
        ''' <summary>
        ''' Empresa_vdih is used as a dictionary key by the join tear-off, so changing this text
        ''' would stop lookups from finding conditions created under the old name.
        ''' </summary>
        Public Const Empresa_vdih As String = "Empresa_vdih"
        Public Const Obra_vdih As String = "Obra_vdih"
        Public Const NumVend_vdih As String = "NumVend_vdih"
        Public Const NumParc_vdih As String = "NumParc_vdih"
        Public Const TipoParc_vdih As String = "TipoParc_vdih"
        Public Const NumParcGer_vdih As String = "NumParcGer_vdih"
        Public Const NumVhist_vdih As String = "NumVhist_vdih"
        Public Const CodDescCon_vdih As String = "CodDescCon_vdih"
        Public Const ValBase_vdih As String = "ValBase_vdih"
        Public Const PorcImposto_vdih As String = "PorcImposto_vdih"
        Public Const ValImposto_vdih As String = "ValImposto_vdih"
        Public Const CAP_vdih As String = "CAP_vdih"
        Public Const HistLanc_vdih As String = "HistLanc_vdih"
        ''' <summary>
        ''' Must equal the names in GetPrimaryKeyFields and GetIdentityField, both of which are
        ''' written as the literal "Num_vdih" rather than through this constant.
        ''' </summary>
        Public Const Num_vdih As String = "Num_vdih"
        Public Const TipoImposto_vdih As String = "TipoImposto_vdih"

    End class
#End Region	

End Class
