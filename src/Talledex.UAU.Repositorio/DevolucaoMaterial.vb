' Maps the DevolucaoMaterial table onto an ADO-based entity. Typed properties and their s_ text
' forms read and write the current row through GetField, while Parameters, ColumnNames and
' CreateParameters define the one column set that the insert, update and delete commands are built
' from. Query building runs through WhereClause, AggregateClause and JoinClause. Each caches
' per-column conditions and registers them on the base Query, and each has a way to clear the
' cache and the query together. Writes come in as DevolucaoMaterialInfo objects: AddNew, Insert
' and Alter call ValidaDados first, Delete removes the row in the database and then in the loaded
' recordset, and GetInfoData copies the current row back out. Num_devm is the identity key, and
' its place at the end of CreateParameters is what the insert text relies on.
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.InfoEventos

''' <summary>
''' Base entity for the DevolucaoMaterial table. It holds typed and text column access, parameter
''' definitions, and where, aggregate and join builders. It also holds the add, insert, alter and
''' delete paths, which validate a DevolucaoMaterialInfo before touching any row.
''' </summary>
Public MustInherit Class _DevolucaoMaterial
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Created together with the entity, so each instance has its own slots. Every typed property
    ''' hands one slot and one ColumnNames constant to GetField, and the slot and the name must
    ''' belong to the same column, or reads and writes land on the wrong field.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Only the table name is set here. The where, aggregate and join helpers and the COM name
    ''' holder are all created lazily, the first time their properties are read.
    ''' </summary>
    Public Sub New()
        ' Table name used in all SQL text built here and as the source for where conditions.
        Me.QuerySource = "DevolucaoMaterial"
    End Sub
    ''' <summary>
    ''' The parameterless form only delegates to the base class: it does no validation and copies no
    ''' values. The overload that takes a DevolucaoMaterialInfo adds both, and it calls
    ''' MyBase.AddNew directly rather than going through this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub


    ''' <summary>
    ''' No filter is applied, so rows with Excluido_devm set are loaded too.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' The statement text is the bare SELECT on QuerySource, and Nothing is passed for
        ' parameters because the text has no placeholders. Every row of the table therefore comes
        ' into the recordset for the cursor helpers such as Item to walk.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing)

    End Function

    ''' <summary>
    ''' Loads the single row whose Num_devm matches. The key travels as a parameter, not in the SQL
    ''' text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
			ByVal Num_devm As Integer) As Boolean

        ' A ListDictionary keeps insertion order, so the declaration text built from it lists the
        ' parameters in the order they were added. Here there is only the key, which makes the
        ' order moot until a second parameter is added.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim linq As String = ""
        ' The dictionary key is a fresh Parameter object from the Parameters factory, named
        ' "@Num_devm" with type Int. The dictionary value is the integer to bind, so the name and
        ' the value travel together into both the declaration and the load.
        parameters.Add(_DevolucaoMaterial.Parameters.Num_devm, Num_devm)

        Dim sqlparam As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' linq is still empty here, so the text ends in " WHERE " and the primary-key condition is
        ' appended afterwards. The declaration text from CriaDeclaracaoParametros sits ahead of
        ' the SELECT.
        sqlparam += "SELECT * FROM [" & QuerySource & "]" & " WHERE " & linq
        ' The condition is taken from the base class and appended straight after " WHERE ", so it
        ' has to come back as a bare condition with no keyword. GetPrimaryKeyFields below names
        ' Num_devm as the only key column.
        linq = MyBase.GetWherePrimaryKey()
        ' The same dictionary that produced the declaration text is passed for binding, so the
        ' names in the text and the bound values come from one source and cannot drift apart.
        Return MyBase.LoadFromSql(sqlparam + linq, parameters)

    End Function

    Private _ColumnNamesCOM As DevolucaoMaterialColumnNames = Nothing
    ''' <summary>
    ''' The first call creates the object and later calls return that same instance. It holds
    ''' nothing but lookups of ColumnNames constants, so every caller on this entity sees identical
    ''' values.
    ''' </summary>
    Public Function ColumnNamesCOM() As DevolucaoMaterialColumnNames
        If (_ColumnNamesCOM Is Nothing) Then
            _ColumnNamesCOM = New DevolucaoMaterialColumnNames
        End If
        Return _ColumnNamesCOM
    End Function

    ''' <summary>
    ''' Typed access to the current row's columns through GetField. To tell NULL apart, use
    ''' IsColumnNull or the s_ properties.
    ''' </summary>
    Public Overridable Property Num_devm() As Integer
        Get
            ' Each getter and setter passes the field slot and the column name to GetField and
            ' converts through the matching base helper. The helper must agree with the column's
            ' SQL type, here GetInteger and SetInteger for the Int declared in
            ' Parameters.Num_devm.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_devm, ColumnNames.Num_devm))
        End Get
        Set(ByVal value As Integer)
            ' Setting Num_devm on a new row writes a value that the insert never sends, because
            ' GetInsertCommand leaves this column out of its column list and binds it only as the
            ' output placeholder.
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_devm, ColumnNames.Num_devm), value)
        End Set
    End Property

    Public Overridable Property Empresa_devm() As Int16
        Get
            ' Empresa_devm is a SmallInt in Parameters, so the Int16 type here limits values to
            ' -32768 through 32767. A wider number cannot be stored, because it has to become an
            ' Int16 before it reaches the setter.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_devm, ColumnNames.Empresa_devm))
        End Get
        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_devm, ColumnNames.Empresa_devm), value)
        End Set
    End Property

    Public Overridable Property NumNfSai_devm() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumNfSai_devm, ColumnNames.NumNfSai_devm))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumNfSai_devm, ColumnNames.NumNfSai_devm), value)
        End Set
    End Property

    Public Overridable Property NumNfEnt_devm() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumNfEnt_devm, ColumnNames.NumNfEnt_devm))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumNfEnt_devm, ColumnNames.NumNfEnt_devm), value)
        End Set
    End Property

    Public Overridable Property CodForn_devm() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodForn_devm, ColumnNames.CodForn_devm))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodForn_devm, ColumnNames.CodForn_devm), value)
        End Set
    End Property

    Public Overridable Property Valor_devm() As Double
        Get
            ' The Double type here matches the adDouble definition in Parameters.Valor_devm. If
            ' the column type ever changes, both the property type and the parameter definition
            ' have to change together.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_devm, ColumnNames.Valor_devm))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_devm, ColumnNames.Valor_devm), value)
        End Set
    End Property

    Public Overridable Property Operacao_devm() As Byte
        Get
            ' Byte limits Operacao_devm to 0 through 255, which matches the TinyInt parameter
            ' definition for this column.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Operacao_devm, ColumnNames.Operacao_devm))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Operacao_devm, ColumnNames.Operacao_devm), value)
        End Set
    End Property

    Public Overridable Property DataCad_devm() As Date
        Get
            ' ValidaDadosNotNull requires DataCad_devm on the info object, but this property puts
            ' no check of its own on the Date it receives. Rows edited directly through it are not
            ' validated.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_devm, ColumnNames.DataCad_devm))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_devm, ColumnNames.DataCad_devm), value)
        End Set
    End Property

    Public Overridable Property UsrCad_devm() As String
        Get
            ' Parameters declares this column as VarChar with size 8, so a string longer than
            ' eight characters set here does not fit that parameter definition.
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_devm, ColumnNames.UsrCad_devm))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_devm, ColumnNames.UsrCad_devm), value)
        End Set
    End Property

    Public Overridable Property Excluido_devm() As Boolean
        Get
            ' Stored as a Bit. No load or where condition in this class filters on it, so rows
            ' with it set still come back from both LoadAll and LoadByPrimaryKey.
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Excluido_devm, ColumnNames.Excluido_devm))
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.Excluido_devm, ColumnNames.Excluido_devm), value)
        End Set
    End Property

    Public Overridable Property Obs_devm() As String
        Get
            ' Obs_devm is one of only two columns whose NULL survives both AddNew and GetInfoData.
            ' Each of those methods tests IsColumnNull before copying it.
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obs_devm, ColumnNames.Obs_devm))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obs_devm, ColumnNames.Obs_devm), value)
        End Set
    End Property

    Public Overridable Property Anexos_devm() As Byte
        Get
            ' Anexos_devm is a Byte like Operacao_devm, so its range is 0 to 255 and it maps to a
            ' TinyInt parameter.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_devm, ColumnNames.Anexos_devm))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_devm, ColumnNames.Anexos_devm), value)
        End Set
    End Property


    ''' <summary>
    ''' Text form of each column, for callers that work with strings. NULL reads as String.Empty.
    ''' </summary>
    Public Overridable Property s_Num_devm() As String
        Get
            ' Testing for NULL first lets the getter return an empty string without ever calling
            ' the typed converter on a NULL field.
            If Me.IsColumnNull(ColumnNames.Num_devm) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_devm, ColumnNames.Num_devm))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty string sets the column to NULL, and the getter returns an empty string for
            ' NULL, so "" and NULL stand for each other. Any other text goes through
            ' SetIntegerAsString.
            If String.Empty = value Then
                ' This branch is reached for "" and also for Nothing, because the Visual Basic =
                ' operator treats a Nothing string as equal to String.Empty. Assigning Nothing
                ' therefore clears the column too.
                Me.SetColumnNull(ColumnNames.Num_devm)
            Else
                ' Any other text is converted by the base helper and then written through the
                ' typed Num_devm setter. The text route and the typed route both end in the same
                ' SetInteger call on the same field.
                Me.Num_devm = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_devm() As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_devm) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_devm, ColumnNames.Empresa_devm))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_devm)
            Else
                ' Non-empty text is converted and then assigned to the Int16 property, so text for
                ' a number above 32767 cannot be stored through this route.
                Me.Empresa_devm = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumNfSai_devm() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumNfSai_devm) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumNfSai_devm, ColumnNames.NumNfSai_devm))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumNfSai_devm)
            Else
                Me.NumNfSai_devm = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumNfEnt_devm() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumNfEnt_devm) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumNfEnt_devm, ColumnNames.NumNfEnt_devm))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumNfEnt_devm)
            Else
                Me.NumNfEnt_devm = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodForn_devm() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodForn_devm) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodForn_devm, ColumnNames.CodForn_devm))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodForn_devm)
            Else
                Me.CodForn_devm = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Valor_devm() As String
        Get
            If Me.IsColumnNull(ColumnNames.Valor_devm) Then
                Return String.Empty
            Else
                ' When s_Valor_devm is read and then set again, the text goes out through
                ' GetDoubleAsString and back in through SetDoubleAsString. The two helpers must
                ' use the same number format for that round trip to return the same value.
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_devm, ColumnNames.Valor_devm))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Valor_devm)
            Else
                Me.Valor_devm = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Operacao_devm() As String
        Get
            If Me.IsColumnNull(ColumnNames.Operacao_devm) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Operacao_devm, ColumnNames.Operacao_devm))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Operacao_devm)
            Else
                Me.Operacao_devm = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_devm() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_devm) Then
                Return String.Empty
            Else
                ' Date text produced by GetDateTimeAsString comes back in through
                ' SetDateTimeAsString when this setter is used. The two helpers must agree on the
                ' date format, or a read followed by a write changes the stored date.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_devm, ColumnNames.DataCad_devm))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_devm)
            Else
                Me.DataCad_devm = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_devm() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_devm) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_devm, ColumnNames.UsrCad_devm))
            End If
        End Get
        Set(ByVal Value As String)
            ' Because "" maps to NULL, an empty user name cannot be stored through this property;
            ' UsrCad_devm takes it as a value.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_devm)
            Else
                Me.UsrCad_devm = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Excluido_devm() As String
        Get
            If Me.IsColumnNull(ColumnNames.Excluido_devm) Then
                Return String.Empty
            Else
                ' Boolean text goes out through GetBooleanAsString and comes back through
                ' SetBooleanAsString in the setter below.
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Excluido_devm, ColumnNames.Excluido_devm))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Excluido_devm)
            Else
                ' Only non-empty text reaches this line. An empty string clears Excluido_devm to
                ' NULL instead of setting it to false.
                Me.Excluido_devm = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obs_devm() As String
        Get
            If Me.IsColumnNull(ColumnNames.Obs_devm) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obs_devm, ColumnNames.Obs_devm))
            End If
        End Get
        Set(ByVal Value As String)
            ' Here too "" is stored as NULL, not as an empty note.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obs_devm)
            Else
                Me.Obs_devm = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_devm() As String
        Get
            If Me.IsColumnNull(ColumnNames.Anexos_devm) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_devm, ColumnNames.Anexos_devm))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Anexos_devm)
            Else
                ' The converted result is assigned to the Byte property, so text for a number
                ' above 255 cannot be stored through this route.
                Me.Anexos_devm = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Parameter definitions by column: name, SQL type and size. Each read calls the factory again,
    ''' and commands append the result directly.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public class Parameters

		
		''' <summary>
		''' Reading any property here builds a new Parameter object. GetInsertCommand reads
		''' Parameters.Num_devm.Name on every pass of its loop just to compare names, creating a
		''' throwaway object each time.
		''' </summary>
		Public Shared ReadOnly Property Num_devm() As UAUADODB.Parameter
			Get
				' Size 0 is passed for the fixed-length types Int, SmallInt, TinyInt, DateTime and
				' Bit. Only UsrCad_devm, Obs_devm and Valor_devm pass a nonzero size.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_devm", SqlDbType.Int, 0)
			End Get
		End Property

		
		Public Shared ReadOnly Property Empresa_devm() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_devm", SqlDbType.SmallInt, 0)
			End Get
		End Property

		
		Public Shared ReadOnly Property NumNfSai_devm() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumNfSai_devm", SqlDbType.Int, 0)
			End Get
		End Property

		
		Public Shared ReadOnly Property NumNfEnt_devm() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumNfEnt_devm", SqlDbType.Int, 0)
			End Get
		End Property

		
		Public Shared ReadOnly Property CodForn_devm() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodForn_devm", SqlDbType.Int, 0)
			End Get
		End Property

		
		Public Shared ReadOnly Property Valor_devm() As UAUADODB.Parameter
			Get
				' Unlike the other columns, this one is declared with the ADO DataTypeEnum and
				' passes 18 and 6 as size arguments.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_devm", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		
		Public Shared ReadOnly Property Operacao_devm() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Operacao_devm", SqlDbType.TinyInt, 0)
			End Get
		End Property

		
		Public Shared ReadOnly Property DataCad_devm() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_devm", SqlDbType.DateTime, 0)
			End Get
		End Property

		
		Public Shared ReadOnly Property UsrCad_devm() As UAUADODB.Parameter
			Get
				' Size 8; keep it in step with the column width.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_devm", SqlDbType.VarChar, 8)
			End Get
		End Property

		
		Public Shared ReadOnly Property Excluido_devm() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Excluido_devm", SqlDbType.Bit, 0)
			End Get
		End Property

		
		Public Shared ReadOnly Property Obs_devm() As UAUADODB.Parameter
			Get
				' Integer.MaxValue is passed as the size for the Text column.
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_devm", SqlDbType.Text, Integer.MaxValue)
			End Get
		End Property

		
		Public Shared ReadOnly Property Anexos_devm() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_devm", SqlDbType.TinyInt, 0)
			End Get
		End Property


	End class

    ''' <summary>
    ''' COM clients cannot read Shared constants, so this instance class exposes the ColumnNames
    ''' values as properties. ColumnNamesCOM creates one on first use and reuses it.
    ''' </summary>
    <ComClass()> Public Class DevolucaoMaterialColumnNames



        ''' <summary>
        ''' Each property returns the matching ColumnNames constant, so this list and ColumnNames
        ''' must gain and lose columns together.
        ''' </summary>
        Public ReadOnly Property Num_devm() As String
            Get
                Return ColumnNames.Num_devm
            End Get
        End Property

        Public ReadOnly Property Empresa_devm() As String
            Get
                Return ColumnNames.Empresa_devm
            End Get
        End Property

        Public ReadOnly Property NumNfSai_devm() As String
            Get
                Return ColumnNames.NumNfSai_devm
            End Get
        End Property

        Public ReadOnly Property NumNfEnt_devm() As String
            Get
                Return ColumnNames.NumNfEnt_devm
            End Get
        End Property

        Public ReadOnly Property CodForn_devm() As String
            Get
                Return ColumnNames.CodForn_devm
            End Get
        End Property

        Public ReadOnly Property Valor_devm() As String
            Get
                Return ColumnNames.Valor_devm
            End Get
        End Property

        Public ReadOnly Property Operacao_devm() As String
            Get
                Return ColumnNames.Operacao_devm
            End Get
        End Property

        Public ReadOnly Property DataCad_devm() As String
            Get
                Return ColumnNames.DataCad_devm
            End Get
        End Property

        Public ReadOnly Property UsrCad_devm() As String
            Get
                Return ColumnNames.UsrCad_devm
            End Get
        End Property

        Public ReadOnly Property Excluido_devm() As String
            Get
                Return ColumnNames.Excluido_devm
            End Get
        End Property

        Public ReadOnly Property Obs_devm() As String
            Get
                Return ColumnNames.Obs_devm
            End Get
        End Property

        Public ReadOnly Property Anexos_devm() As String
            Get
                Return ColumnNames.Anexos_devm
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names used for field access and for where, aggregate and join conditions. They must
    ''' match the table exactly.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
Public Class ColumnNames
        ''' <summary>
        ''' These strings are used as where and aggregate column names and as dictionary keys in the
        ''' join tear-offs. GetInfoData and the key overrides repeat some of them as literals, and
        ''' those literals must be edited along with any rename.
        ''' </summary>
        Public Const Num_devm As String = "Num_devm"
        Public Const Empresa_devm As String = "Empresa_devm"
        Public Const NumNfSai_devm As String = "NumNfSai_devm"
        Public Const NumNfEnt_devm As String = "NumNfEnt_devm"
        Public Const CodForn_devm As String = "CodForn_devm"
        Public Const Valor_devm As String = "Valor_devm"
        Public Const Operacao_devm As String = "Operacao_devm"
        Public Const DataCad_devm As String = "DataCad_devm"
        Public Const UsrCad_devm As String = "UsrCad_devm"
        Public Const Excluido_devm As String = "Excluido_devm"
        Public Const Obs_devm As String = "Obs_devm"
        Public Const Anexos_devm As String = "Anexos_devm"
    End Class


    ''' <summary>
    ''' One Field slot per column, passed to GetField together with the column name.
    ''' </summary>
    Private class MyFields

        ''' <summary>
        ''' A column added to the table needs a slot here as well, otherwise its typed property has
        ''' nothing to pass to GetField.
        ''' </summary>
        Public Property Num_devm As UAUADODB.Field
        Public Property Empresa_devm As UAUADODB.Field
        Public Property NumNfSai_devm As UAUADODB.Field
        Public Property NumNfEnt_devm As UAUADODB.Field
        Public Property CodForn_devm As UAUADODB.Field
        Public Property Valor_devm As UAUADODB.Field
        Public Property Operacao_devm As UAUADODB.Field
        Public Property DataCad_devm As UAUADODB.Field
        Public Property UsrCad_devm As UAUADODB.Field
        Public Property Excluido_devm As UAUADODB.Field
        Public Property Obs_devm As UAUADODB.Field
        Public Property Anexos_devm As UAUADODB.Field
    End class


	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first use and kept for the life of the entity, so conditions added through it
	''' accumulate on the query until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' The clause is built with Me, which ties it to this entity, so the conditions it
			' registers go into this entity's Query and nowhere else.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
		Return _whereClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first use and kept, so aggregates added through it accumulate until
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
		Return _aggregateClause
		End Get
	End Property

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim sbColunas As New StringBuilder
        Dim sbValores As New StringBuilder

        ' adCmdText sends the string as a SQL batch. That lets the INSERT and the SELECT of
        ' SCOPE_IDENTITY run in one command, in the same scope, so the identity read back is the
        ' one this INSERT produced.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' The loop walks cmd.Parameters in the order CreateParameters appended them and builds one
        ' bracketed name and one placeholder per column. The resulting text is INSERT INTO
        ' [DevolucaoMaterial] ([Empresa_devm],...,[Anexos_devm]) VALUES (?,...,?) SELECT ? =
        ' SCOPE_IDENTITY().
        For Each param As UAUADODB.Parameter In cmd.Parameters
            ' Num_devm is the identity column (see GetIdentityField), so it stays out of the
            ' column list and the database assigns it.
            If param.Name <> Parameters.Num_devm.Name Then
                sbColunas.Append("[")
                ' Insert column names come from the parameter names with "@" removed, so each name
                ' in Parameters must be "@" plus the exact column name.
                sbColunas.Append(param.Name.Replace("@", ""))
                sbColunas.Append("],")
                ' Each placeholder is a bare "?", so values bind by position alone and parameter
                ' names play no part in matching them to columns.
                sbValores.Append("?,")
            End If
        Next

        Dim paramIdentity As UAUADODB.Parameter = New UAUADODB.ParameterClass
        ' Marking Num_devm as output lets the SELECT after the INSERT hand the new identity back
        ' through this parameter.
        cmd.Parameters(Parameters.Num_devm.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' Placeholders are positional. The column list and the "?" list follow cmd.Parameters
        ' order, and the final "?" after SCOPE_IDENTITY binds to Num_devm only because
        ' CreateParameters appends it last. With 12 parameters this gives 11 columns, 11
        ' placeholders and one output placeholder. ToString(0, Length - 1) cuts the trailing comma
        ' from each list.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sbColunas.ToString(0, sbColunas.Length - 1), sbValores.ToString(0, sbValores.Length - 1), "?")

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameters in the same order as the insert, Num_devm included; GetSQLUpdate
    ''' builds the text from them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is needed. The declaration text goes ahead of the DELETE, as in
    ''' LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sb As New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only Num_devm is appended, so the declaration text and the condition from
        ' GetWherePrimaryKey must both refer to that one parameter. A second key column would need
        ' a second Append here.
        cmd.Parameters.Append(Parameters.Num_devm)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The order here is part of the insert contract. Num_devm must stay last so it lines up with
    ''' the final placeholder in GetInsertCommand. A new column goes before Num_devm, and also into
    ''' Parameters, ColumnNames and MyFields.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' Reordering the lines above Num_devm changes the column list and the placeholder order
        ' together, so the insert stays aligned as long as Num_devm remains the last append.
        cmd.Parameters.Append(Parameters.Empresa_devm)
        cmd.Parameters.Append(Parameters.NumNfSai_devm)
        cmd.Parameters.Append(Parameters.NumNfEnt_devm)
        cmd.Parameters.Append(Parameters.CodForn_devm)
        cmd.Parameters.Append(Parameters.Valor_devm)
        cmd.Parameters.Append(Parameters.Operacao_devm)
        cmd.Parameters.Append(Parameters.DataCad_devm)
        cmd.Parameters.Append(Parameters.UsrCad_devm)
        cmd.Parameters.Append(Parameters.Excluido_devm)
        cmd.Parameters.Append(Parameters.Obs_devm)
        cmd.Parameters.Append(Parameters.Anexos_devm)
        cmd.Parameters.Append(Parameters.Num_devm)
    End Sub

    ''' <summary>
    ''' Num_devm is the only key column; this must match ColumnNames.Num_devm.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_devm"}
    End Function

    ''' <summary>
    ''' The insert leaves this column out and reads it back through SCOPE_IDENTITY.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        ' Also a literal, and it must name the same column that GetInsertCommand skips and marks
        ' as output. GetInsertCommand finds that column through Parameters.Num_devm, not through
        ' this method.
        Return "Num_devm"
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row. Index 0 or below goes to the first row, and Index at
    ''' or past RowCount moves to the last row. With RowCount 3, Index 2 makes two MoveNext calls
    ''' and lands on the third row; Index 5 makes two and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With RowCount 0, any Index of 0 or more takes this branch. Rewind runs and the loop from
        ' 0 to -2 makes no calls, so the cursor stays where Rewind left it.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' For Index 1 the loop runs once, from 0 to 0, and moves the cursor from the first row
            ' to the second.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub


    ''' <summary>
    ''' Cached column properties sit in front of a TearOff that registers a condition on every read.
    ''' The class keeps no list of conditions of its own; the entity's Query holds them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is held as a BusinessEntity, and every condition reaches it through the base
        ''' Query property rather than through any member of this class.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

            
		''' <summary>
		''' Every property read on TearOff builds and registers a new WhereParameter, so reading
		''' TearOff.Valor_devm twice puts two conditions on the query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' There is one tear-off object per clause. It stores no conditions itself, so
				' caching it does not stop each of its property reads from adding a new condition.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property


		#Region "TearOff's"
		''' <summary>
		''' Each property builds an Equal condition for one column and adds it to the entity's query
		''' under QuerySource before returning it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_devm() As WhereParameter
				Get
					' Each call pairs the ColumnNames constant with a fresh Parameter from
					' Parameters, so two conditions on one column never share a Parameter object.
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Num_devm, Parameters.Num_devm, WhereParameter.Operand.Equal)
					' Registration happens inside the getter. Merely reading the property, even
					' from a debugger watch, adds an Equal condition on Num_devm to the entity's
					' query.
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_devm() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Empresa_devm, Parameters.Empresa_devm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNfSai_devm() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.NumNfSai_devm, Parameters.NumNfSai_devm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNfEnt_devm() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.NumNfEnt_devm, Parameters.NumNfEnt_devm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_devm() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.CodForn_devm, Parameters.CodForn_devm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_devm() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Valor_devm, Parameters.Valor_devm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Operacao_devm() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Operacao_devm, Parameters.Operacao_devm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_devm() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.DataCad_devm, Parameters.DataCad_devm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_devm() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.UsrCad_devm, Parameters.UsrCad_devm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Excluido_devm() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Excluido_devm, Parameters.Excluido_devm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_devm() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Obs_devm, Parameters.Obs_devm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_devm() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Anexos_devm, Parameters.Anexos_devm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

        ''' <summary>
        ''' The first read creates the condition through TearOff and registers it with the query.
        ''' Later reads return the same object, so these properties give a column at most one
        ''' condition. To put a second condition on one column, such as both ends of a range, use
        ''' TearOff directly.
        ''' </summary>
        Public ReadOnly Property Num_devm() As WhereParameter 
            Get
                ' Only the first read goes through TearOff and registers a condition. Later reads
                ' return the cached object without touching the query.
                If _Num_devm_W Is Nothing Then
                    _Num_devm_W = TearOff.Num_devm
                End If
                Return _Num_devm_W
            End Get
        End Property

        Public ReadOnly Property Empresa_devm() As WhereParameter 
            Get
                If _Empresa_devm_W Is Nothing Then
                    _Empresa_devm_W = TearOff.Empresa_devm
                End If
                Return _Empresa_devm_W
            End Get
        End Property

        Public ReadOnly Property NumNfSai_devm() As WhereParameter 
            Get
                If _NumNfSai_devm_W Is Nothing Then
                    _NumNfSai_devm_W = TearOff.NumNfSai_devm
                End If
                Return _NumNfSai_devm_W
            End Get
        End Property

        Public ReadOnly Property NumNfEnt_devm() As WhereParameter 
            Get
                If _NumNfEnt_devm_W Is Nothing Then
                    _NumNfEnt_devm_W = TearOff.NumNfEnt_devm
                End If
                Return _NumNfEnt_devm_W
            End Get
        End Property

        Public ReadOnly Property CodForn_devm() As WhereParameter 
            Get
                If _CodForn_devm_W Is Nothing Then
                    _CodForn_devm_W = TearOff.CodForn_devm
                End If
                Return _CodForn_devm_W
            End Get
        End Property

        Public ReadOnly Property Valor_devm() As WhereParameter 
            Get
                If _Valor_devm_W Is Nothing Then
                    _Valor_devm_W = TearOff.Valor_devm
                End If
                Return _Valor_devm_W
            End Get
        End Property

        Public ReadOnly Property Operacao_devm() As WhereParameter 
            Get
                If _Operacao_devm_W Is Nothing Then
                    _Operacao_devm_W = TearOff.Operacao_devm
                End If
                Return _Operacao_devm_W
            End Get
        End Property

        Public ReadOnly Property DataCad_devm() As WhereParameter 
            Get
                If _DataCad_devm_W Is Nothing Then
                    _DataCad_devm_W = TearOff.DataCad_devm
                End If
                Return _DataCad_devm_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_devm() As WhereParameter 
            Get
                If _UsrCad_devm_W Is Nothing Then
                    _UsrCad_devm_W = TearOff.UsrCad_devm
                End If
                Return _UsrCad_devm_W
            End Get
        End Property

        Public ReadOnly Property Excluido_devm() As WhereParameter 
            Get
                If _Excluido_devm_W Is Nothing Then
                    _Excluido_devm_W = TearOff.Excluido_devm
                End If
                Return _Excluido_devm_W
            End Get
        End Property

        Public ReadOnly Property Obs_devm() As WhereParameter 
            Get
                If _Obs_devm_W Is Nothing Then
                    _Obs_devm_W = TearOff.Obs_devm
                End If
                Return _Obs_devm_W
            End Get
        End Property

        Public ReadOnly Property Anexos_devm() As WhereParameter 
            Get
                If _Anexos_devm_W Is Nothing Then
                    _Anexos_devm_W = TearOff.Anexos_devm
                End If
                Return _Anexos_devm_W
            End Get
        End Property

        Private _Num_devm_W As WhereParameter = Nothing
        Private _Empresa_devm_W As WhereParameter = Nothing
        Private _NumNfSai_devm_W As WhereParameter = Nothing
        Private _NumNfEnt_devm_W As WhereParameter = Nothing
        Private _CodForn_devm_W As WhereParameter = Nothing
        Private _Valor_devm_W As WhereParameter = Nothing
        Private _Operacao_devm_W As WhereParameter = Nothing
        Private _DataCad_devm_W As WhereParameter = Nothing
        Private _UsrCad_devm_W As WhereParameter = Nothing
        Private _Excluido_devm_W As WhereParameter = Nothing
        Private _Obs_devm_W As WhereParameter = Nothing
        Private _Anexos_devm_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes them from the query together. Clearing only the
        ''' cache would leave the old conditions in the query. Flushing only would make the
        ''' properties keep returning parameters the query no longer holds, because a cached
        ''' parameter is never registered again.
        ''' </summary>
        Public Sub WhereClauseReset()

        ' The cached fields are cleared here and the query is flushed below. The order between the
        ' two does not matter; what matters is that both happen in the same call.
        _Num_devm_W = Nothing
        _Empresa_devm_W = Nothing
        _NumNfSai_devm_W = Nothing
        _NumNfEnt_devm_W = Nothing
        _CodForn_devm_W = Nothing
        _Valor_devm_W = Nothing
        _Operacao_devm_W = Nothing
        _DataCad_devm_W = Nothing
        _UsrCad_devm_W = Nothing
        _Excluido_devm_W = Nothing
        _Obs_devm_W = Nothing
        _Anexos_devm_W = Nothing
            ' Conditions added through TearOff are never held in the cached fields, so this flush
            ' is the only step here that can remove them from the query.
            Me._entity.Query.FlushWhereParameters()

        End Sub

	    Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' Built like WhereClause: a tear-off that registers on every read, cached per-column
	''' properties in front of it, and a reset that clears both the cache and the query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Each property read on TearOff creates and registers a new AggregateParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_devm() As AggregateParameter
				Get
					' Aggregates are registered without QuerySource, unlike where conditions,
					' which pass the table name along with each parameter.
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Num_devm, Parameters.Num_devm)
					' As with the where tear-offs, registration happens in the getter, so each
					' read adds one more aggregate on Num_devm.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_devm() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Empresa_devm, Parameters.Empresa_devm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNfSai_devm() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumNfSai_devm, Parameters.NumNfSai_devm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNfEnt_devm() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumNfEnt_devm, Parameters.NumNfEnt_devm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_devm() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.CodForn_devm, Parameters.CodForn_devm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_devm() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Valor_devm, Parameters.Valor_devm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Operacao_devm() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Operacao_devm, Parameters.Operacao_devm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_devm() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.DataCad_devm, Parameters.DataCad_devm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_devm() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.UsrCad_devm, Parameters.UsrCad_devm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Excluido_devm() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Excluido_devm, Parameters.Excluido_devm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_devm() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Obs_devm, Parameters.Obs_devm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_devm() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Anexos_devm, Parameters.Anexos_devm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

        ''' <summary>
        ''' Cached after the first read, so repeated reads leave one aggregate for the column.
        ''' TearOff adds a new one on every read.
        ''' </summary>
        Public ReadOnly Property Num_devm() As AggregateParameter 
            Get
                If _Num_devm_W Is Nothing Then
                    _Num_devm_W = TearOff.Num_devm
                End If
                Return _Num_devm_W
            End Get
        End Property

        Public ReadOnly Property Empresa_devm() As AggregateParameter 
            Get
                If _Empresa_devm_W Is Nothing Then
                    _Empresa_devm_W = TearOff.Empresa_devm
                End If
                Return _Empresa_devm_W
            End Get
        End Property

        Public ReadOnly Property NumNfSai_devm() As AggregateParameter 
            Get
                If _NumNfSai_devm_W Is Nothing Then
                    _NumNfSai_devm_W = TearOff.NumNfSai_devm
                End If
                Return _NumNfSai_devm_W
            End Get
        End Property

        Public ReadOnly Property NumNfEnt_devm() As AggregateParameter 
            Get
                If _NumNfEnt_devm_W Is Nothing Then
                    _NumNfEnt_devm_W = TearOff.NumNfEnt_devm
                End If
                Return _NumNfEnt_devm_W
            End Get
        End Property

        Public ReadOnly Property CodForn_devm() As AggregateParameter 
            Get
                If _CodForn_devm_W Is Nothing Then
                    _CodForn_devm_W = TearOff.CodForn_devm
                End If
                Return _CodForn_devm_W
            End Get
        End Property

        Public ReadOnly Property Valor_devm() As AggregateParameter 
            Get
                If _Valor_devm_W Is Nothing Then
                    _Valor_devm_W = TearOff.Valor_devm
                End If
                Return _Valor_devm_W
            End Get
        End Property

        Public ReadOnly Property Operacao_devm() As AggregateParameter 
            Get
                If _Operacao_devm_W Is Nothing Then
                    _Operacao_devm_W = TearOff.Operacao_devm
                End If
                Return _Operacao_devm_W
            End Get
        End Property

        Public ReadOnly Property DataCad_devm() As AggregateParameter 
            Get
                If _DataCad_devm_W Is Nothing Then
                    _DataCad_devm_W = TearOff.DataCad_devm
                End If
                Return _DataCad_devm_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_devm() As AggregateParameter 
            Get
                If _UsrCad_devm_W Is Nothing Then
                    _UsrCad_devm_W = TearOff.UsrCad_devm
                End If
                Return _UsrCad_devm_W
            End Get
        End Property

        Public ReadOnly Property Excluido_devm() As AggregateParameter 
            Get
                If _Excluido_devm_W Is Nothing Then
                    _Excluido_devm_W = TearOff.Excluido_devm
                End If
                Return _Excluido_devm_W
            End Get
        End Property

        Public ReadOnly Property Obs_devm() As AggregateParameter 
            Get
                If _Obs_devm_W Is Nothing Then
                    _Obs_devm_W = TearOff.Obs_devm
                End If
                Return _Obs_devm_W
            End Get
        End Property

        Public ReadOnly Property Anexos_devm() As AggregateParameter 
            Get
                If _Anexos_devm_W Is Nothing Then
                    _Anexos_devm_W = TearOff.Anexos_devm
                End If
                Return _Anexos_devm_W
            End Get
        End Property

        Private _Num_devm_W As AggregateParameter = Nothing
        Private _Empresa_devm_W As AggregateParameter = Nothing
        Private _NumNfSai_devm_W As AggregateParameter = Nothing
        Private _NumNfEnt_devm_W As AggregateParameter = Nothing
        Private _CodForn_devm_W As AggregateParameter = Nothing
        Private _Valor_devm_W As AggregateParameter = Nothing
        Private _Operacao_devm_W As AggregateParameter = Nothing
        Private _DataCad_devm_W As AggregateParameter = Nothing
        Private _UsrCad_devm_W As AggregateParameter = Nothing
        Private _Excluido_devm_W As AggregateParameter = Nothing
        Private _Obs_devm_W As AggregateParameter = Nothing
        Private _Anexos_devm_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Same pairing as WhereClauseReset: the cached parameters and the query's aggregate list
        ''' must be cleared together.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_devm_W = Nothing
        _Empresa_devm_W = Nothing
        _NumNfSai_devm_W = Nothing
        _NumNfEnt_devm_W = Nothing
        _CodForn_devm_W = Nothing
        _Valor_devm_W = Nothing
        _Operacao_devm_W = Nothing
        _DataCad_devm_W = Nothing
        _UsrCad_devm_W = Nothing
        _Excluido_devm_W = Nothing
        _Obs_devm_W = Nothing
        _Anexos_devm_W = Nothing
			' Aggregates added through TearOff are not tracked in these fields, so this flush is
			' what removes them from the query.
			Me._entity.Query.FlushAggregateParameters()

        End Sub

	    Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Built around one JoinParameter from the query's join list. The column properties, TearOff
    ''' and AddJoinCondition all work on that parameter's JoinConditions dictionary, which is keyed
    ''' by column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The clause keeps no copy of the conditions, so every change made through it lands
        ''' directly in the JoinParameter it was given.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)

            Me._joinparameter = JParameter

        End Sub

        ''' <summary>
        ''' The tear-off is created once per JoinClause and wraps the same JoinParameter, so the
        ''' tear-off and AddJoinCondition read and write one shared dictionary.
        ''' </summary>
        Public ReadOnly Property [TearOff] As TearOffJoinParameter
            Get
                If _TearOffJoinParameter Is Nothing Then
                    _TearOffJoinParameter = New TearOffJoinParameter(_joinparameter)
                End If
                Return _TearOffJoinParameter
            End Get
        End Property


        ''' <summary>
        ''' Adds a column from the joined table to the result. The name is passed through unchanged,
        ''' with no brackets or alias added.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        ''' <summary>
        ''' Clears the result columns on the JoinParameter but leaves the join conditions in place;
        ''' ClearJoinConditions handles those.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' Empties the condition dictionary and all twelve cached fields together. Clearing only
        ''' the dictionary would leave the column properties returning conditions that are no longer
        ''' in the join, because a cached field is never looked up again.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_devm_J = Nothing
            Me._Empresa_devm_J = Nothing
            Me._NumNfSai_devm_J = Nothing
            Me._NumNfEnt_devm_J = Nothing
            Me._CodForn_devm_J = Nothing
            Me._Valor_devm_J = Nothing
            Me._Operacao_devm_J = Nothing
            Me._DataCad_devm_J = Nothing
            Me._UsrCad_devm_J = Nothing
            Me._Excluido_devm_J = Nothing
            Me._Obs_devm_J = Nothing
            Me._Anexos_devm_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a join condition on the column named by ColumnParameter. FromJoinClause decides
        ''' whether that name is bare or qualified by another join's alias, and Operand takes effect
        ''' only when a new condition is created.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JCondition As JoinCondition
            Dim ColumnParameterName As String
            If FromJoinClause Is Nothing Then
                ' For example, with FromJoinClause Nothing and Parameters.CodForn_devm the key is
                ' "CodForn_devm", the same key the tear-off uses.
                ColumnParameterName = ColumnParameter.Name.Replace("@", "")
            Else
                ' For example, with a FromJoinClause whose alias is D and Parameters.CodForn_devm
                ' the key becomes "[D].[CodForn_devm]", so it never collides with the bare key
                ' above.
                ColumnParameterName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition under this key is returned unchanged, so a second call with a
            ' different Operand does not alter its operator.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnParameterName) Then
                JCondition = Me._joinparameter.JoinConditions(ColumnParameterName)
            Else
                ' The new condition gets an empty string, False and two Nothing arguments. The
                ' last argument is Nothing here, where the tear-off passes "DevolucaoMaterial" in
                ' that position.
                JCondition = New JoinCondition(ColumnParameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JCondition)
            End If

            Return JCondition
        End Function

        #Region "TearOff JoinParameter"
        ''' <summary>
        ''' Looks up the join condition for a column by name and creates it only when absent, so
        ''' repeated reads never add duplicates. The key is the bare column name, the same key
        ''' AddJoinCondition uses when FromJoinClause is Nothing, so both paths share one condition
        ''' object.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
		Public class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
		    End Sub
		
            Public ReadOnly Property Num_devm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key is ColumnNames.Num_devm, the bare column name. Conditions added
                    ' through AddJoinCondition with a FromJoinClause use a bracketed key and are
                    ' not found by this lookup.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_devm) Then
                        where = _clause.JoinConditions(ColumnNames.Num_devm)
                    Else
                        ' A condition built here is always created with Operand Equal, whereas
                        ' AddJoinCondition takes the operand as an argument.
                        where = New JoinCondition(ColumnNames.Num_devm, Parameters.Num_devm, "", WhereParameter.Operand.Equal, False, Nothing, "DevolucaoMaterial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_devm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_devm) Then
                        where = _clause.JoinConditions(ColumnNames.Empresa_devm)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_devm, Parameters.Empresa_devm, "", WhereParameter.Operand.Equal, False, Nothing, "DevolucaoMaterial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNfSai_devm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumNfSai_devm) Then
                        where = _clause.JoinConditions(ColumnNames.NumNfSai_devm)
                    Else
                        where = New JoinCondition(ColumnNames.NumNfSai_devm, Parameters.NumNfSai_devm, "", WhereParameter.Operand.Equal, False, Nothing, "DevolucaoMaterial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNfEnt_devm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumNfEnt_devm) Then
                        where = _clause.JoinConditions(ColumnNames.NumNfEnt_devm)
                    Else
                        where = New JoinCondition(ColumnNames.NumNfEnt_devm, Parameters.NumNfEnt_devm, "", WhereParameter.Operand.Equal, False, Nothing, "DevolucaoMaterial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_devm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodForn_devm) Then
                        where = _clause.JoinConditions(ColumnNames.CodForn_devm)
                    Else
                        where = New JoinCondition(ColumnNames.CodForn_devm, Parameters.CodForn_devm, "", WhereParameter.Operand.Equal, False, Nothing, "DevolucaoMaterial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_devm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_devm) Then
                        where = _clause.JoinConditions(ColumnNames.Valor_devm)
                    Else
                        where = New JoinCondition(ColumnNames.Valor_devm, Parameters.Valor_devm, "", WhereParameter.Operand.Equal, False, Nothing, "DevolucaoMaterial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Operacao_devm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Operacao_devm) Then
                        where = _clause.JoinConditions(ColumnNames.Operacao_devm)
                    Else
                        where = New JoinCondition(ColumnNames.Operacao_devm, Parameters.Operacao_devm, "", WhereParameter.Operand.Equal, False, Nothing, "DevolucaoMaterial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_devm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_devm) Then
                        where = _clause.JoinConditions(ColumnNames.DataCad_devm)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_devm, Parameters.DataCad_devm, "", WhereParameter.Operand.Equal, False, Nothing, "DevolucaoMaterial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_devm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_devm) Then
                        where = _clause.JoinConditions(ColumnNames.UsrCad_devm)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_devm, Parameters.UsrCad_devm, "", WhereParameter.Operand.Equal, False, Nothing, "DevolucaoMaterial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Excluido_devm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Excluido_devm) Then
                        where = _clause.JoinConditions(ColumnNames.Excluido_devm)
                    Else
                        where = New JoinCondition(ColumnNames.Excluido_devm, Parameters.Excluido_devm, "", WhereParameter.Operand.Equal, False, Nothing, "DevolucaoMaterial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_devm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obs_devm) Then
                        where = _clause.JoinConditions(ColumnNames.Obs_devm)
                    Else
                        where = New JoinCondition(ColumnNames.Obs_devm, Parameters.Obs_devm, "", WhereParameter.Operand.Equal, False, Nothing, "DevolucaoMaterial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_devm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_devm) Then
                        where = _clause.JoinConditions(ColumnNames.Anexos_devm)
                    Else
                        where = New JoinCondition(ColumnNames.Anexos_devm, Parameters.Anexos_devm, "", WhereParameter.Operand.Equal, False, Nothing, "DevolucaoMaterial")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


			Private _clause as JoinParameter

		End Class
        #End Region

        ''' <summary>
        ''' The cache lives in this JoinClause instance only. JoinsProxy hands out a new JoinClause
        ''' on each lookup, but the keyed lookup in TearOff still returns the existing condition.
        ''' </summary>
        Public ReadOnly Property Num_devm() As JoinCondition
            Get
                If _Num_devm_J Is Nothing Then
                    _Num_devm_J = TearOff.Num_devm
                End If
                Return _Num_devm_J
            End Get
        End Property

        Public ReadOnly Property Empresa_devm() As JoinCondition
            Get
                If _Empresa_devm_J Is Nothing Then
                    _Empresa_devm_J = TearOff.Empresa_devm
                End If
                Return _Empresa_devm_J
            End Get
        End Property

        Public ReadOnly Property NumNfSai_devm() As JoinCondition
            Get
                If _NumNfSai_devm_J Is Nothing Then
                    _NumNfSai_devm_J = TearOff.NumNfSai_devm
                End If
                Return _NumNfSai_devm_J
            End Get
        End Property

        Public ReadOnly Property NumNfEnt_devm() As JoinCondition
            Get
                If _NumNfEnt_devm_J Is Nothing Then
                    _NumNfEnt_devm_J = TearOff.NumNfEnt_devm
                End If
                Return _NumNfEnt_devm_J
            End Get
        End Property

        Public ReadOnly Property CodForn_devm() As JoinCondition
            Get
                If _CodForn_devm_J Is Nothing Then
                    _CodForn_devm_J = TearOff.CodForn_devm
                End If
                Return _CodForn_devm_J
            End Get
        End Property

        Public ReadOnly Property Valor_devm() As JoinCondition
            Get
                If _Valor_devm_J Is Nothing Then
                    _Valor_devm_J = TearOff.Valor_devm
                End If
                Return _Valor_devm_J
            End Get
        End Property

        Public ReadOnly Property Operacao_devm() As JoinCondition
            Get
                If _Operacao_devm_J Is Nothing Then
                    _Operacao_devm_J = TearOff.Operacao_devm
                End If
                Return _Operacao_devm_J
            End Get
        End Property

        Public ReadOnly Property DataCad_devm() As JoinCondition
            Get
                If _DataCad_devm_J Is Nothing Then
                    _DataCad_devm_J = TearOff.DataCad_devm
                End If
                Return _DataCad_devm_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_devm() As JoinCondition
            Get
                If _UsrCad_devm_J Is Nothing Then
                    _UsrCad_devm_J = TearOff.UsrCad_devm
                End If
                Return _UsrCad_devm_J
            End Get
        End Property

        Public ReadOnly Property Excluido_devm() As JoinCondition
            Get
                If _Excluido_devm_J Is Nothing Then
                    _Excluido_devm_J = TearOff.Excluido_devm
                End If
                Return _Excluido_devm_J
            End Get
        End Property

        Public ReadOnly Property Obs_devm() As JoinCondition
            Get
                If _Obs_devm_J Is Nothing Then
                    _Obs_devm_J = TearOff.Obs_devm
                End If
                Return _Obs_devm_J
            End Get
        End Property

        Public ReadOnly Property Anexos_devm() As JoinCondition
            Get
                If _Anexos_devm_J Is Nothing Then
                    _Anexos_devm_J = TearOff.Anexos_devm
                End If
                Return _Anexos_devm_J
            End Get
        End Property

    Private _Num_devm_J As JoinCondition = Nothing
    Private _Empresa_devm_J As JoinCondition = Nothing
    Private _NumNfSai_devm_J As JoinCondition = Nothing
    Private _NumNfEnt_devm_J As JoinCondition = Nothing
    Private _CodForn_devm_J As JoinCondition = Nothing
    Private _Valor_devm_J As JoinCondition = Nothing
    Private _Operacao_devm_J As JoinCondition = Nothing
    Private _DataCad_devm_J As JoinCondition = Nothing
    Private _UsrCad_devm_J As JoinCondition = Nothing
    Private _Excluido_devm_J As JoinCondition = Nothing
    Private _Obs_devm_J As JoinCondition = Nothing
    Private _Anexos_devm_J As JoinCondition = Nothing

    Private _joinparameter As JoinParameter
    Private _TearOffJoinParameter As TearOffJoinParameter
    End Class


    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinsProxy
            Inherits DynamicQuery.ListJoinsParameter

            ''' <summary>
            ''' Returns Nothing for an alias not in the list. Each read wraps the stored
            ''' JoinParameter in a new JoinClause.
            ''' </summary>
            Default Public ReadOnly Property JoinName(ByVal JoinedAlias As String) As JoinClause
                Get
                    If Me.Contains(JoinedAlias) Then
                        ' The returned clause is not cached. Properties cached on one returned
                        ' clause are not seen through the next lookup of the same alias, though
                        ' both clauses share the stored JoinParameter.
                        Return New JoinClause(MyBase.Item(JoinedAlias))
                    Else
                        Return Nothing
                    End If
                End Get
            End Property
    End Class


	Public ReadOnly Property Joins() As JoinsProxy

        Get
            ' The proxy is created once per entity and passed to Query.SetJoins only on that first
            ' access.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                ' The object stored in _joins is the same one handed to the query. Joins added to
                ' the list returned here are therefore the ones the query sees.
                MyBase.Query.SetJoins(CType(_joins, Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter))
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#Region "Validação Dados"

    ''' <summary>
    ''' Single validation entry point, so AddNew, Insert and Alter apply the same rules.
    ''' </summary>
    Private Sub ValidaDados(objDevolucaoMaterialInfo As DevolucaoMaterialInfo)
        Try
            ' Only the not-null rules run here. Any check added to this method applies to AddNew,
            ' Insert and Alter at once.
            ValidaDadosNotNull(objDevolucaoMaterialInfo)
        Catch ex As Exception
            ' Throw with no argument rethrows the caught exception with its original type and
            ' stack trace, so callers see ExceptionValoresInvalidos exactly as it was raised.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Num_devm As Integer)

    End Sub

    ''' <summary>
    ''' DataCad_devm and UsrCad_devm are required. Every missing name is gathered into one
    ''' comma-separated list, for example "DataCad_devm,UsrCad_devm,", so a single
    ''' ExceptionValoresInvalidos reports all of them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objDevolucaoMaterialInfo As DevolucaoMaterialInfo)
        ' The list starts empty, and the test at the end throws only when at least one name has
        ' been added, so valid data passes without any exception.
        Dim ColumnsErrors As String = ""
        Try
            If objDevolucaoMaterialInfo.DataCad_devm = "#12:00:00 AM#" Then
                ColumnsErrors = ColumnsErrors & "DataCad_devm,"
            End If
            ' Only Nothing is rejected; an empty string passes.
            If objDevolucaoMaterialInfo.UsrCad_devm Is Nothing Then
                ColumnsErrors = ColumnsErrors & "UsrCad_devm,"
            End If

            If ColumnsErrors <> "" Then
                ' The first argument is an empty string and the second is the name list with its
                ' trailing comma. When only the user is missing, that list is "UsrCad_devm,".
                Throw New ExceptionValoresInvalidos("", ColumnsErrors)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

#Region "Inclusão"


    Public Overloads Sub AddNew(objDevolucaoMaterialInfo As DevolucaoMaterialInfo)

        Try
            ' Validation runs before any row is added or changed, so invalid data leaves the
            ' loaded rows as they were.
            ValidaDados(objDevolucaoMaterialInfo)

            ' With rows loaded, the key is looked up first. If it is found, the current row is
            ' overwritten instead of a new row being added. With no rows loaded, a new row is
            ' always added.
            If MyBase.RowCount <> 0 Then
                ' When the key is found, the cursor stays on that row and DefaultView.EOF is
                ' false, so the copying below overwrites the row in place. A miss leaves EOF true.
                MyBase.FindByPrimaryKey(objDevolucaoMaterialInfo)
                If DefaultView.EOF Then
                    ' MyBase.AddNew is called directly here, so an override of the parameterless
                    ' AddNew in a subclass is skipped on this path.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_devm is not copied because it is the identity and comes from the database. Only
            ' NumNfSai_devm and Obs_devm carry NULL across; every other column takes the info
            ' object's value as it stands.
            Me.Empresa_devm = objDevolucaoMaterialInfo.Empresa_devm
            ' The null test uses the column name from the info object's ColumnNames, and
            ' SetColumnNull here uses that same name. The info class and this table must therefore
            ' name the column identically.
            If objDevolucaoMaterialInfo.IsColumnNull(objDevolucaoMaterialInfo.ColumnNames().NumNfSai_devm) = True Then
                MyBase.SetColumnNull(objDevolucaoMaterialInfo.ColumnNames().NumNfSai_devm)
            Else
                Me.NumNfSai_devm = objDevolucaoMaterialInfo.NumNfSai_devm
            End If
            ' NumNfEnt_devm, CodForn_devm, Valor_devm, Operacao_devm and Anexos_devm are copied
            ' without a null test. A NULL in the info object arrives here as whatever its typed
            ' getter returns.
            Me.NumNfEnt_devm = objDevolucaoMaterialInfo.NumNfEnt_devm
            Me.CodForn_devm = objDevolucaoMaterialInfo.CodForn_devm
            Me.Valor_devm = objDevolucaoMaterialInfo.Valor_devm
            Me.Operacao_devm = objDevolucaoMaterialInfo.Operacao_devm
            ' DataCad_devm and UsrCad_devm have just passed ValidaDados, so the values it rejects
            ' are never copied into the row.
            Me.DataCad_devm = objDevolucaoMaterialInfo.DataCad_devm
            Me.UsrCad_devm = objDevolucaoMaterialInfo.UsrCad_devm
            Me.Excluido_devm = objDevolucaoMaterialInfo.Excluido_devm
            If objDevolucaoMaterialInfo.IsColumnNull(objDevolucaoMaterialInfo.ColumnNames().Obs_devm) = True Then
                MyBase.SetColumnNull(objDevolucaoMaterialInfo.ColumnNames().Obs_devm)
            Else
                Me.Obs_devm = objDevolucaoMaterialInfo.Obs_devm
            End If
            Me.Anexos_devm = objDevolucaoMaterialInfo.Anexos_devm


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so invalid data throws before any insert is attempted.
    ''' </summary>
    Public Function Insert(objDevolucaoMaterialInfo As DevolucaoMaterialInfo) As Integer
        Try
            ValidaDados(objDevolucaoMaterialInfo)

            ' The returned number is read from the info object after MyBase.Insert runs.
            MyBase.Insert(objDevolucaoMaterialInfo)
            Return objDevolucaoMaterialInfo.Num_devm
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Alteração"
    ''' <summary>
    ''' Validates with the same rules as the insert before the base update runs.
    ''' </summary>
    Public Sub Alter(objDevolucaoMaterialInfo As DevolucaoMaterialInfo)
        Try
            ' Validation runs before MyBase.Alter, so a rejected object leaves both the database
            ' and the loaded rows untouched by this call.
            ValidaDados(objDevolucaoMaterialInfo)
            MyBase.Alter(objDevolucaoMaterialInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Exclusão"


    ''' <summary>
    ''' Builds an info object with only the key set; the other fields keep their defaults.
    ''' </summary>
    Public Sub Delete(Num_devm As Integer)
        Dim DevolucaoMaterial As DevolucaoMaterialInfo
        Try

            ValidaDELETE(Num_devm)

            DevolucaoMaterial = New DevolucaoMaterialInfo
            ' GetDeleteCommand appends only the key parameter, so the other fields of this object
            ' never enter the DELETE statement.
            DevolucaoMaterial.Num_devm = Num_devm

            ' This goes through the overload below, so the local recordset is also updated on this
            ' path.
            Delete(DevolucaoMaterial)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(objDevolucaoMaterialInfo As DevolucaoMaterialInfo)
        Dim objDevolucaoMaterial As New DevolucaoMaterial
        Try

            ValidaDELETE(objDevolucaoMaterialInfo.Num_devm)

            ' The database row is deleted first. The local removal below runs only if this call
            ' returns without throwing.
            MyBase.Delete(objDevolucaoMaterialInfo)

            ' After the database delete, the same row is also dropped from the loaded recordset.
            ' Position and filter are stored before the search and restored after it, so the
            ' caller's cursor and filter survive.
            If MyBase.RowCount <> 0 Then

                MyBase.ArmazenarPosicaoEFiltro()

                Dim objDevolucaoMaterialBuscaInfo As New DevolucaoMaterialInfo
                objDevolucaoMaterialBuscaInfo.Num_devm = objDevolucaoMaterialInfo.Num_devm
                ' The search uses a new info object that holds only the key, so other values in
                ' the caller's object cannot affect which loaded row is found.
                MyBase.FindByPrimaryKey(objDevolucaoMaterialBuscaInfo)

                ' The row may not be in the loaded set; in that case nothing local changes.
                If Not (DefaultView.EOF) Then
                    ' adAffectCurrent limits the delete to the row FindByPrimaryKey landed on.
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Commits the local removal for the current row only.
                    AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' This runs whether or not the row was found, so the position and filter saved
                ' above are put back in both cases.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Get Info"
    Public Function GetInfoData() As DevolucaoMaterialInfo

        ' A new object is built on every call, so changes made to it never reach the recordset.
        Dim objDevolucaoMaterialInfo As New DevolucaoMaterialInfo

        ' With no current row, where BOF or EOF is true as in an empty recordset, a fresh info
        ' object is returned with nothing copied.
        If Not (DefaultView.EOF) AndAlso Not (DefaultView.BOF) Then

            ' Num_devm is copied here even though AddNew never copies it back. Passing this object
            ' to AddNew uses it only for the key lookup.
            objDevolucaoMaterialInfo.Num_devm = Me.Num_devm

            objDevolucaoMaterialInfo.Empresa_devm = Me.Empresa_devm

            ' When the column is NULL, the info object's NumNfSai_devm is left unset.
            If Not Me.IsColumnNull("NumNfSai_devm") Then
                ' The column name is a literal here, while AddNew takes it from the info object's
                ' ColumnNames. Both must name the same column.
                objDevolucaoMaterialInfo.NumNfSai_devm = Me.NumNfSai_devm
            End If

            objDevolucaoMaterialInfo.NumNfEnt_devm = Me.NumNfEnt_devm

            objDevolucaoMaterialInfo.CodForn_devm = Me.CodForn_devm

            objDevolucaoMaterialInfo.Valor_devm = Me.Valor_devm

            objDevolucaoMaterialInfo.Operacao_devm = Me.Operacao_devm

            objDevolucaoMaterialInfo.DataCad_devm = Me.DataCad_devm

            objDevolucaoMaterialInfo.UsrCad_devm = Me.UsrCad_devm

            objDevolucaoMaterialInfo.Excluido_devm = Me.Excluido_devm

            ' When the column is NULL, the info object's Obs_devm is left unset.
            If Not Me.IsColumnNull("Obs_devm") Then
                objDevolucaoMaterialInfo.Obs_devm = Me.Obs_devm
            End If

            objDevolucaoMaterialInfo.Anexos_devm = Me.Anexos_devm

        End If

        ' The object is returned whether or not anything was copied, so a non-Nothing result does
        ' not by itself mean a current row existed.
        Return objDevolucaoMaterialInfo

    End Function

#End Region
End Class
