' Maps rows of the AcresDescMedicao table onto a recordset-backed entity that loads, edits,
' inserts, updates and deletes them through ADO commands built on the base SqlClientEntity. Typed
' properties read and write the current row's columns, and the s_ string properties turn an empty
' string into a database null. The nested Where, Aggregate and join classes add conditions to the
' entity's shared Query object, and each caches its column conditions so repeated reads do not
' register them twice. LoadByPrimaryKey, GetDeleteCommand and the Delete and AddNew overloads all
' work on the same seven key columns. The info-object overloads of AddNew and Delete also update
' the rows already loaded in the recordset.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract base whose column properties are all Overridable, so a derived class can change how one
''' column is read or written while the SQL text built here stays the same.
''' </summary>
Public MustInherit Class _AcresDescMedicao
	Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column; each typed property passes its slot with the column name to
    ''' the base GetField, so this one object serves all eleven typed properties and needs a member
    ''' for every column in ColumnNames.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until Joins is first read, which creates it and registers it with the Query in
    ''' the same step, so an entity that never touches Joins gives the Query no join list.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' QuerySource names the table for LoadAll, LoadByPrimaryKey, the insert, update and delete
        ' commands and the table passed with each Where condition. The JoinCondition constructors
        ' further down spell the table name as a literal instead, so renaming the table means
        ' changing both places.
        Me.QuerySource = "AcresDescMedicao"
    End Sub

    ''' <summary>
    ''' Adds an empty row through the base class; the info overload below calls the same base method
    ''' only when no loaded row already has the info's key.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' Left as Nothing because the statement below has no placeholders to bind.
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The key arguments come in alphabetical order of column name, matching GetPrimaryKeyFields,
    ''' not the table's column order: LoadByPrimaryKey(5, 120, 1, 3, 7, 2, 0) means CodMed_Acd 5,
    ''' Contrato_Acd 120, Empresa_Acd 1, NumParc_Acd 3, NumProc_Acd 7, Num_Acd 2 and Tipo_Acd 0.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodMed_Acd As Integer, ByVal Contrato_Acd As Integer, ByVal Empresa_Acd As Short, ByVal NumParc_Acd As Short, ByVal NumProc_Acd As Integer, ByVal Num_Acd As Integer, ByVal Tipo_Acd As Byte) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim filtro As String = ""

        ' Parameters go into the dictionary in column order, Empresa_Acd first, the same order
        ' GetDeleteCommand appends them, even though the arguments arrive alphabetically.
        parametros.Add(Parameters.Empresa_Acd, Empresa_Acd)
        parametros.Add(Parameters.Contrato_Acd, Contrato_Acd)
        parametros.Add(Parameters.CodMed_Acd, CodMed_Acd)
        parametros.Add(Parameters.NumProc_Acd, NumProc_Acd)
        parametros.Add(Parameters.NumParc_Acd, NumParc_Acd)
        parametros.Add(Parameters.Num_Acd, Num_Acd)
        parametros.Add(Parameters.Tipo_Acd, Tipo_Acd)

        ' The text produced from the parameter dictionary is placed before the SELECT, the same
        ' prefix-then-statement layout GetDeleteCommand uses with its command.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' filtro is still empty when it is concatenated here, so the text ends with "WHERE "; the
        ' key condition from GetWherePrimaryKey is appended once, in the LoadFromSql call. Moving
        ' the assignment above this line would put the condition into the text twice.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & filtro
        filtro = MyBase.GetWherePrimaryKey()

        ' The result of the base LoadFromSql is returned as is, so the meaning of True or False is
        ' the base class's.
        Return MyBase.LoadFromSql(sql & filtro, parametros, CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As AcresDescMedicaoColumnNames
        ' A Static local in an instance method is kept per entity, so each entity builds one
        ' AcresDescMedicaoColumnNames on the first call and returns that same object afterwards.
        Static nomesColunas As AcresDescMedicaoColumnNames
        If nomesColunas Is Nothing Then
            nomesColunas = New AcresDescMedicaoColumnNames()
        End If
        Return nomesColunas
    End Function

#Region "Properties"
    ''' <summary>
    ''' Empresa_Acd is a SmallInt column and so is read and written as Short. Each typed property
    ''' follows its column's type in Parameters: SmallInt as Short, Int as Integer, TinyInt as Byte
    ''' and the 18,6 adDouble as Double.
    ''' </summary>
    Public Overridable Property Empresa_Acd() As Short
        Get
            ' The getter and setter both go through GetField with the same slot and column name,
            ' so the read and the write address the same field of the current row.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Acd, ColumnNames.Empresa_Acd))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_Acd, ColumnNames.Empresa_Acd), value)
        End Set
    End Property

    ''' <summary>
    ''' Contrato_Acd is an Int key column, handled as Integer with the GetInteger and SetInteger
    ''' helpers.
    ''' </summary>
    Public Overridable Property Contrato_Acd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_Acd, ColumnNames.Contrato_Acd))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_Acd, ColumnNames.Contrato_Acd), value)
        End Set
    End Property

    Public Overridable Property CodMed_Acd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodMed_Acd, ColumnNames.CodMed_Acd))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodMed_Acd, ColumnNames.CodMed_Acd), value)
        End Set
    End Property

    Public Overridable Property NumProc_Acd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_Acd, ColumnNames.NumProc_Acd))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_Acd, ColumnNames.NumProc_Acd), value)
        End Set
    End Property

    ''' <summary>
    ''' NumParc_Acd is SmallInt and so Short, whereas NumParcFilho_Acd further down is Int and uses
    ''' Integer; a value such as 40000 fits only the latter.
    ''' </summary>
    Public Overridable Property NumParc_Acd() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumParc_Acd, ColumnNames.NumParc_Acd))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumParc_Acd, ColumnNames.NumParc_Acd), value)
        End Set
    End Property

    Public Overridable Property Num_Acd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_Acd, ColumnNames.Num_Acd))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_Acd, ColumnNames.Num_Acd), value)
        End Set
    End Property

    ''' <summary>
    ''' Tipo_Acd is a TinyInt key column, so as a Byte it only spans 0 to 255.
    ''' </summary>
    Public Overridable Property Tipo_Acd() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_Acd, ColumnNames.Tipo_Acd))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_Acd, ColumnNames.Tipo_Acd), value)
        End Set
    End Property

    ''' <summary>
    ''' Modo_Acd is TinyInt like Tipo_Acd but is not part of the key; AddNew copies it
    ''' unconditionally.
    ''' </summary>
    Public Overridable Property Modo_Acd() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Modo_Acd, ColumnNames.Modo_Acd))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Modo_Acd, ColumnNames.Modo_Acd), value)
        End Set
    End Property

    ''' <summary>
    ''' Valor_Acd maps to the adDouble parameter with precision 18 and scale 6; the property exposes
    ''' it as Double.
    ''' </summary>
    Public Overridable Property Valor_Acd() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_Acd, ColumnNames.Valor_Acd))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Valor_Acd, ColumnNames.Valor_Acd), value)
        End Set
    End Property

    ''' <summary>
    ''' NumProcFilho_Acd and NumParcFilho_Acd are the two columns AddNew and GetInfoData treat as
    ''' nullable. This typed getter does not check for null itself, so callers test IsColumnNull or
    ''' read s_NumProcFilho_Acd, which returns an empty string for null.
    ''' </summary>
    Public Overridable Property NumProcFilho_Acd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProcFilho_Acd, ColumnNames.NumProcFilho_Acd))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProcFilho_Acd, ColumnNames.NumProcFilho_Acd), value)
        End Set
    End Property

    Public Overridable Property NumParcFilho_Acd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParcFilho_Acd, ColumnNames.NumParcFilho_Acd))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumParcFilho_Acd, ColumnNames.NumParcFilho_Acd), value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' A null column reads as an empty string. Writing an empty string, or Nothing, which VB's =
    ''' operator treats as equal to String.Empty, sets the column to null. Any other text is
    ''' converted to a Short by SetShortAsString and stored through the typed setter, so assigning
    ''' "12" ends with Empresa_Acd holding 12.
    ''' </summary>
    Public Overridable Property s_Empresa_Acd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_Acd) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Acd, ColumnNames.Empresa_Acd))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_Acd)
            Else
                ' Going through the typed property rather than setting the field directly keeps
                ' one write path, so a derived class overriding Empresa_Acd also sees writes made
                ' through the string form.
                Empresa_Acd = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string rule as s_Empresa_Acd, with the text converted to Integer.
    ''' </summary>
    Public Overridable Property s_Contrato_Acd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Contrato_Acd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_Acd, ColumnNames.Contrato_Acd))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Contrato_Acd)
            Else
                Contrato_Acd = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodMed_Acd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodMed_Acd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodMed_Acd, ColumnNames.CodMed_Acd))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodMed_Acd)
            Else
                CodMed_Acd = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_Acd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProc_Acd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_Acd, ColumnNames.NumProc_Acd))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumProc_Acd)
            Else
                NumProc_Acd = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule as s_Empresa_Acd for the SmallInt NumParc_Acd; text such as "40000" lies outside
    ''' the Short range this column uses.
    ''' </summary>
    Public Overridable Property s_NumParc_Acd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumParc_Acd) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumParc_Acd, ColumnNames.NumParc_Acd))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumParc_Acd)
            Else
                NumParc_Acd = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_Acd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_Acd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Acd, ColumnNames.Num_Acd))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_Acd)
            Else
                Num_Acd = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tipo_Acd text is converted to a Byte, so only values from 0 to 255 fit.
    ''' </summary>
    Public Overridable Property s_Tipo_Acd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_Acd) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_Acd, ColumnNames.Tipo_Acd))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_Acd)
            Else
                Tipo_Acd = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Modo_Acd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Modo_Acd) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Modo_Acd, ColumnNames.Modo_Acd))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Modo_Acd)
            Else
                Modo_Acd = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text is parsed with SetDoubleAsString and shown with GetDoubleAsString, so the base
    ''' class's rules decide how decimals are written and read.
    ''' </summary>
    Public Overridable Property s_Valor_Acd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Valor_Acd) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_Acd, ColumnNames.Valor_Acd))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Valor_Acd)
            Else
                Valor_Acd = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For the two nullable child columns this property is how a caller clears them: assigning an
    ''' empty string calls SetColumnNull instead of storing zero.
    ''' </summary>
    Public Overridable Property s_NumProcFilho_Acd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProcFilho_Acd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcFilho_Acd, ColumnNames.NumProcFilho_Acd))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumProcFilho_Acd)
            Else
                NumProcFilho_Acd = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule as s_NumProcFilho_Acd; the text is converted to Integer because this column is
    ''' Int, not SmallInt like NumParc_Acd.
    ''' </summary>
    Public Overridable Property s_NumParcFilho_Acd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumParcFilho_Acd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcFilho_Acd, ColumnNames.NumParcFilho_Acd))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumParcFilho_Acd)
            Else
                NumParcFilho_Acd = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on this entity's Query. Each column property caches the
    ''' WhereParameter it first obtains from TearOff, so reading Where.Tipo_Acd twice yields one
    ''' registered condition, while each read of a TearOff property registers another.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            ' The entity passed in is the one whose Query receives every condition; Where passes
            ' Me, and the clause keeps that reference for its whole life.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Reading a property here always adds a new parameter, so going through TearOff directly
        ''' is how one column gets more than one condition in the same Query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_Acd() As WhereParameter
                Get
                    ' The condition is built with the Equal operand and the column's parameter
                    ' from Parameters, then registered under QuerySource before it is returned, so
                    ' merely reading this property has already changed the Query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Acd, Parameters.Empresa_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_Acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_Acd, Parameters.Contrato_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodMed_Acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMed_Acd, Parameters.CodMed_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_Acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_Acd, Parameters.NumProc_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_Acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_Acd, Parameters.NumParc_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Acd, Parameters.Num_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_Acd() As WhereParameter
                Get
                    ' Same pattern for the TinyInt key column Tipo_Acd; the registered condition
                    ' carries the parameter produced by Parameters.Tipo_Acd.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Acd, Parameters.Tipo_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Modo_Acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Modo_Acd, Parameters.Modo_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_Acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Acd, Parameters.Valor_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcFilho_Acd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProcFilho_Acd, Parameters.NumProcFilho_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcFilho_Acd() As WhereParameter
                Get
                    ' The child columns can be filtered like any other; whether a null value
                    ' matches an Equal condition is left to the Query and the database.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcFilho_Acd, Parameters.NumParcFilho_Acd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' One tear-off per clause, created on first use; it holds only a back reference to this
        ''' clause, so sharing it adds no state.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The first read registers the condition through TearOff; later reads return the cached
        ''' parameter without registering it again, until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Empresa_Acd() As WhereParameter 
            Get
                If _Empresa_Acd_W Is Nothing Then
                    _Empresa_Acd_W = TearOff.Empresa_Acd
                End If
                Return _Empresa_Acd_W
            End Get
        End Property

        Public ReadOnly Property Contrato_Acd() As WhereParameter 
            Get
                If _Contrato_Acd_W Is Nothing Then
                    _Contrato_Acd_W = TearOff.Contrato_Acd
                End If
                Return _Contrato_Acd_W
            End Get
        End Property

        Public ReadOnly Property CodMed_Acd() As WhereParameter 
            Get
                If _CodMed_Acd_W Is Nothing Then
                    _CodMed_Acd_W = TearOff.CodMed_Acd
                End If
                Return _CodMed_Acd_W
            End Get
        End Property

        Public ReadOnly Property NumProc_Acd() As WhereParameter 
            Get
                If _NumProc_Acd_W Is Nothing Then
                    _NumProc_Acd_W = TearOff.NumProc_Acd
                End If
                Return _NumProc_Acd_W
            End Get
        End Property

        Public ReadOnly Property NumParc_Acd() As WhereParameter 
            Get
                If _NumParc_Acd_W Is Nothing Then
                    _NumParc_Acd_W = TearOff.NumParc_Acd
                End If
                Return _NumParc_Acd_W
            End Get
        End Property

        Public ReadOnly Property Num_Acd() As WhereParameter 
            Get
                If _Num_Acd_W Is Nothing Then
                    _Num_Acd_W = TearOff.Num_Acd
                End If
                Return _Num_Acd_W
            End Get
        End Property

        Public ReadOnly Property Tipo_Acd() As WhereParameter 
            Get
                If _Tipo_Acd_W Is Nothing Then
                    _Tipo_Acd_W = TearOff.Tipo_Acd
                End If
                Return _Tipo_Acd_W
            End Get
        End Property

        Public ReadOnly Property Modo_Acd() As WhereParameter 
            Get
                If _Modo_Acd_W Is Nothing Then
                    _Modo_Acd_W = TearOff.Modo_Acd
                End If
                Return _Modo_Acd_W
            End Get
        End Property

        Public ReadOnly Property Valor_Acd() As WhereParameter 
            Get
                If _Valor_Acd_W Is Nothing Then
                    _Valor_Acd_W = TearOff.Valor_Acd
                End If
                Return _Valor_Acd_W
            End Get
        End Property

        Public ReadOnly Property NumProcFilho_Acd() As WhereParameter 
            Get
                If _NumProcFilho_Acd_W Is Nothing Then
                    _NumProcFilho_Acd_W = TearOff.NumProcFilho_Acd
                End If
                Return _NumProcFilho_Acd_W
            End Get
        End Property

        Public ReadOnly Property NumParcFilho_Acd() As WhereParameter 
            Get
                If _NumParcFilho_Acd_W Is Nothing Then
                    _NumParcFilho_Acd_W = TearOff.NumParcFilho_Acd
                End If
                Return _NumParcFilho_Acd_W
            End Get
        End Property

        ''' <summary>
        ''' Caches for the column properties above; Nothing means this clause has registered no
        ''' condition for the column since the last reset.
        ''' </summary>
        Private _Empresa_Acd_W As WhereParameter = Nothing
        Private _Contrato_Acd_W As WhereParameter = Nothing
        Private _CodMed_Acd_W As WhereParameter = Nothing
        Private _NumProc_Acd_W As WhereParameter = Nothing
        Private _NumParc_Acd_W As WhereParameter = Nothing
        Private _Num_Acd_W As WhereParameter = Nothing
        Private _Tipo_Acd_W As WhereParameter = Nothing
        Private _Modo_Acd_W As WhereParameter = Nothing
        Private _Valor_Acd_W As WhereParameter = Nothing
        Private _NumProcFilho_Acd_W As WhereParameter = Nothing
        Private _NumParcFilho_Acd_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clearing the caches and flushing the Query go together: flushing alone would leave the
        ''' cached properties returning parameters the Query no longer holds, and clearing alone
        ''' would leave the old conditions in the Query while new reads added more.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Empresa_Acd_W = Nothing
        _Contrato_Acd_W = Nothing
        _CodMed_Acd_W = Nothing
        _NumProc_Acd_W = Nothing
        _NumParc_Acd_W = Nothing
        _Num_Acd_W = Nothing
        _Tipo_Acd_W = Nothing
        _Modo_Acd_W = Nothing
        _Valor_Acd_W = Nothing
        _NumProcFilho_Acd_W = Nothing
        _NumParcFilho_Acd_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Creates one WhereClause per entity, bound to Me, on first read, so all callers share the
    ''' same cached conditions.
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
    ''' Mirrors WhereClause for aggregate parameters: each TearOff read adds a new
    ''' AggregateParameter to the Query, while the column properties keep the first one they obtain.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
    
            Public ReadOnly Property Empresa_Acd() As AggregateParameter
                Get
                    ' Unlike the where conditions, the aggregate parameter is registered without
                    ' QuerySource; only the column name and its parameter go with it.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Acd, Parameters.Empresa_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_Acd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_Acd, Parameters.Contrato_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodMed_Acd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMed_Acd, Parameters.CodMed_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_Acd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_Acd, Parameters.NumProc_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_Acd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_Acd, Parameters.NumParc_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Acd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Acd, Parameters.Num_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_Acd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Acd, Parameters.Tipo_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Modo_Acd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Modo_Acd, Parameters.Modo_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_Acd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Acd, Parameters.Valor_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcFilho_Acd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProcFilho_Acd, Parameters.NumProcFilho_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcFilho_Acd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcFilho_Acd, Parameters.NumParcFilho_Acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
    
        ''' <summary>
        ''' Created once per aggregate clause on first use and reused after that.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
    
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Cached like the where properties, so repeated reads add only one aggregate parameter for
        ''' the column until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_Acd() As AggregateParameter 
            Get
                If _Empresa_Acd_W Is Nothing Then
                    _Empresa_Acd_W = TearOff.Empresa_Acd
                End If
                Return _Empresa_Acd_W
            End Get
        End Property

        Public ReadOnly Property Contrato_Acd() As AggregateParameter 
            Get
                If _Contrato_Acd_W Is Nothing Then
                    _Contrato_Acd_W = TearOff.Contrato_Acd
                End If
                Return _Contrato_Acd_W
            End Get
        End Property

        Public ReadOnly Property CodMed_Acd() As AggregateParameter 
            Get
                If _CodMed_Acd_W Is Nothing Then
                    _CodMed_Acd_W = TearOff.CodMed_Acd
                End If
                Return _CodMed_Acd_W
            End Get
        End Property

        Public ReadOnly Property NumProc_Acd() As AggregateParameter 
            Get
                If _NumProc_Acd_W Is Nothing Then
                    _NumProc_Acd_W = TearOff.NumProc_Acd
                End If
                Return _NumProc_Acd_W
            End Get
        End Property

        Public ReadOnly Property NumParc_Acd() As AggregateParameter 
            Get
                If _NumParc_Acd_W Is Nothing Then
                    _NumParc_Acd_W = TearOff.NumParc_Acd
                End If
                Return _NumParc_Acd_W
            End Get
        End Property

        Public ReadOnly Property Num_Acd() As AggregateParameter 
            Get
                If _Num_Acd_W Is Nothing Then
                    _Num_Acd_W = TearOff.Num_Acd
                End If
                Return _Num_Acd_W
            End Get
        End Property

        Public ReadOnly Property Tipo_Acd() As AggregateParameter 
            Get
                If _Tipo_Acd_W Is Nothing Then
                    _Tipo_Acd_W = TearOff.Tipo_Acd
                End If
                Return _Tipo_Acd_W
            End Get
        End Property

        Public ReadOnly Property Modo_Acd() As AggregateParameter 
            Get
                If _Modo_Acd_W Is Nothing Then
                    _Modo_Acd_W = TearOff.Modo_Acd
                End If
                Return _Modo_Acd_W
            End Get
        End Property

        Public ReadOnly Property Valor_Acd() As AggregateParameter 
            Get
                If _Valor_Acd_W Is Nothing Then
                    _Valor_Acd_W = TearOff.Valor_Acd
                End If
                Return _Valor_Acd_W
            End Get
        End Property

        Public ReadOnly Property NumProcFilho_Acd() As AggregateParameter 
            Get
                If _NumProcFilho_Acd_W Is Nothing Then
                    _NumProcFilho_Acd_W = TearOff.NumProcFilho_Acd
                End If
                Return _NumProcFilho_Acd_W
            End Get
        End Property

        Public ReadOnly Property NumParcFilho_Acd() As AggregateParameter 
            Get
                If _NumParcFilho_Acd_W Is Nothing Then
                    _NumParcFilho_Acd_W = TearOff.NumParcFilho_Acd
                End If
                Return _NumParcFilho_Acd_W
            End Get
        End Property

        Private _Empresa_Acd_W As AggregateParameter = Nothing
        Private _Contrato_Acd_W As AggregateParameter = Nothing
        Private _CodMed_Acd_W As AggregateParameter = Nothing
        Private _NumProc_Acd_W As AggregateParameter = Nothing
        Private _NumParc_Acd_W As AggregateParameter = Nothing
        Private _Num_Acd_W As AggregateParameter = Nothing
        Private _Tipo_Acd_W As AggregateParameter = Nothing
        Private _Modo_Acd_W As AggregateParameter = Nothing
        Private _Valor_Acd_W As AggregateParameter = Nothing
        Private _NumProcFilho_Acd_W As AggregateParameter = Nothing
        Private _NumParcFilho_Acd_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Same pairing as WhereClauseReset: the caches are cleared and the Query's aggregate
        ''' parameters flushed, so the next column read registers a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_Acd_W = Nothing
        _Contrato_Acd_W = Nothing
        _CodMed_Acd_W = Nothing
        _NumProc_Acd_W = Nothing
        _NumParc_Acd_W = Nothing
        _Num_Acd_W = Nothing
        _Tipo_Acd_W = Nothing
        _Modo_Acd_W = Nothing
        _Valor_Acd_W = Nothing
        _NumProcFilho_Acd_W = Nothing
        _NumParcFilho_Acd_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

    
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Creates one AggregateClause per entity on first read, bound to Me.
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
    ''' Builds a positional INSERT; the column list and the ? placeholders come from one loop over
    ''' the same parameters, so column i always lines up with the value bound at position i.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command()
        Dim ColumnName as StringBuilder = new StringBuilder()
        Dim ParameterName as StringBuilder = new StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)
        
        For Each p As Parameter In cmd.Parameters
            ColumnName.Append("[")
            ' The column name is the parameter name without its @, so @Modo_Acd becomes
            ' [Modo_Acd]; each parameter name must therefore equal its column name.
            ColumnName.Append(p.Name.Replace("@", ""))
            ColumnName.Append("],")
            ParameterName.Append("?,")
        Next
        
        ' ToString(0, Length - 1) drops the trailing comma; CreateParameters always appends eleven
        ' parameters, so the builders are never empty. With only two parameters the text would
        ' read INSERT INTO [AcresDescMedicao] ([Empresa_Acd],[Contrato_Acd]) VALUES (?,?).
        cmd.CommandText = String.format("INSERT INTO {0} ({1}) VALUES ({2})  ", "[" & Me.QuerySource & "]", ColumnName.ToString(0, ColumnName.Length - 1), ParameterName.ToString(0, ParameterName.Length - 1))
        
        Return cmd
    End Function
    
    ''' <summary>
    ''' Appends the same eleven parameters as the insert and lets the base GetSQLUpdate build the
    ''' statement text from them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)
        
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)    
       
        Return cmd
    End Function

    ''' <summary>
    ''' Appends only the seven key parameters, in the same order LoadByPrimaryKey adds them; the
    ''' WHERE text comes from the base GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_Acd)

        cmd.Parameters.Append(Parameters.Contrato_Acd)

        cmd.Parameters.Append(Parameters.CodMed_Acd)

        cmd.Parameters.Append(Parameters.NumProc_Acd)

        cmd.Parameters.Append(Parameters.NumParc_Acd)

        cmd.Parameters.Append(Parameters.Num_Acd)

        cmd.Parameters.Append(Parameters.Tipo_Acd)

        ' The prefix generated from the command's parameters is written first and the DELETE is
        ' appended to it, which is why the next assignment concatenates instead of replacing the
        ' text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()       

        Return cmd
    End Function

    ''' <summary>
    ''' Shared by the insert and update commands. The append order here sets the order of the INSERT
    ''' column list and its placeholders, and the first seven entries are the key in the delete
    ''' command's order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Empresa_Acd)

        cmd.Parameters.Append(Parameters.Contrato_Acd)

        cmd.Parameters.Append(Parameters.CodMed_Acd)

        cmd.Parameters.Append(Parameters.NumProc_Acd)

        cmd.Parameters.Append(Parameters.NumParc_Acd)

        cmd.Parameters.Append(Parameters.Num_Acd)

        cmd.Parameters.Append(Parameters.Tipo_Acd)

        cmd.Parameters.Append(Parameters.Modo_Acd)

        cmd.Parameters.Append(Parameters.Valor_Acd)

        cmd.Parameters.Append(Parameters.NumProcFilho_Acd)

        cmd.Parameters.Append(Parameters.NumParcFilho_Acd)

    End Sub
    
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Lists the seven key columns alphabetically, the order of the LoadByPrimaryKey and Delete
        ' arguments, not the order in which the key parameters are appended.
        Return New String() { "CodMed_Acd", "Contrato_Acd", "Empresa_Acd", "NumParc_Acd", "NumProc_Acd", "Num_Acd", "Tipo_Acd" }
    End Function
    
    ''' <summary>
    ''' Moves the cursor to the zero-based row Index. Index 3 rewinds and steps forward three times,
    ''' landing on the fourth row. Zero or a negative index leaves the cursor on the first row. An
    ''' index of RowCount or more steps to the last row, leaving the cursor there.
    ''' </summary>
    public Sub Item(ByVal Index As Integer)
        ' When Index is at or past RowCount, the loop runs RowCount - 1 times from the first row:
        ' with RowCount 5 and Index 9 it moves four times, to the fifth row. With RowCount 0 and
        ' Index 0 this branch is taken and the loop body never runs.
        If Index >= Me.RowCount Then
            Me.Rewind
            For i as Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        else		
            If Index <= 0 Then
                Me.Rewind
            Else
                Me.Rewind
                ' The loop runs Index times from the first row, so Index 2 moves twice. Each call
                ' starts again from the first row, so reaching row n always takes n moves.
                For i as Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates the JoinsProxy once and hands it to Query.SetJoins in the same step, so the Query
    ''' and this property always refer to the same list.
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
    ''' Single validation entry for AddNew, Insert and Alter; the bare Throw in the Catch rethrows
    ''' the original exception with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAcresDescMedicaoInfo As AcresDescMedicaoInfo)
        Try
            ValidaDadosNotNull(objAcresDescMedicaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodMed_Acd As Integer, ByVal Contrato_Acd As Integer, ByVal Empresa_Acd As Short, ByVal NumParc_Acd As Short, ByVal NumProc_Acd As Integer, ByVal Num_Acd As Integer, ByVal Tipo_Acd As Byte)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objAcresDescMedicaoInfo As AcresDescMedicaoInfo)
        Dim mensagem As String = ""
        Try
            If mensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", mensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Acts as insert-or-overwrite on the loaded rows. When rows are loaded it searches for the
    ''' info's key and adds a new row only if the search ends at EOF; otherwise the found row stays
    ''' current and the assignments below overwrite it. With no rows loaded, a new row is always
    ''' added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAcresDescMedicaoInfo As AcresDescMedicaoInfo)
        Try
            ValidaDados(objAcresDescMedicaoInfo)

            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objAcresDescMedicaoInfo)
                ' EOF after the search is read as no loaded row having this key.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The nine columns other than the two child columns are copied unconditionally, key
            ' included, so overwriting a found row writes its key back with the same values.
            Empresa_Acd = objAcresDescMedicaoInfo.Empresa_Acd
            Contrato_Acd = objAcresDescMedicaoInfo.Contrato_Acd
            CodMed_Acd = objAcresDescMedicaoInfo.CodMed_Acd
            NumProc_Acd = objAcresDescMedicaoInfo.NumProc_Acd
            NumParc_Acd = objAcresDescMedicaoInfo.NumParc_Acd
            Num_Acd = objAcresDescMedicaoInfo.Num_Acd
            Tipo_Acd = objAcresDescMedicaoInfo.Tipo_Acd
            Modo_Acd = objAcresDescMedicaoInfo.Modo_Acd
            Valor_Acd = objAcresDescMedicaoInfo.Valor_Acd

            ' A null in the info object becomes a null column instead of a default number; the
            ' column name is taken from the info's own ColumnNames.
            If objAcresDescMedicaoInfo.IsColumnNull(objAcresDescMedicaoInfo.ColumnNames().NumProcFilho_Acd) Then
                MyBase.SetColumnNull(objAcresDescMedicaoInfo.ColumnNames().NumProcFilho_Acd)
            Else
                NumProcFilho_Acd = objAcresDescMedicaoInfo.NumProcFilho_Acd
            End If

            If objAcresDescMedicaoInfo.IsColumnNull(objAcresDescMedicaoInfo.ColumnNames().NumParcFilho_Acd) Then
                MyBase.SetColumnNull(objAcresDescMedicaoInfo.ColumnNames().NumParcFilho_Acd)
            Else
                NumParcFilho_Acd = objAcresDescMedicaoInfo.NumParcFilho_Acd
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the info to the base Insert; this method itself neither searches nor
    ''' changes the loaded rows.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objAcresDescMedicaoInfo As AcresDescMedicaoInfo)
        Try
            ValidaDados(objAcresDescMedicaoInfo)
            MyBase.Insert(objAcresDescMedicaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the info to the base Alter; like Insert, it does no search of the
    ''' loaded rows here.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objAcresDescMedicaoInfo As AcresDescMedicaoInfo)
        Try
            ValidaDados(objAcresDescMedicaoInfo)
            MyBase.Alter(objAcresDescMedicaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The arguments follow the alphabetical key order. They are copied into an info object holding
    ''' only the seven key columns, and that object is passed to the info overload below.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodMed_Acd As Integer, ByVal Contrato_Acd As Integer, ByVal Empresa_Acd As Short, ByVal NumParc_Acd As Short, ByVal NumProc_Acd As Integer, ByVal Num_Acd As Integer, ByVal Tipo_Acd As Byte)
        Try
            ValidaDELETE(CodMed_Acd, Contrato_Acd, Empresa_Acd, NumParc_Acd, NumProc_Acd, Num_Acd, Tipo_Acd)

            Dim objAcresDescMedicaoInfo As AcresDescMedicaoInfo = New AcresDescMedicaoInfo()
            objAcresDescMedicaoInfo.Empresa_Acd = Empresa_Acd
            objAcresDescMedicaoInfo.Contrato_Acd = Contrato_Acd
            objAcresDescMedicaoInfo.CodMed_Acd = CodMed_Acd
            objAcresDescMedicaoInfo.NumProc_Acd = NumProc_Acd
            objAcresDescMedicaoInfo.NumParc_Acd = NumParc_Acd
            objAcresDescMedicaoInfo.Num_Acd = Num_Acd
            objAcresDescMedicaoInfo.Tipo_Acd = Tipo_Acd

            Me.Delete(objAcresDescMedicaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base first; then, if rows are loaded, it removes the matching row from
    ''' the local recordset too, so the loaded rows stop showing the deleted record.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objAcresDescMedicaoInfo As AcresDescMedicaoInfo)
        Dim objAcresDescMedicao As AcresDescMedicao = New AcresDescMedicao()
        Try
            ValidaDELETE(objAcresDescMedicaoInfo.CodMed_Acd, objAcresDescMedicaoInfo.Contrato_Acd, objAcresDescMedicaoInfo.Empresa_Acd, objAcresDescMedicaoInfo.NumParc_Acd, objAcresDescMedicaoInfo.NumProc_Acd, objAcresDescMedicaoInfo.Num_Acd, objAcresDescMedicaoInfo.Tipo_Acd)

            MyBase.Delete(objAcresDescMedicaoInfo)

            If MyBase.RowCount <> 0 Then
                ' The position and filter are saved before the key search moves the cursor and
                ' restored at the end, so the caller's place in the recordset is kept across the
                ' search.
                MyBase.ArmazenarPosicaoEFiltro()

                ' Only the key columns are copied into the search object, so no non-key value of
                ' the caller's info takes part in the search.
                Dim objChaveInfo As AcresDescMedicaoInfo = New AcresDescMedicaoInfo()
                objChaveInfo.Empresa_Acd = objAcresDescMedicaoInfo.Empresa_Acd
                objChaveInfo.Contrato_Acd = objAcresDescMedicaoInfo.Contrato_Acd
                objChaveInfo.CodMed_Acd = objAcresDescMedicaoInfo.CodMed_Acd
                objChaveInfo.NumProc_Acd = objAcresDescMedicaoInfo.NumProc_Acd
                objChaveInfo.NumParc_Acd = objAcresDescMedicaoInfo.NumParc_Acd
                objChaveInfo.Num_Acd = objAcresDescMedicaoInfo.Num_Acd
                objChaveInfo.Tipo_Acd = objAcresDescMedicaoInfo.Tipo_Acd

                MyBase.FindByPrimaryKey(objChaveInfo)
                ' When the search ends at EOF the row is not loaded and nothing local is removed;
                ' otherwise Delete and AcceptChanges with adAffectCurrent act on that one current
                ' row only.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. With no current row, BOF or EOF is set, as
    ''' in an empty recordset, and then an info object with no values set is returned.
    ''' </summary>
    Public Function GetInfoData() As AcresDescMedicaoInfo
        Dim objAcresDescMedicaoInfo As AcresDescMedicaoInfo = New AcresDescMedicaoInfo()

        ' Both EOF and BOF are tested because either one means there is no current row to read.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objAcresDescMedicaoInfo.Empresa_Acd = Empresa_Acd
            objAcresDescMedicaoInfo.Contrato_Acd = Contrato_Acd
            objAcresDescMedicaoInfo.CodMed_Acd = CodMed_Acd
            objAcresDescMedicaoInfo.NumProc_Acd = NumProc_Acd
            objAcresDescMedicaoInfo.NumParc_Acd = NumParc_Acd
            objAcresDescMedicaoInfo.Num_Acd = Num_Acd
            objAcresDescMedicaoInfo.Tipo_Acd = Tipo_Acd
            objAcresDescMedicaoInfo.Modo_Acd = Modo_Acd
            objAcresDescMedicaoInfo.Valor_Acd = Valor_Acd

            ' Child columns are copied only when they are not null, so a null leaves the info's
            ' column unassigned, the state AddNew checks with IsColumnNull before writing a null
            ' back.
            If Not MyBase.IsColumnNull(ColumnNames.NumProcFilho_Acd) Then
                objAcresDescMedicaoInfo.NumProcFilho_Acd = NumProcFilho_Acd
            End If

            If Not MyBase.IsColumnNull(ColumnNames.NumParcFilho_Acd) Then
                objAcresDescMedicaoInfo.NumParcFilho_Acd = NumParcFilho_Acd
            End If
        End If

        ' A new object is returned on every path, filled or not, so the result is never Nothing.
        Return objAcresDescMedicaoInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of returning a stored object,
    ''' so each command built here appends parameters from separate calls. The name minus its @ is
    ''' used as the column name by the insert and join code.
    ''' </summary>
    <ComVisible(False)> _
    Public class Parameters
    
        Public Shared ReadOnly Property Empresa_Acd As Parameter
            Get
               ' SmallInt with size 0; every integer parameter here passes size 0.
               Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Acd", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_Acd As Parameter
            Get
               Return UAUADODBUtil.CriaADODBAParameter("@Contrato_Acd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodMed_Acd As Parameter
            Get
               Return UAUADODBUtil.CriaADODBAParameter("@CodMed_Acd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_Acd As Parameter
            Get
               Return UAUADODBUtil.CriaADODBAParameter("@NumProc_Acd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_Acd As Parameter
            Get
               Return UAUADODBUtil.CriaADODBAParameter("@NumParc_Acd", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_Acd As Parameter
            Get
               Return UAUADODBUtil.CriaADODBAParameter("@Num_Acd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_Acd As Parameter
            Get
               Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Acd", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Modo_Acd As Parameter
            Get
               Return UAUADODBUtil.CriaADODBAParameter("@Modo_Acd", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_Acd As Parameter
            Get
               ' Valor_Acd is the only parameter given as DataTypeEnum.adDouble, with precision 18
               ' and scale 6, instead of a SqlDbType with size 0.
               Return UAUADODBUtil.CriaADODBAParameter("@Valor_Acd", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property NumProcFilho_Acd As Parameter
            Get
               Return UAUADODBUtil.CriaADODBAParameter("@NumProcFilho_Acd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcFilho_Acd As Parameter
            Get
               ' NumParcFilho_Acd is Int, unlike the SmallInt NumParc_Acd, which is why its
               ' properties use Integer.
               Return UAUADODBUtil.CriaADODBAParameter("@NumParcFilho_Acd", SqlDbType.Int, 0)
            End Get
        End Property


    End Class
#End Region	

    ''' <summary>
    ''' Constants used by GetField, IsColumnNull, SetColumnNull and every where, aggregate and join
    ''' condition; each must equal its parameter name without the @, since the insert builds its
    ''' column list from those names.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Empresa_Acd As string = "Empresa_Acd"
        Public Const Contrato_Acd As string = "Contrato_Acd"
        Public Const CodMed_Acd As string = "CodMed_Acd"
        Public Const NumProc_Acd As string = "NumProc_Acd"
        Public Const NumParc_Acd As string = "NumParc_Acd"
        Public Const Num_Acd As string = "Num_Acd"
        Public Const Tipo_Acd As string = "Tipo_Acd"
        Public Const Modo_Acd As string = "Modo_Acd"
        Public Const Valor_Acd As string = "Valor_Acd"
        Public Const NumProcFilho_Acd As string = "NumProcFilho_Acd"
        Public Const NumParcFilho_Acd As string = "NumParcFilho_Acd"

    End Class

    ''' <summary>
    ''' Plain storage with one Field per column and no logic of its own; its values are passed, with
    ''' the column names, to the base GetField by the typed properties.
    ''' </summary>
    Private Class MyFields
        Private _Empresa_Acd As Field
        Private _Contrato_Acd As Field
        Private _CodMed_Acd As Field
        Private _NumProc_Acd As Field
        Private _NumParc_Acd As Field
        Private _Num_Acd As Field
        Private _Tipo_Acd As Field
        Private _Modo_Acd As Field
        Private _Valor_Acd As Field
        Private _NumProcFilho_Acd As Field
        Private _NumParcFilho_Acd As Field

        Public Property Empresa_Acd() As Field
            Get
                Return _Empresa_Acd
            End Get
            Set(ByVal value As Field)
                _Empresa_Acd = value
            End Set
        End Property

        Public Property Contrato_Acd() As Field
            Get
                Return _Contrato_Acd
            End Get
            Set(ByVal value As Field)
                _Contrato_Acd = value
            End Set
        End Property

        Public Property CodMed_Acd() As Field
            Get
                Return _CodMed_Acd
            End Get
            Set(ByVal value As Field)
                _CodMed_Acd = value
            End Set
        End Property

        Public Property NumProc_Acd() As Field
            Get
                Return _NumProc_Acd
            End Get
            Set(ByVal value As Field)
                _NumProc_Acd = value
            End Set
        End Property

        Public Property NumParc_Acd() As Field
            Get
                Return _NumParc_Acd
            End Get
            Set(ByVal value As Field)
                _NumParc_Acd = value
            End Set
        End Property

        Public Property Num_Acd() As Field
            Get
                Return _Num_Acd
            End Get
            Set(ByVal value As Field)
                _Num_Acd = value
            End Set
        End Property

        Public Property Tipo_Acd() As Field
            Get
                Return _Tipo_Acd
            End Get
            Set(ByVal value As Field)
                _Tipo_Acd = value
            End Set
        End Property

        Public Property Modo_Acd() As Field
            Get
                Return _Modo_Acd
            End Get
            Set(ByVal value As Field)
                _Modo_Acd = value
            End Set
        End Property

        Public Property Valor_Acd() As Field
            Get
                Return _Valor_Acd
            End Get
            Set(ByVal value As Field)
                _Valor_Acd = value
            End Set
        End Property

        Public Property NumProcFilho_Acd() As Field
            Get
                Return _NumProcFilho_Acd
            End Get
            Set(ByVal value As Field)
                _NumProcFilho_Acd = value
            End Set
        End Property

        Public Property NumParcFilho_Acd() As Field
            Get
                Return _NumParcFilho_Acd
            End Get
            Set(ByVal value As Field)
                _NumParcFilho_Acd = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Wraps the JoinParameter of one joined alias and adds conditions to its JoinConditions
    ''' dictionary, keyed by column name. The column properties look in that dictionary before
    ''' creating anything, so they return the existing condition for a column instead of adding
    ''' another.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
		    ' JoinsProxy builds a new JoinClause on every lookup, so the _J caches last only as
		    ' long as that wrapper; the dictionary check in TearOff is what stops repeated lookups
		    ' from duplicating a condition.
		    Me._joinparameter = JParameter
        End Sub	
        
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
    
        Public ReadOnly Property Empresa_Acd() As JoinCondition 
            Get
                ' The lookup key is the bare column name, the same key AddJoinCondition uses when
                ' FromJoinClause is Nothing.
                If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Acd) Then
                    Return _clause.JoinConditions(ColumnNames.Empresa_Acd)
                Else
                    ' New conditions on this table's columns use the Equal operand and the literal
                    ' table name "AcresDescMedicao" rather than QuerySource.
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Empresa_Acd, Parameters.Empresa_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcresDescMedicao")
                    _clause.AddJoinCondition(where)
                    Return where            
                End If
            End Get
        End Property

        Public ReadOnly Property Contrato_Acd() As JoinCondition 
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_Acd) Then
                    Return _clause.JoinConditions(ColumnNames.Contrato_Acd)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Contrato_Acd, Parameters.Contrato_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcresDescMedicao")
                    _clause.AddJoinCondition(where)
                    Return where            
                End If
            End Get
        End Property

        Public ReadOnly Property CodMed_Acd() As JoinCondition 
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.CodMed_Acd) Then
                    Return _clause.JoinConditions(ColumnNames.CodMed_Acd)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.CodMed_Acd, Parameters.CodMed_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcresDescMedicao")
                    _clause.AddJoinCondition(where)
                    Return where            
                End If
            End Get
        End Property

        Public ReadOnly Property NumProc_Acd() As JoinCondition 
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.NumProc_Acd) Then
                    Return _clause.JoinConditions(ColumnNames.NumProc_Acd)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.NumProc_Acd, Parameters.NumProc_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcresDescMedicao")
                    _clause.AddJoinCondition(where)
                    Return where            
                End If
            End Get
        End Property

        Public ReadOnly Property NumParc_Acd() As JoinCondition 
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_Acd) Then
                    Return _clause.JoinConditions(ColumnNames.NumParc_Acd)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.NumParc_Acd, Parameters.NumParc_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcresDescMedicao")
                    _clause.AddJoinCondition(where)
                    Return where            
                End If
            End Get
        End Property

        Public ReadOnly Property Num_Acd() As JoinCondition 
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.Num_Acd) Then
                    Return _clause.JoinConditions(ColumnNames.Num_Acd)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_Acd, Parameters.Num_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcresDescMedicao")
                    _clause.AddJoinCondition(where)
                    Return where            
                End If
            End Get
        End Property

        Public ReadOnly Property Tipo_Acd() As JoinCondition 
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_Acd) Then
                    Return _clause.JoinConditions(ColumnNames.Tipo_Acd)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Tipo_Acd, Parameters.Tipo_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcresDescMedicao")
                    _clause.AddJoinCondition(where)
                    Return where            
                End If
            End Get
        End Property

        Public ReadOnly Property Modo_Acd() As JoinCondition 
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.Modo_Acd) Then
                    Return _clause.JoinConditions(ColumnNames.Modo_Acd)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Modo_Acd, Parameters.Modo_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcresDescMedicao")
                    _clause.AddJoinCondition(where)
                    Return where            
                End If
            End Get
        End Property

        Public ReadOnly Property Valor_Acd() As JoinCondition 
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_Acd) Then
                    Return _clause.JoinConditions(ColumnNames.Valor_Acd)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Valor_Acd, Parameters.Valor_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcresDescMedicao")
                    _clause.AddJoinCondition(where)
                    Return where            
                End If
            End Get
        End Property

        Public ReadOnly Property NumProcFilho_Acd() As JoinCondition 
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.NumProcFilho_Acd) Then
                    Return _clause.JoinConditions(ColumnNames.NumProcFilho_Acd)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.NumProcFilho_Acd, Parameters.NumProcFilho_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcresDescMedicao")
                    _clause.AddJoinCondition(where)
                    Return where            
                End If
            End Get
        End Property

        Public ReadOnly Property NumParcFilho_Acd() As JoinCondition 
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcFilho_Acd) Then
                    Return _clause.JoinConditions(ColumnNames.NumParcFilho_Acd)
                Else
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.NumParcFilho_Acd, Parameters.NumParcFilho_Acd, "", WhereParameter.Operand.Equal, False, Nothing, "AcresDescMedicao")
                    _clause.AddJoinCondition(where)
                    Return where            
                End If
            End Get
        End Property

            Private _clause as JoinParameter
        End Class
    
        ''' <summary>
        ''' Created once per JoinClause on first use; it keeps only the wrapped JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
    
        Private _tearOff As TearOffJoinParameter
    
        ''' <summary>
        ''' Adds a column from the joined table to the result through the wrapped JoinParameter;
        ''' ClearResultColumn undoes this through the same object.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
    
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary and the _J caches together; clearing only the dictionary would
        ''' leave the cached properties returning conditions that are no longer in it. Protected, so
        ''' only a derived class can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_Acd_J = Nothing
            _Contrato_Acd_J = Nothing
            _CodMed_Acd_J = Nothing
            _NumProc_Acd_J = Nothing
            _NumParc_Acd_J = Nothing
            _Num_Acd_J = Nothing
            _Tipo_Acd_J = Nothing
            _Modo_Acd_J = Nothing
            _Valor_Acd_J = Nothing
            _NumProcFilho_Acd_J = Nothing
            _NumParcFilho_Acd_J = Nothing
        End Sub
    
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                                         ByVal ColumnParameter As Parameter, _
                                         Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim colName As String
            Dim joincond As JoinCondition
            If FromJoinClause Is Nothing Then
                colName = ColumnParameter.Name.Replace("@", "")
            Else
                colName = String.Format("[{0}].[{1}]", FromJoinClause._joinparameter.JoinedAlias, ColumnParameter.Name.Replace("@", ""))
            End If
        
            ' An existing condition under the same key is returned unchanged, so the Operand of a
            ' second call is ignored. The bare-name key matches the column properties' key, so
            ' AddJoinCondition(Nothing, Parameters.Tipo_Acd) and Tipo_Acd share one condition.
            If _joinparameter.JoinConditions.ContainsKey(colName) Then
                joincond = _joinparameter.JoinConditions(colName)
            Else
                ' Created with no table name, unlike the column properties, which pass
                ' "AcresDescMedicao".
                joincond = New JoinCondition(colName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joincond)
            End If
        
            Return joincond
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance; the first read goes through TearOff, which itself
        ''' returns any condition already in the dictionary.
        ''' </summary>
        Public ReadOnly Property Empresa_Acd() As JoinCondition
            Get
                If _Empresa_Acd_J Is Nothing Then
                    _Empresa_Acd_J = TearOff.Empresa_Acd
                End If
                Return _Empresa_Acd_J
            End Get
        End Property

        Public ReadOnly Property Contrato_Acd() As JoinCondition
            Get
                If _Contrato_Acd_J Is Nothing Then
                    _Contrato_Acd_J = TearOff.Contrato_Acd
                End If
                Return _Contrato_Acd_J
            End Get
        End Property

        Public ReadOnly Property CodMed_Acd() As JoinCondition
            Get
                If _CodMed_Acd_J Is Nothing Then
                    _CodMed_Acd_J = TearOff.CodMed_Acd
                End If
                Return _CodMed_Acd_J
            End Get
        End Property

        Public ReadOnly Property NumProc_Acd() As JoinCondition
            Get
                If _NumProc_Acd_J Is Nothing Then
                    _NumProc_Acd_J = TearOff.NumProc_Acd
                End If
                Return _NumProc_Acd_J
            End Get
        End Property

        Public ReadOnly Property NumParc_Acd() As JoinCondition
            Get
                If _NumParc_Acd_J Is Nothing Then
                    _NumParc_Acd_J = TearOff.NumParc_Acd
                End If
                Return _NumParc_Acd_J
            End Get
        End Property

        Public ReadOnly Property Num_Acd() As JoinCondition
            Get
                If _Num_Acd_J Is Nothing Then
                    _Num_Acd_J = TearOff.Num_Acd
                End If
                Return _Num_Acd_J
            End Get
        End Property

        Public ReadOnly Property Tipo_Acd() As JoinCondition
            Get
                If _Tipo_Acd_J Is Nothing Then
                    _Tipo_Acd_J = TearOff.Tipo_Acd
                End If
                Return _Tipo_Acd_J
            End Get
        End Property

        Public ReadOnly Property Modo_Acd() As JoinCondition
            Get
                If _Modo_Acd_J Is Nothing Then
                    _Modo_Acd_J = TearOff.Modo_Acd
                End If
                Return _Modo_Acd_J
            End Get
        End Property

        Public ReadOnly Property Valor_Acd() As JoinCondition
            Get
                If _Valor_Acd_J Is Nothing Then
                    _Valor_Acd_J = TearOff.Valor_Acd
                End If
                Return _Valor_Acd_J
            End Get
        End Property

        Public ReadOnly Property NumProcFilho_Acd() As JoinCondition
            Get
                If _NumProcFilho_Acd_J Is Nothing Then
                    _NumProcFilho_Acd_J = TearOff.NumProcFilho_Acd
                End If
                Return _NumProcFilho_Acd_J
            End Get
        End Property

        Public ReadOnly Property NumParcFilho_Acd() As JoinCondition
            Get
                If _NumParcFilho_Acd_J Is Nothing Then
                    _NumParcFilho_Acd_J = TearOff.NumParcFilho_Acd
                End If
                Return _NumParcFilho_Acd_J
            End Get
        End Property

        ''' <summary>
        ''' Caches for the column properties; ClearJoinConditions resets them along with the
        ''' dictionary.
        ''' </summary>
        Private _Empresa_Acd_J As JoinCondition = Nothing
        Private _Contrato_Acd_J As JoinCondition = Nothing
        Private _CodMed_Acd_J As JoinCondition = Nothing
        Private _NumProc_Acd_J As JoinCondition = Nothing
        Private _NumParc_Acd_J As JoinCondition = Nothing
        Private _Num_Acd_J As JoinCondition = Nothing
        Private _Tipo_Acd_J As JoinCondition = Nothing
        Private _Modo_Acd_J As JoinCondition = Nothing
        Private _Valor_Acd_J As JoinCondition = Nothing
        Private _NumProcFilho_Acd_J As JoinCondition = Nothing
        Private _NumParcFilho_Acd_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' The default Item shadows the base indexer so an alias lookup returns a typed JoinClause, or
    ''' Nothing when the alias is not in the list; callers must check for Nothing before use.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper on each lookup; all lasting state lives in the wrapped
                    ' JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class

#Region "ColumnNames COM"
    ''' <summary>
    ''' Exposes the ColumnNames constants as read-only properties on a COM class, since ColumnNames
    ''' itself is marked ComVisible(False); ColumnNamesCOM returns one instance of this class per
    ''' entity.
    ''' </summary>
    <ComClass()> _
    Public Class AcresDescMedicaoColumnNames

        Public ReadOnly Property Empresa_Acd() As String
            Get
                Return ColumnNames.Empresa_Acd
            End Get
        End Property

        Public ReadOnly Property Contrato_Acd() As String
            Get
                Return ColumnNames.Contrato_Acd
            End Get
        End Property

        Public ReadOnly Property CodMed_Acd() As String
            Get
                Return ColumnNames.CodMed_Acd
            End Get
        End Property

        Public ReadOnly Property NumProc_Acd() As String
            Get
                Return ColumnNames.NumProc_Acd
            End Get
        End Property

        Public ReadOnly Property NumParc_Acd() As String
            Get
                Return ColumnNames.NumParc_Acd
            End Get
        End Property

        Public ReadOnly Property Num_Acd() As String
            Get
                Return ColumnNames.Num_Acd
            End Get
        End Property

        Public ReadOnly Property Tipo_Acd() As String
            Get
                Return ColumnNames.Tipo_Acd
            End Get
        End Property

        Public ReadOnly Property Modo_Acd() As String
            Get
                Return ColumnNames.Modo_Acd
            End Get
        End Property

        Public ReadOnly Property Valor_Acd() As String
            Get
                Return ColumnNames.Valor_Acd
            End Get
        End Property

        Public ReadOnly Property NumProcFilho_Acd() As String
            Get
                Return ColumnNames.NumProcFilho_Acd
            End Get
        End Property

        Public ReadOnly Property NumParcFilho_Acd() As String
            Get
                ' Each property returns its constant unchanged, so a name changed in ColumnNames
                ' shows up here with no other edit.
                Return ColumnNames.NumParcFilho_Acd
            End Get
        End Property

    End Class
#End Region	

End Class
