' Maps rows of the TipoVenc table to typed properties over a recordset kept by the SqlClientEntity
' base, and builds the SQL text used to load, insert, update and delete those rows. Reads and
' writes go through the base Get and Set helpers, each given a per-column Field slot and the
' column name, while the s_ properties add a string form in which an empty string stands for
' database NULL. The Where, Aggregate and Joins members are created on first use and register
' conditions on the base Query object; the where and aggregate resets must clear their cached
' parameters and the Query's list together. The TipoVencInfo methods at the end check required
' columns and copy values between a plain info object and the current row, carrying NULL over only
' for TipoCont_tv and Anexos_Tv.
Imports System.Collections.Specialized
Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Base entity for the TipoVenc table. Every query and command built here names Me.QuerySource,
''' which the constructor sets.
''' </summary>
Public MustInherit Class _TipoVenc
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New() 
		' QuerySource must be set before any load or command is built, because LoadAll,
		' LoadByPrimaryKey, the insert and delete texts and each registered where condition all
		' read it.
		Me.QuerySource = "TipoVenc"
	End Sub

	''' <summary>
	''' Adds a blank row through the base. The AddNew overload that takes a TipoVencInfo calls
	''' MyBase.AddNew directly, so it does not pass through this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	
	''' <summary>
	''' Loads every row of the table with no parameters. paramList stays Nothing because the text
	''' has no placeholders, and the Boolean returned is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim paramList As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
	End Function

	
	''' <summary>
	''' Loads the row whose Cod_tv equals the argument. The key value goes into the parameter list,
	''' the declaration text from CriaDeclaracaoParametros comes first, then the SELECT, and the
	''' primary-key condition from the base class is appended last.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal cod_tv As String) As Boolean

		Dim paramList As ListDictionary = New ListDictionary
		Dim strWhereClause As String = ""

        ' The key is declared through Parameters.Cod_tv, a VarChar of size 5, so the value passed
        ' should fit that width.
        paramList.Add(_TipoVenc.Parameters.Cod_tv, cod_tv)

        Dim dynamicParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

		' strWhereClause is still empty at this point, so this text ends with WHERE; the key
		' condition is supplied by the concatenation inside the LoadFromSql call.
		dynamicParameters += " SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhereClause
		' The condition comes from the base class; GetPrimaryKeyFields below lists Cod_tv as the
		' single key column.
		strWhereClause = MyBase.GetWherePrimaryKey()

		' With QuerySource set to TipoVenc the final text is the declaration part, then SELECT *
		' FROM [TipoVenc] WHERE, then the key condition, run as adCmdText with the one parameter.
		Return MyBase.LoadFromSql(dynamicParameters + strWhereClause, paramList, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Created on the first call to ColumnNamesCOM and reused for every later call on this entity.
	''' </summary>
	Private atc As TipoVencColumnNames

	''' <summary>
	''' Gives COM callers the column names, because the ColumnNames constants are marked not visible
	''' to COM. Both return the same strings.
	''' </summary>
	Public Function ColumnNamesCOM() As TipoVencColumnNames
		If atc Is Nothing Then
			atc = New TipoVencColumnNames()
		End If
		Return atc
	End Function

	''' <summary>
	''' Instance properties rather than constants so the names can be read through COM. Each returns
	''' the exact column spelling, including the capital T in Anexos_Tv.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class TipoVencColumnNames

		Public ReadOnly Property Cod_tv() As String
			Get
				Return "Cod_tv"
			End Get
		End Property
		Public ReadOnly Property Descr_tv() As String
			Get
				Return "Descr_tv"
			End Get
		End Property
		Public ReadOnly Property Freq_tv() As String
			Get
				Return "Freq_tv"
			End Get
		End Property
		Public ReadOnly Property Fixo_tv() As String
			Get
				Return "Fixo_tv"
			End Get
		End Property
		Public ReadOnly Property Dia_tv() As String
			Get
				Return "Dia_tv"
			End Get
		End Property
		Public ReadOnly Property Interv_tv() As String
			Get
				Return "Interv_tv"
			End Get
		End Property
		Public ReadOnly Property TipoInt_tv() As String
			Get
				Return "TipoInt_tv"
			End Get
		End Property
		Public ReadOnly Property TipoCont_tv() As String
			Get
				Return "TipoCont_tv"
			End Get
		End Property
		Public ReadOnly Property Inicio_tv() As String
			Get
				Return "Inicio_tv"
			End Get
		End Property
		Public ReadOnly Property Util_tv() As String
			Get
				Return "Util_tv"
			End Get
		End Property
		Public ReadOnly Property AtInat_tv() As String
			Get
				Return "AtInat_tv"
			End Get
		End Property
		Public ReadOnly Property Anexos_Tv() As String
			Get
				Return "Anexos_Tv"
			End Get
		End Property
		Public ReadOnly Property AntProrr_tv() As String
			Get
				Return "AntProrr_tv"
			End Get
		End Property

	End Class

	''' <summary>
	''' Compile-time column names used by the where, aggregate and null checks in this class. Each
	''' must match the table column and the parameter name with its @ removed, since
	''' GetInsertCommand builds column names from the parameter names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
        Public Const Cod_tv As String = "Cod_tv"
        Public Const Descr_tv As String = "Descr_tv"
        Public Const Freq_tv As String = "Freq_tv"
        Public Const Fixo_tv As String = "Fixo_tv"
        Public Const Dia_tv As String = "Dia_tv"
        Public Const Interv_tv As String = "Interv_tv"
        Public Const TipoInt_tv As String = "TipoInt_tv"
        Public Const TipoCont_tv As String = "TipoCont_tv"
        Public Const Inicio_tv As String = "Inicio_tv"
        Public Const Util_tv As String = "Util_tv"
        Public Const AtInat_tv As String = "AtInat_tv"
        Public Const Anexos_Tv As String = "Anexos_Tv"
        Public Const AntProrr_tv As String = "AntProrr_tv"
	End Class

	
	''' <summary>
	''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot to GetField
	''' together with the column name on every read and write.
	''' </summary>
	Private Class MyFields
        Private _Cod_tv As UAUADODB.Field
        Private _Descr_tv As UAUADODB.Field
        Private _Freq_tv As UAUADODB.Field
        Private _Fixo_tv As UAUADODB.Field
        Private _Dia_tv As UAUADODB.Field
        Private _Interv_tv As UAUADODB.Field
        Private _TipoInt_tv As UAUADODB.Field
        Private _TipoCont_tv As UAUADODB.Field
        Private _Inicio_tv As UAUADODB.Field
        Private _Util_tv As UAUADODB.Field
        Private _AtInat_tv As UAUADODB.Field
        Private _Anexos_Tv As UAUADODB.Field
        Private _AntProrr_tv As UAUADODB.Field

        Public Property Cod_tv() As UAUADODB.Field
            Get
                Return Me._Cod_tv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Cod_tv = value
            End Set
        End Property
        Public Property Descr_tv() As UAUADODB.Field
            Get
                Return Me._Descr_tv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Descr_tv = value
            End Set
        End Property
        Public Property Freq_tv() As UAUADODB.Field
            Get
                Return Me._Freq_tv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Freq_tv = value
            End Set
        End Property
        Public Property Fixo_tv() As UAUADODB.Field
            Get
                Return Me._Fixo_tv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Fixo_tv = value
            End Set
        End Property
        Public Property Dia_tv() As UAUADODB.Field
            Get
                Return Me._Dia_tv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Dia_tv = value
            End Set
        End Property
        Public Property Interv_tv() As UAUADODB.Field
            Get
                Return Me._Interv_tv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Interv_tv = value
            End Set
        End Property
        Public Property TipoInt_tv() As UAUADODB.Field
            Get
                Return Me._TipoInt_tv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._TipoInt_tv = value
            End Set
        End Property
        Public Property TipoCont_tv() As UAUADODB.Field
            Get
                Return Me._TipoCont_tv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._TipoCont_tv = value
            End Set
        End Property
        Public Property Inicio_tv() As UAUADODB.Field
            Get
                Return Me._Inicio_tv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Inicio_tv = value
            End Set
        End Property
        Public Property Util_tv() As UAUADODB.Field
            Get
                Return Me._Util_tv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Util_tv = value
            End Set
        End Property
        Public Property AtInat_tv() As UAUADODB.Field
            Get
                Return Me._AtInat_tv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._AtInat_tv = value
            End Set
        End Property
        Public Property Anexos_Tv() As UAUADODB.Field
            Get
                Return Me._Anexos_Tv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Anexos_Tv = value
            End Set
        End Property
        Public Property AntProrr_tv() As UAUADODB.Field
            Get
                Return Me._AntProrr_tv
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._AntProrr_tv = value
            End Set
        End Property

	End Class

	
	''' <summary>
	''' One MyFields per entity, shared by the typed properties and the s_ string properties.
	''' </summary>
	Private fields As New MyFields


	''' <summary>
	''' Typed access to the current row. Each property hands its Field slot and column name to
	''' GetField and converts through the base helper for the column type: String, Byte or Short.
	''' </summary>
	Public Overridable Property Cod_tv As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cod_tv, "Cod_tv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Cod_tv, "Cod_tv"), value)
		End Set
	End Property
	''' <summary>
	''' Descr_tv is a VarChar of size 50 in Parameters, and ValidaDadosNotNull rejects an info whose
	''' Descr_tv is Nothing.
	''' </summary>
	Public Overridable Property Descr_tv As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_tv, "Descr_tv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Descr_tv, "Descr_tv"), value)
		End Set
	End Property
	''' <summary>
	''' Byte matches the TinyInt parameter type, so the stored value ranges from 0 to 255.
	''' </summary>
	Public Overridable Property Freq_tv As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Freq_tv, "Freq_tv"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Freq_tv, "Freq_tv"), value)
		End Set
	End Property
	Public Overridable Property Fixo_tv As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Fixo_tv, "Fixo_tv"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Fixo_tv, "Fixo_tv"), value)
		End Set
	End Property
	Public Overridable Property Dia_tv As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Dia_tv, "Dia_tv"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Dia_tv, "Dia_tv"), value)
		End Set
	End Property
	''' <summary>
	''' Short matches the SmallInt parameter, the only 16-bit numeric column in this table.
	''' </summary>
	Public Overridable Property Interv_tv As Short 
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Interv_tv, "Interv_tv"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Interv_tv, "Interv_tv"), value)
		End Set
	End Property
	''' <summary>
	''' Declared as VarChar of size 1 in Parameters, so the stored code is one character. It is one
	''' of the three columns ValidaDadosNotNull requires.
	''' </summary>
	Public Overridable Property TipoInt_tv As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TipoInt_tv, "TipoInt_tv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.TipoInt_tv, "TipoInt_tv"), value)
		End Set
	End Property
	''' <summary>
	''' Also a one-character VarChar, but unlike TipoInt_tv it may be NULL; AddNew and GetInfoData
	''' check IsColumnNull before copying it.
	''' </summary>
	Public Overridable Property TipoCont_tv As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TipoCont_tv, "TipoCont_tv"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.TipoCont_tv, "TipoCont_tv"), value)
		End Set
	End Property
	Public Overridable Property Inicio_tv As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Inicio_tv, "Inicio_tv"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Inicio_tv, "Inicio_tv"), value)
		End Set
	End Property
	Public Overridable Property Util_tv As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Util_tv, "Util_tv"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Util_tv, "Util_tv"), value)
		End Set
	End Property
	Public Overridable Property AtInat_tv As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtInat_tv, "AtInat_tv"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.AtInat_tv, "AtInat_tv"), value)
		End Set
	End Property
	''' <summary>
	''' Second column whose NULL is carried over by AddNew and GetInfoData; the other Byte columns
	''' are copied directly.
	''' </summary>
	Public Overridable Property Anexos_Tv As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Tv, "Anexos_Tv"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Anexos_Tv, "Anexos_Tv"), value)
		End Set
	End Property
	Public Overridable Property AntProrr_tv As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AntProrr_tv, "AntProrr_tv"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.AntProrr_tv, "AntProrr_tv"), value)
		End Set
	End Property

#Region "String Properties"


	''' <summary>
	''' Empty string and NULL share one form here. The getter returns String.Empty for a NULL
	''' column, and assigning String.Empty writes NULL instead of an empty value, so an empty Cod_tv
	''' cannot be stored through this property.
	''' </summary>
	Public Overridable Property s_Cod_tv As String 
		Get
			If MyBase.IsColumnNull("Cod_tv") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Cod_tv, "Cod_tv"))
		End Get
		Set
			' Any non-empty text is converted by SetStringAsString and then stored through the
			' typed Cod_tv property, so it goes through the same GetField path.
			If String.Empty = value Then
				MyBase.SetColumnNull("Cod_tv")
			Else
				Me.Cod_tv = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Descr_tv As String 
		Get
			If MyBase.IsColumnNull("Descr_tv") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_tv, "Descr_tv"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Descr_tv")
			Else
				Me.Descr_tv = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Example: assigning "12" stores 12 through SetByteAsString and Freq_tv; assigning "" sets
	''' Freq_tv to NULL; reading a NULL Freq_tv yields "" instead of a number.
	''' </summary>
	Public Overridable Property s_Freq_tv As String 
		Get
			If MyBase.IsColumnNull("Freq_tv") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Freq_tv, "Freq_tv"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Freq_tv")
			Else
				Me.Freq_tv = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Fixo_tv As String 
		Get
			If MyBase.IsColumnNull("Fixo_tv") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Fixo_tv, "Fixo_tv"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Fixo_tv")
			Else
				Me.Fixo_tv = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Dia_tv As String 
		Get
			If MyBase.IsColumnNull("Dia_tv") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Dia_tv, "Dia_tv"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Dia_tv")
			Else
				Me.Dia_tv = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same pattern as the Byte columns, using GetShortAsString and SetShortAsString for the
	''' SmallInt column.
	''' </summary>
	Public Overridable Property s_Interv_tv As String 
		Get
			If MyBase.IsColumnNull("Interv_tv") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Interv_tv, "Interv_tv"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Interv_tv")
			Else
				Me.Interv_tv = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_TipoInt_tv As String 
		Get
			If MyBase.IsColumnNull("TipoInt_tv") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoInt_tv, "TipoInt_tv"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoInt_tv")
			Else
				Me.TipoInt_tv = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' TipoCont_tv may be NULL, so this property is the string route to clear it: assigning ""
	''' calls SetColumnNull.
	''' </summary>
	Public Overridable Property s_TipoCont_tv As String 
		Get
			If MyBase.IsColumnNull("TipoCont_tv") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoCont_tv, "TipoCont_tv"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoCont_tv")
			Else
				Me.TipoCont_tv = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Inicio_tv As String 
		Get
			If MyBase.IsColumnNull("Inicio_tv") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Inicio_tv, "Inicio_tv"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Inicio_tv")
			Else
				Me.Inicio_tv = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Util_tv As String 
		Get
			If MyBase.IsColumnNull("Util_tv") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Util_tv, "Util_tv"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Util_tv")
			Else
				Me.Util_tv = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_AtInat_tv As String 
		Get
			If MyBase.IsColumnNull("AtInat_tv") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_tv, "AtInat_tv"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("AtInat_tv")
			Else
				Me.AtInat_tv = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Anexos_Tv As String 
		Get
			If MyBase.IsColumnNull("Anexos_Tv") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Tv, "Anexos_Tv"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Anexos_Tv")
			Else
				Me.Anexos_Tv = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_AntProrr_tv As String 
		Get
			If MyBase.IsColumnNull("AntProrr_tv") Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.AntProrr_tv, "AntProrr_tv"))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("AntProrr_tv")
			Else
				Me.AntProrr_tv = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on the entity's Query. The first read of a column property
    ''' registers one WhereParameter; later reads return the same object, so repeated access does
    ''' not add a second condition on that column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first use and kept for the life of this clause; the cached column properties
		''' reach it through this property.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = new TearOffWhereParameter(Me)
				End If

				Return Me._tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, each read here creates and registers a
		''' fresh WhereParameter, so two reads of the same property add two conditions on the same
		''' column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Pairs the column name with its typed parameter and Equal as the starting operand,
			''' and registers it under the entity's QuerySource so the condition belongs to this
			''' table.
			''' </summary>
			Public ReadOnly Property Cod_tv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_tv, Parameters.Cod_tv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_tv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_tv, Parameters.Descr_tv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Freq_tv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Freq_tv, Parameters.Freq_tv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fixo_tv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Fixo_tv, Parameters.Fixo_tv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dia_tv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Dia_tv, Parameters.Dia_tv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Interv_tv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Interv_tv, Parameters.Interv_tv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoInt_tv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoInt_tv, Parameters.TipoInt_tv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCont_tv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCont_tv, Parameters.TipoCont_tv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Inicio_tv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Inicio_tv, Parameters.Inicio_tv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Util_tv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Util_tv, Parameters.Util_tv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_tv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_tv, Parameters.AtInat_tv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Tv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Tv, Parameters.Anexos_Tv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AntProrr_tv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AntProrr_tv, Parameters.AntProrr_tv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the entity's Query and QuerySource when registering
			''' conditions.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Cached per column; only WhereClauseReset sets it back to Nothing, after which the next
		''' read registers a new condition.
		''' </summary>
		Public ReadOnly Property Cod_tv() As WhereParameter 
			Get
				If Me._Cod_tv_W Is Nothing Then
					Me._Cod_tv_W = TearOff.Cod_tv
				End If
				Return Me._Cod_tv_W
			End Get
		End Property

		Public ReadOnly Property Descr_tv() As WhereParameter 
			Get
				If Me._Descr_tv_W Is Nothing Then
					Me._Descr_tv_W = TearOff.Descr_tv
				End If
				Return Me._Descr_tv_W
			End Get
		End Property

		Public ReadOnly Property Freq_tv() As WhereParameter 
			Get
				If Me._Freq_tv_W Is Nothing Then
					Me._Freq_tv_W = TearOff.Freq_tv
				End If
				Return Me._Freq_tv_W
			End Get
		End Property

		Public ReadOnly Property Fixo_tv() As WhereParameter 
			Get
				If Me._Fixo_tv_W Is Nothing Then
					Me._Fixo_tv_W = TearOff.Fixo_tv
				End If
				Return Me._Fixo_tv_W
			End Get
		End Property

		Public ReadOnly Property Dia_tv() As WhereParameter 
			Get
				If Me._Dia_tv_W Is Nothing Then
					Me._Dia_tv_W = TearOff.Dia_tv
				End If
				Return Me._Dia_tv_W
			End Get
		End Property

		Public ReadOnly Property Interv_tv() As WhereParameter 
			Get
				If Me._Interv_tv_W Is Nothing Then
					Me._Interv_tv_W = TearOff.Interv_tv
				End If
				Return Me._Interv_tv_W
			End Get
		End Property

		Public ReadOnly Property TipoInt_tv() As WhereParameter 
			Get
				If Me._TipoInt_tv_W Is Nothing Then
					Me._TipoInt_tv_W = TearOff.TipoInt_tv
				End If
				Return Me._TipoInt_tv_W
			End Get
		End Property

		Public ReadOnly Property TipoCont_tv() As WhereParameter 
			Get
				If Me._TipoCont_tv_W Is Nothing Then
					Me._TipoCont_tv_W = TearOff.TipoCont_tv
				End If
				Return Me._TipoCont_tv_W
			End Get
		End Property

		Public ReadOnly Property Inicio_tv() As WhereParameter 
			Get
				If Me._Inicio_tv_W Is Nothing Then
					Me._Inicio_tv_W = TearOff.Inicio_tv
				End If
				Return Me._Inicio_tv_W
			End Get
		End Property

		Public ReadOnly Property Util_tv() As WhereParameter 
			Get
				If Me._Util_tv_W Is Nothing Then
					Me._Util_tv_W = TearOff.Util_tv
				End If
				Return Me._Util_tv_W
			End Get
		End Property

		Public ReadOnly Property AtInat_tv() As WhereParameter 
			Get
				If Me._AtInat_tv_W Is Nothing Then
					Me._AtInat_tv_W = TearOff.AtInat_tv
				End If
				Return Me._AtInat_tv_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Tv() As WhereParameter 
			Get
				If Me._Anexos_Tv_W Is Nothing Then
					Me._Anexos_Tv_W = TearOff.Anexos_Tv
				End If
				Return Me._Anexos_Tv_W
			End Get
		End Property

		Public ReadOnly Property AntProrr_tv() As WhereParameter 
			Get
				If Me._AntProrr_tv_W Is Nothing Then
					Me._AntProrr_tv_W = TearOff.AntProrr_tv
				End If
				Return Me._AntProrr_tv_W
			End Get
		End Property

		Private _Cod_tv_W As WhereParameter = Nothing
		Private _Descr_tv_W As WhereParameter = Nothing
		Private _Freq_tv_W As WhereParameter = Nothing
		Private _Fixo_tv_W As WhereParameter = Nothing
		Private _Dia_tv_W As WhereParameter = Nothing
		Private _Interv_tv_W As WhereParameter = Nothing
		Private _TipoInt_tv_W As WhereParameter = Nothing
		Private _TipoCont_tv_W As WhereParameter = Nothing
		Private _Inicio_tv_W As WhereParameter = Nothing
		Private _Util_tv_W As WhereParameter = Nothing
		Private _AtInat_tv_W As WhereParameter = Nothing
		Private _Anexos_Tv_W As WhereParameter = Nothing
		Private _AntProrr_tv_W As WhereParameter = Nothing

		''' <summary>
		''' The caches and the Query's where list are reset together. Clearing only the caches would
		''' let the next read register a second condition beside the old one; flushing only the
		''' Query would leave cached properties returning parameters that the next read does not
		''' register again.
		''' </summary>
		Public Sub WhereClauseReset()

		_Cod_tv_W = Nothing
		_Descr_tv_W = Nothing
		_Freq_tv_W = Nothing
		_Fixo_tv_W = Nothing
		_Dia_tv_W = Nothing
		_Interv_tv_W = Nothing
		_TipoInt_tv_W = Nothing
		_TipoCont_tv_W = Nothing
		_Inicio_tv_W = Nothing
		_Util_tv_W = Nothing
		_AtInat_tv_W = Nothing
		_Anexos_Tv_W = Nothing
		_AntProrr_tv_W = Nothing
				' Removes the registered conditions from the entity's Query after the caches are
				' cleared.
				Me._entity.Query.FlushWhereParameters()
	
		End Sub
	
		''' <summary>
		''' Entity whose Query receives the conditions and whose QuerySource names the table.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' Created on first use with this entity and kept, so its cached parameters persist across
	''' reads until WhereClauseReset runs.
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
    ''' Mirrors WhereClause for aggregate columns: cached properties register one AggregateParameter
    ''' per column on the Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first use and reused, like the where tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = new TearOffAggregateParameter(Me)
				End If

				Return Me._tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read here creates a new AggregateParameter and adds it with AddAggregateParameter;
		''' no operand is set, unlike the where tear-off.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property Cod_tv() As AggregateParameter
			Get
				' Built from the column name and the typed parameter only; the variable name where
				' is reused from the where tear-off but holds an aggregate parameter.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_tv, Parameters.Cod_tv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_tv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_tv, Parameters.Descr_tv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Freq_tv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Freq_tv, Parameters.Freq_tv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Fixo_tv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Fixo_tv, Parameters.Fixo_tv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Dia_tv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Dia_tv, Parameters.Dia_tv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Interv_tv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Interv_tv, Parameters.Interv_tv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoInt_tv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoInt_tv, Parameters.TipoInt_tv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoCont_tv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCont_tv, Parameters.TipoCont_tv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Inicio_tv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Inicio_tv, Parameters.Inicio_tv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Util_tv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Util_tv, Parameters.Util_tv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_tv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_tv, Parameters.AtInat_tv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Tv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Tv, Parameters.Anexos_Tv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AntProrr_tv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AntProrr_tv, Parameters.AntProrr_tv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers through the tear-off; later reads return the cached parameter
		''' until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Cod_tv() As AggregateParameter 
			Get
				If Me._Cod_tv_W Is Nothing Then
					Me._Cod_tv_W = TearOff.Cod_tv
				End If
				Return Me._Cod_tv_W
			End Get
		End Property

		Public ReadOnly Property Descr_tv() As AggregateParameter 
			Get
				If Me._Descr_tv_W Is Nothing Then
					Me._Descr_tv_W = TearOff.Descr_tv
				End If
				Return Me._Descr_tv_W
			End Get
		End Property

		Public ReadOnly Property Freq_tv() As AggregateParameter 
			Get
				If Me._Freq_tv_W Is Nothing Then
					Me._Freq_tv_W = TearOff.Freq_tv
				End If
				Return Me._Freq_tv_W
			End Get
		End Property

		Public ReadOnly Property Fixo_tv() As AggregateParameter 
			Get
				If Me._Fixo_tv_W Is Nothing Then
					Me._Fixo_tv_W = TearOff.Fixo_tv
				End If
				Return Me._Fixo_tv_W
			End Get
		End Property

		Public ReadOnly Property Dia_tv() As AggregateParameter 
			Get
				If Me._Dia_tv_W Is Nothing Then
					Me._Dia_tv_W = TearOff.Dia_tv
				End If
				Return Me._Dia_tv_W
			End Get
		End Property

		Public ReadOnly Property Interv_tv() As AggregateParameter 
			Get
				If Me._Interv_tv_W Is Nothing Then
					Me._Interv_tv_W = TearOff.Interv_tv
				End If
				Return Me._Interv_tv_W
			End Get
		End Property

		Public ReadOnly Property TipoInt_tv() As AggregateParameter 
			Get
				If Me._TipoInt_tv_W Is Nothing Then
					Me._TipoInt_tv_W = TearOff.TipoInt_tv
				End If
				Return Me._TipoInt_tv_W
			End Get
		End Property

		Public ReadOnly Property TipoCont_tv() As AggregateParameter 
			Get
				If Me._TipoCont_tv_W Is Nothing Then
					Me._TipoCont_tv_W = TearOff.TipoCont_tv
				End If
				Return Me._TipoCont_tv_W
			End Get
		End Property

		Public ReadOnly Property Inicio_tv() As AggregateParameter 
			Get
				If Me._Inicio_tv_W Is Nothing Then
					Me._Inicio_tv_W = TearOff.Inicio_tv
				End If
				Return Me._Inicio_tv_W
			End Get
		End Property

		Public ReadOnly Property Util_tv() As AggregateParameter 
			Get
				If Me._Util_tv_W Is Nothing Then
					Me._Util_tv_W = TearOff.Util_tv
				End If
				Return Me._Util_tv_W
			End Get
		End Property

		Public ReadOnly Property AtInat_tv() As AggregateParameter 
			Get
				If Me._AtInat_tv_W Is Nothing Then
					Me._AtInat_tv_W = TearOff.AtInat_tv
				End If
				Return Me._AtInat_tv_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Tv() As AggregateParameter 
			Get
				If Me._Anexos_Tv_W Is Nothing Then
					Me._Anexos_Tv_W = TearOff.Anexos_Tv
				End If
				Return Me._Anexos_Tv_W
			End Get
		End Property

		Public ReadOnly Property AntProrr_tv() As AggregateParameter 
			Get
				If Me._AntProrr_tv_W Is Nothing Then
					Me._AntProrr_tv_W = TearOff.AntProrr_tv
				End If
				Return Me._AntProrr_tv_W
			End Get
		End Property

		Private _Cod_tv_W As AggregateParameter = Nothing
		Private _Descr_tv_W As AggregateParameter = Nothing
		Private _Freq_tv_W As AggregateParameter = Nothing
		Private _Fixo_tv_W As AggregateParameter = Nothing
		Private _Dia_tv_W As AggregateParameter = Nothing
		Private _Interv_tv_W As AggregateParameter = Nothing
		Private _TipoInt_tv_W As AggregateParameter = Nothing
		Private _TipoCont_tv_W As AggregateParameter = Nothing
		Private _Inicio_tv_W As AggregateParameter = Nothing
		Private _Util_tv_W As AggregateParameter = Nothing
		Private _AtInat_tv_W As AggregateParameter = Nothing
		Private _Anexos_Tv_W As AggregateParameter = Nothing
		Private _AntProrr_tv_W As AggregateParameter = Nothing

		''' <summary>
		''' Same pairing as WhereClauseReset: the caches and FlushAggregateParameters must be
		''' cleared together so the next read registers exactly one parameter per column.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Cod_tv_W = Nothing
		_Descr_tv_W = Nothing
		_Freq_tv_W = Nothing
		_Fixo_tv_W = Nothing
		_Dia_tv_W = Nothing
		_Interv_tv_W = Nothing
		_TipoInt_tv_W = Nothing
		_TipoCont_tv_W = Nothing
		_Inicio_tv_W = Nothing
		_Util_tv_W = Nothing
		_AtInat_tv_W = Nothing
		_Anexos_Tv_W = Nothing
		_AntProrr_tv_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Entity whose Query collects the aggregate parameters.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

	''' <summary>
	''' Created on first use and kept per entity, like Where.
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
	''' Builds a positional INSERT. Column names come from the parameter names with the @ removed,
	''' and each gets one ? placeholder, both in the order set by CreateParameters, so values line
	''' up with columns only because both lists come from the same loop.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New Command()
		Dim strInsert As New StringBuilder
		Dim strValues As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

                For Each p As UAUADODB.Parameter In cmd.Parameters
                        ' Example: @Cod_tv then @Descr_tv give [Cod_tv],[Descr_tv], while
                        ' strValues becomes ?,? over the same two passes.
                        strInsert.Append("[" + p.Name.Replace("@", "") + "],")
                strValues.Append("?" + ",")
            Next

		' ToString(0, Length-1) drops the trailing comma from each list. This needs at least one
		' parameter, and CreateParameters appends thirteen unconditionally. The table name is
		' bracketed, as in LoadByPrimaryKey.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsert.ToString(0, strInsert.Length-1), strValues.ToString(0, strValues.Length-1))
		
		Return cmd
	End Function
	
	''' <summary>
	''' Appends all thirteen parameters and hands the collection to the base GetSQLUpdate, which
	''' produces the statement text from them.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
			
		CreateParameters(cmd)

			cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function
	
	''' <summary>
	''' Only the key parameter is appended. The text starts with the declaration built from the
	''' command, and the DELETE with the base key condition follows it.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strParams As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Cod_tv)
		
		' The declaration is built from the command after the key parameter has been appended, and
		' this assignment replaces any earlier text, so it must come before the DELETE is
		' concatenated.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
			
		Return cmd
		
	End Function
	
	''' <summary>
	''' The append order here fixes the column order of the INSERT and the parameter order given to
	''' GetSQLUpdate; adding or moving a column means changing it here.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Cod_tv) 
		cmd.Parameters.Append(Parameters.Descr_tv) 
		cmd.Parameters.Append(Parameters.Freq_tv) 
		cmd.Parameters.Append(Parameters.Fixo_tv) 
		cmd.Parameters.Append(Parameters.Dia_tv) 
		cmd.Parameters.Append(Parameters.Interv_tv) 
		cmd.Parameters.Append(Parameters.TipoInt_tv) 
		cmd.Parameters.Append(Parameters.TipoCont_tv) 
		cmd.Parameters.Append(Parameters.Inicio_tv) 
		cmd.Parameters.Append(Parameters.Util_tv) 
		cmd.Parameters.Append(Parameters.AtInat_tv) 
		cmd.Parameters.Append(Parameters.Anexos_Tv) 
		cmd.Parameters.Append(Parameters.AntProrr_tv) 			
		
	End Sub
	
	''' <summary>
	''' Returns Cod_tv as the only key column to the base class.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() as String()
		Return New String() { "Cod_tv" }
	End Function
	
	''' <summary>
	''' Moves the current row to a zero-based index using Rewind and MoveNext. Nothing is returned;
	''' callers read the row through the properties afterward.
	''' </summary>
	Public Sub [Item](ByVal Index as Integer)
		
		Dim i as Integer

		' An index at or past RowCount steps RowCount - 1 times, which moves to the last row.
		If Index >= MyBase.RowCount Then
			' Rewind first so the loop counts from the first row regardless of where the cursor
			' was.
			MyBase.[Rewind]()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' Zero and negative indexes both leave the first row current.
			MyBase.[Rewind]()
		Else
			' Example: Index 3 with 10 rows loops i from 0 to 2, three MoveNext calls, leaving the
			' row at index 3 current.
			MyBase.[Rewind]()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If

	End Sub

	''' <summary>
	''' Created once and registered with Query.SetJoins on that first access; later reads return the
	''' same proxy without registering it again.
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

	''' <summary>
	''' Holds the proxy registered with the Query; stays Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
		
    ''' <summary>
    ''' Factories for the ADODB parameters of each column. Each read calls CriaADODBAParameter
    ''' again. The names carry the @ prefix that GetInsertCommand and AddJoinCondition strip to get
    ''' column names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
		
		
		Public Shared ReadOnly Property Cod_tv As UAUADODB.Parameter
			Get
				' VarChar with size 5 bounds the key text passed to LoadByPrimaryKey and the
				' delete command.
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_tv", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property Descr_tv As UAUADODB.Parameter
			Get
				' VarChar of size 50 for the description.
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_tv", SqlDbType.VarChar, 50)
			End Get
		End Property
		
		Public Shared ReadOnly Property Freq_tv As UAUADODB.Parameter
			Get
				' Numeric types pass 0 as the size; TinyInt holds 0 to 255, matching the Byte
				' properties.
				Return UAUADODBUtil.CriaADODBAParameter("@Freq_tv", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fixo_tv As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Fixo_tv", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Dia_tv As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Dia_tv", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Interv_tv As UAUADODB.Parameter
			Get
				' SmallInt, matching the Short property Interv_tv.
				Return UAUADODBUtil.CriaADODBAParameter("@Interv_tv", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoInt_tv As UAUADODB.Parameter
			Get
				' VarChar of size 1, as is TipoCont_tv below.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoInt_tv", SqlDbType.VarChar, 1)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoCont_tv As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoCont_tv", SqlDbType.VarChar, 1)
			End Get
		End Property
		
		Public Shared ReadOnly Property Inicio_tv As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Inicio_tv", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Util_tv As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Util_tv", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property AtInat_tv As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_tv", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_Tv As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Tv", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property AntProrr_tv As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AntProrr_tv", SqlDbType.TinyInt, 0)
			End Get
		End Property

    End Class

		#Region "Joins"

    ''' <summary>
    ''' Lookup by alias over the joins list that Joins registers with the Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		''' <summary>
		''' Returns Nothing for an unknown alias, so callers must check the result. Each call wraps
		''' the stored JoinParameter in a new JoinClause, so the per-column caches of one returned
		''' clause are not shared with the next call; the tear-off still finds earlier conditions by
		''' column name.
		''' </summary>
		Default Public Overloads ReadOnly Property  Item(JoinedAlias As String) As JoinClause
			Get
				If ( Me.Contains(JoinedAlias) ) Then
					Dim join As New JoinClause( MyBase.Item(JoinedAlias) )
					Return join
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

    ''' <summary>
    ''' Edits one join's parameter: the result columns taken from the joined table, and join
    ''' conditions keyed by column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause
	
		Public Sub New(ByVal JParameter as JoinParameter)

			' The wrapped join parameter owns the conditions; this clause only caches references
			' to them.
			_joinparameter = JParameter

		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		
		''' <summary>
		''' Passes the name straight to the join parameter; no check against this table's columns is
		''' made here.
		''' </summary>
		Public Sub AddResultColumn(ColumnName as String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the parameter's conditions and every cached condition together, so a later
		''' property read creates and registers a new one instead of returning a removed object.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Cod_tv_J = Nothing
			_Descr_tv_J = Nothing
			_Freq_tv_J = Nothing
			_Fixo_tv_J = Nothing
			_Dia_tv_J = Nothing
			_Interv_tv_J = Nothing
			_TipoInt_tv_J = Nothing
			_TipoCont_tv_J = Nothing
			_Inicio_tv_J = Nothing
			_Util_tv_J = Nothing
			_AtInat_tv_J = Nothing
			_Anexos_Tv_J = Nothing
			_AntProrr_tv_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim JCondition as JoinCondition
			Dim ColumnName As String

			If FromJoinClause Is  Nothing  Then

				ColumnName = ColumnParameter.Name.Replace("@","")

			Else
				ColumnName = "["+FromJoinClause._joinparameter.JoinedAlias+"]" + "." + "["+ColumnParameter.Name.Replace("@","")+"]"

			End If
			
			' Checking the key first avoids a second condition on the same column expression.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				JCondition = _joinparameter.JoinConditions(ColumnName)
			Else
				JCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(JCondition)
			End If 
				
			Return JCondition
		End Function

		''' <summary>
		''' Cached per JoinClause instance; ClearJoinConditions resets it, and the tear-off reuses a
		''' stored condition if one exists under Cod_tv.
		''' </summary>
		Public ReadOnly Property Cod_tv() As Talledex.UAU.DAL.JoinCondition 
			Get
				If Me._Cod_tv_J Is Nothing Then
					Me._Cod_tv_J = TearOff.Cod_tv
				End If
				Return Me._Cod_tv_J
			End Get
		End Property

		Public ReadOnly Property Descr_tv() As Talledex.UAU.DAL.JoinCondition 
			Get
				If Me._Descr_tv_J Is Nothing Then
					Me._Descr_tv_J = TearOff.Descr_tv
				End If
				Return Me._Descr_tv_J
			End Get
		End Property

		Public ReadOnly Property Freq_tv() As Talledex.UAU.DAL.JoinCondition 
			Get
				If Me._Freq_tv_J Is Nothing Then
					Me._Freq_tv_J = TearOff.Freq_tv
				End If
				Return Me._Freq_tv_J
			End Get
		End Property

		Public ReadOnly Property Fixo_tv() As Talledex.UAU.DAL.JoinCondition 
			Get
				If Me._Fixo_tv_J Is Nothing Then
					Me._Fixo_tv_J = TearOff.Fixo_tv
				End If
				Return Me._Fixo_tv_J
			End Get
		End Property

		Public ReadOnly Property Dia_tv() As Talledex.UAU.DAL.JoinCondition 
			Get
				If Me._Dia_tv_J Is Nothing Then
					Me._Dia_tv_J = TearOff.Dia_tv
				End If
				Return Me._Dia_tv_J
			End Get
		End Property

		Public ReadOnly Property Interv_tv() As Talledex.UAU.DAL.JoinCondition 
			Get
				If Me._Interv_tv_J Is Nothing Then
					Me._Interv_tv_J = TearOff.Interv_tv
				End If
				Return Me._Interv_tv_J
			End Get
		End Property

		Public ReadOnly Property TipoInt_tv() As Talledex.UAU.DAL.JoinCondition 
			Get
				If Me._TipoInt_tv_J Is Nothing Then
					Me._TipoInt_tv_J = TearOff.TipoInt_tv
				End If
				Return Me._TipoInt_tv_J
			End Get
		End Property

		Public ReadOnly Property TipoCont_tv() As Talledex.UAU.DAL.JoinCondition 
			Get
				If Me._TipoCont_tv_J Is Nothing Then
					Me._TipoCont_tv_J = TearOff.TipoCont_tv
				End If
				Return Me._TipoCont_tv_J
			End Get
		End Property

		Public ReadOnly Property Inicio_tv() As Talledex.UAU.DAL.JoinCondition 
			Get
				If Me._Inicio_tv_J Is Nothing Then
					Me._Inicio_tv_J = TearOff.Inicio_tv
				End If
				Return Me._Inicio_tv_J
			End Get
		End Property

		Public ReadOnly Property Util_tv() As Talledex.UAU.DAL.JoinCondition 
			Get
				If Me._Util_tv_J Is Nothing Then
					Me._Util_tv_J = TearOff.Util_tv
				End If
				Return Me._Util_tv_J
			End Get
		End Property

		Public ReadOnly Property AtInat_tv() As Talledex.UAU.DAL.JoinCondition 
			Get
				If Me._AtInat_tv_J Is Nothing Then
					Me._AtInat_tv_J = TearOff.AtInat_tv
				End If
				Return Me._AtInat_tv_J
			End Get
		End Property

		Public ReadOnly Property Anexos_Tv() As Talledex.UAU.DAL.JoinCondition 
			Get
				If Me._Anexos_Tv_J Is Nothing Then
					Me._Anexos_Tv_J = TearOff.Anexos_Tv
				End If
				Return Me._Anexos_Tv_J
			End Get
		End Property

		Public ReadOnly Property AntProrr_tv() As Talledex.UAU.DAL.JoinCondition 
			Get
				If Me._AntProrr_tv_J Is Nothing Then
					Me._AntProrr_tv_J = TearOff.AntProrr_tv
				End If
				Return Me._AntProrr_tv_J
			End Get
		End Property

		''' <summary>
		''' Cached conditions, one per column, cleared together by ClearJoinConditions.
		''' </summary>
		Private _Cod_tv_J As JoinCondition = Nothing 
		Private _Descr_tv_J As JoinCondition = Nothing 
		Private _Freq_tv_J As JoinCondition = Nothing 
		Private _Fixo_tv_J As JoinCondition = Nothing 
		Private _Dia_tv_J As JoinCondition = Nothing 
		Private _Interv_tv_J As JoinCondition = Nothing 
		Private _TipoInt_tv_J As JoinCondition = Nothing 
		Private _TipoCont_tv_J As JoinCondition = Nothing 
		Private _Inicio_tv_J As JoinCondition = Nothing 
		Private _Util_tv_J As JoinCondition = Nothing 
		Private _AtInat_tv_J As JoinCondition = Nothing 
		Private _Anexos_Tv_J As JoinCondition = Nothing 
		Private _AntProrr_tv_J As JoinCondition = Nothing 

			
		Private _joinparameter as  JoinParameter
		Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Works on the JoinParameter directly. Each property reuses the condition stored under its
        ''' column name or creates one with Equal and registers it, so repeated reads do not add
        ''' duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffJoinParameter

	
			Public Sub New(ByVal clause as  JoinParameter )
				Me._clause = clause
			End Sub
			
			
		Public ReadOnly Property Cod_tv() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Cod_tv") Then
					where = Me._clause.JoinConditions("Cod_tv")
				Else
					' The condition key is the bare column name, and the last argument names this
					' table, TipoVenc.
					where = New JoinCondition("Cod_tv",  Parameters.Cod_tv, "", WhereParameter.Operand.Equal, False, Nothing, "TipoVenc")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_tv() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Descr_tv") Then
					where = Me._clause.JoinConditions("Descr_tv")
				Else
					where = New JoinCondition("Descr_tv",  Parameters.Descr_tv, "", WhereParameter.Operand.Equal, False, Nothing, "TipoVenc")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property

		Public ReadOnly Property Freq_tv() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Freq_tv") Then
					where = Me._clause.JoinConditions("Freq_tv")
				Else
					where = New JoinCondition("Freq_tv",  Parameters.Freq_tv, "", WhereParameter.Operand.Equal, False, Nothing, "TipoVenc")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property

		Public ReadOnly Property Fixo_tv() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Fixo_tv") Then
					where = Me._clause.JoinConditions("Fixo_tv")
				Else
					where = New JoinCondition("Fixo_tv",  Parameters.Fixo_tv, "", WhereParameter.Operand.Equal, False, Nothing, "TipoVenc")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property

		Public ReadOnly Property Dia_tv() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Dia_tv") Then
					where = Me._clause.JoinConditions("Dia_tv")
				Else
					where = New JoinCondition("Dia_tv",  Parameters.Dia_tv, "", WhereParameter.Operand.Equal, False, Nothing, "TipoVenc")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property

		Public ReadOnly Property Interv_tv() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Interv_tv") Then
					where = Me._clause.JoinConditions("Interv_tv")
				Else
					where = New JoinCondition("Interv_tv",  Parameters.Interv_tv, "", WhereParameter.Operand.Equal, False, Nothing, "TipoVenc")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoInt_tv() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("TipoInt_tv") Then
					where = Me._clause.JoinConditions("TipoInt_tv")
				Else
					where = New JoinCondition("TipoInt_tv",  Parameters.TipoInt_tv, "", WhereParameter.Operand.Equal, False, Nothing, "TipoVenc")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoCont_tv() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("TipoCont_tv") Then
					where = Me._clause.JoinConditions("TipoCont_tv")
				Else
					where = New JoinCondition("TipoCont_tv",  Parameters.TipoCont_tv, "", WhereParameter.Operand.Equal, False, Nothing, "TipoVenc")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property

		Public ReadOnly Property Inicio_tv() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Inicio_tv") Then
					where = Me._clause.JoinConditions("Inicio_tv")
				Else
					where = New JoinCondition("Inicio_tv",  Parameters.Inicio_tv, "", WhereParameter.Operand.Equal, False, Nothing, "TipoVenc")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property

		Public ReadOnly Property Util_tv() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Util_tv") Then
					where = Me._clause.JoinConditions("Util_tv")
				Else
					where = New JoinCondition("Util_tv",  Parameters.Util_tv, "", WhereParameter.Operand.Equal, False, Nothing, "TipoVenc")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_tv() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("AtInat_tv") Then
					where = Me._clause.JoinConditions("AtInat_tv")
				Else
					where = New JoinCondition("AtInat_tv",  Parameters.AtInat_tv, "", WhereParameter.Operand.Equal, False, Nothing, "TipoVenc")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Tv() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Anexos_Tv") Then
					where = Me._clause.JoinConditions("Anexos_Tv")
				Else
					where = New JoinCondition("Anexos_Tv",  Parameters.Anexos_Tv, "", WhereParameter.Operand.Equal, False, Nothing, "TipoVenc")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property

		Public ReadOnly Property AntProrr_tv() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("AntProrr_tv") Then
					where = Me._clause.JoinConditions("AntProrr_tv")
				Else
					where = New JoinCondition("AntProrr_tv",  Parameters.AntProrr_tv, "", WhereParameter.Operand.Equal, False, Nothing, "TipoVenc")
					Me._clause.AddJoinCondition(where)
				End If
					
				Return where
			End Get
		End Property


            ''' <summary>
            ''' The join parameter whose conditions are read and added by the properties above.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

    End Class

#End Region	

#Region "Validação do campos da tabela"
	''' <summary>
	''' Runs only the not-null checks. A failure propagates unchanged, since the Catch rethrows with
	''' Throw and keeps the original stack.
	''' </summary>
	Private Sub ValidaDados(ByVal objTipoVencInfo As TipoVencInfo)
		Try
			ValidaDadosNotNull(objTipoVencInfo)
        Catch ex As Exception
            Throw
        End Try
	End Sub
    Private Sub ValidaDELETE(ByVal cod_tv As String)

    End Sub
	''' <summary>
	''' Collects every missing required column before throwing, so one exception lists all of them.
	''' Only Nothing counts as missing; an empty string passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objTipoVencInfo As TipoVencInfo)

		Dim lstrMensagem As String = ""
		Try
			If objTipoVencInfo.Cod_tv Is Nothing Then
				lstrMensagem += "Cod_tv,"
			End If

			If objTipoVencInfo.Descr_tv Is Nothing Then
				lstrMensagem += "Descr_tv,"
			End If

			If objTipoVencInfo.TipoInt_tv Is Nothing Then
				lstrMensagem += "TipoInt_tv,"
			End If


			' Example: with Cod_tv and TipoInt_tv missing the text is Cod_tv,TipoInt_tv, with its
			' trailing comma, passed as the second argument of ExceptionValoresInvalidos.
			If lstrMensagem <> "" Then
				Throw New ExceptionValoresInvalidos("", lstrMensagem)
			End If
        Catch ex As Exception
            Throw
        End Try
	End Sub

    ''' <summary>
    ''' Writes the info into the loaded rows. If a row with the same key is already loaded, that row
    ''' becomes current and is overwritten; otherwise a new row is added. Validation runs first, so
    ''' nothing changes when a required column is Nothing.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTipoVencInfo As TipoVencInfo)
        Try
			ValidaDados(objTipoVencInfo)

            ' FindByPrimaryKey is skipped on an empty set, where a new row is needed in any case.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objTipoVencInfo)
                ' EOF after the search means no loaded row has this key.
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            'Inicio da copia da informação
            Cod_tv = objTipoVencInfo.Cod_tv

            Descr_tv = objTipoVencInfo.Descr_tv

            Freq_tv = objTipoVencInfo.Freq_tv

            Fixo_tv = objTipoVencInfo.Fixo_tv

            Dia_tv = objTipoVencInfo.Dia_tv

            Interv_tv = objTipoVencInfo.Interv_tv

            TipoInt_tv = objTipoVencInfo.TipoInt_tv

            ' TipoCont_tv and Anexos_Tv are the two columns whose NULL is carried over with
            ' SetColumnNull; the others are assigned directly from the info.
            If objTipoVencInfo.IsColumnNull(objTipoVencInfo.ColumnNames().TipoCont_tv) Then
                Me.SetColumnNull(objTipoVencInfo.ColumnNames().TipoCont_tv)
            Else
                TipoCont_tv = objTipoVencInfo.TipoCont_tv
            End If

            Inicio_tv = objTipoVencInfo.Inicio_tv

            Util_tv = objTipoVencInfo.Util_tv

            AtInat_tv = objTipoVencInfo.AtInat_tv

            If objTipoVencInfo.IsColumnNull(objTipoVencInfo.ColumnNames().Anexos_Tv) Then
                Me.SetColumnNull(objTipoVencInfo.ColumnNames().Anexos_Tv)
            Else
                Anexos_Tv = objTipoVencInfo.Anexos_Tv
            End If

            AntProrr_tv = objTipoVencInfo.AntProrr_tv

            'Fim da copia de informação
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the info object to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objTipoVencInfo As TipoVencInfo)
        Try
			ValidaDados(objTipoVencInfo)
            MyBase.Insert(objTipoVencInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation before the base Alter, so an update with a missing required column throws
    ''' before reaching the base.
    ''' </summary>
    Public Sub Alter(ByVal objTipoVencInfo As TipoVencInfo)
        Try
			ValidaDados(objTipoVencInfo)
            MyBase.Alter(objTipoVencInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the key and calls the info overload, so the other columns stay
    ''' at their defaults.
    ''' </summary>
    Public Sub Delete(ByVal cod_tv As String)
        Try
			ValidaDELETE(cod_tv)
            Dim objTipoVencInfo As New TipoVencInfo

            objTipoVencInfo.Cod_tv = cod_tv

            Delete(objTipoVencInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base, then removes the same row from the loaded recordset so the local
    ''' rows agree. Position and filter are saved before the search and restored after it, since
    ''' FindByPrimaryKey moves the current row.
    ''' </summary>
    Public Sub Delete(ByVal objTipoVencInfo As TipoVencInfo)
        Dim objTipoVenc As New TipoVenc
        Try
			ValidaDELETE(objTipoVencInfo.Cod_tv)
            MyBase.Delete(objTipoVencInfo)

            ' With no rows loaded there is no local copy to remove.
            If Me.RowCount <> 0 Then
                'Armazena filtro quando não fica vazio
                Me.ArmazenarPosicaoEFiltro()

                Dim objTipoVencInfoTemp As New TipoVencInfo
                objTipoVencInfoTemp.Cod_tv = objTipoVencInfo.Cod_tv

                ' A key-only info is enough for the search, which matches on Cod_tv.
                Me.FindByPrimaryKey(objTipoVencInfoTemp)
                If Me.DefaultView.EOF = False Then
                    Me.DefaultView.[Delete](AffectEnum.adAffectCurrent)
                    ' Both the Delete and AcceptChanges calls act only on the current row, through
                    ' AffectEnum.adAffectCurrent.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object, column by column.
    ''' </summary>
    Public Function GetInfoData() As TipoVencInfo
        Dim objTipoVencInfo As New TipoVencInfo

        ' EOF or BOF means there is no current row. In that case the info object comes back
        ' with default values.
        If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then

            objTipoVencInfo.Cod_tv = Cod_tv

            objTipoVencInfo.Descr_tv = Descr_tv

            objTipoVencInfo.Freq_tv = Freq_tv

            objTipoVencInfo.Fixo_tv = Fixo_tv

            objTipoVencInfo.Dia_tv = Dia_tv

            objTipoVencInfo.Interv_tv = Interv_tv

            objTipoVencInfo.TipoInt_tv = TipoInt_tv

            ' A NULL TipoCont_tv or Anexos_Tv is left unset on the info, matching how AddNew
            ' checks IsColumnNull when copying those two back.
            If Not Me.IsColumnNull(ColumnNames.TipoCont_tv) Then
                objTipoVencInfo.TipoCont_tv = TipoCont_tv
            End If

            objTipoVencInfo.Inicio_tv = Inicio_tv

            objTipoVencInfo.Util_tv = Util_tv

            objTipoVencInfo.AtInat_tv = AtInat_tv

            If Not Me.IsColumnNull(ColumnNames.Anexos_Tv) Then
                objTipoVencInfo.Anexos_Tv = Anexos_Tv
            End If

            objTipoVencInfo.AntProrr_tv = AntProrr_tv

        End If

        ' Returned even when no row is current.
        Return objTipoVencInfo
    End Function
#End Region

End Class
