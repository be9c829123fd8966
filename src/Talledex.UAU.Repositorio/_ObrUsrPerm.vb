' Maps the ObrUsrPerm table onto a SqlClientEntity record set. It loads rows, exposes the seven
' columns of the current row as typed properties and as string properties, and builds the ADODB
' commands for insert, update and delete. The key is made of four columns: Emp_po, Obra_po, Prg_po
' and Usr_po. The nested WhereClause, AggregateClause and JoinClause types add filter, aggregate
' and join parameters to the entity's Query; each caches the first parameter per column, while its
' TearOff object adds a new one on every access. AddNew, Insert and Alter first reject an
' ObrUsrPermInfo whose required string fields are Nothing. Delete also removes the matching loaded
' row, and GetInfoData copies the current row back into an ObrUsrPermInfo.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Interfaces
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Data
Imports UAUADODB

''' <summary>
''' Every SQL statement built in this class takes its table name from QuerySource, and the
''' Parameters class supplies the names, SQL types and sizes that loads, commands, filters and joins
''' all share.
''' </summary>
Public MustInherit Class _ObrUsrPerm
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource must hold the table name before any load or command is built, because
        ' LoadAll, LoadByPrimaryKey, the insert, update and delete commands, and every TearOff
        ' registration read it.
        Me.QuerySource = "ObrUsrPerm"
    End Sub

#Region "Predicates Enums"

    ''' <summary>
    ''' This override only forwards to the base class. The AddNew overload that takes an
    ''' ObrUsrPermInfo calls MyBase.AddNew directly, so any code added here would not run on that
    ''' path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

#End Region

    ''' <summary>
    ''' Reads every row of the table with no filter. The parameter list passed to LoadFromSql is
    ''' Nothing, because the statement has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

#Region "LoadBy... Functions"
    ' LoadByPrimaryKey
    Public Overridable Function LoadByPrimaryKey(ByVal Emp_po As Int16, ByVal Obra_po As String, ByVal Prg_po As String, ByVal Usr_po As String) As Boolean

        ' The four values bound here are exactly the key columns returned by GetPrimaryKeyFields.
        ' Nivel_po, Quem_po and DataAlt_Po take no part in the lookup.
        Dim parametros As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        ' Each Parameters property supplies the name, SQL type and size, and the argument supplies
        ' the value. The pairs are added in the order Obra_po, Usr_po, Emp_po, Prg_po, which is
        ' the same order GetDeleteCommand appends its key parameters.
        parametros.Add(_ObrUsrPerm.Parameters.Obra_po, Obra_po)
        parametros.Add(_ObrUsrPerm.Parameters.Usr_po, Usr_po)
        parametros.Add(_ObrUsrPerm.Parameters.Emp_po, Emp_po)
        parametros.Add(_ObrUsrPerm.Parameters.Prg_po, Prg_po)

        ' CriaDeclaracaoParametros builds text from the filled dictionary, and that text is placed
        ' in front of the SELECT, so the same parameters travel both in this text and in the
        ' dictionary passed to LoadFromSql.
        Dim DECLARACAO As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        ' At this point strWhere is still empty, so the string ends with "WHERE ". For example, it
        ' becomes the declaration text followed by "SELECT * FROM [ObrUsrPerm] WHERE ".
        DECLARACAO = DECLARACAO + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere

        ' The key predicate comes from the base class and is only appended at the LoadFromSql
        ' call. The full text is therefore the declaration, then the SELECT, then this predicate.
        strWhere = MyBase.GetWherePrimaryKey()

        ' The Boolean result of LoadFromSql is passed straight to the caller. No row count or
        ' current-row check is made here.
        Return MyBase.LoadFromSql(DECLARACAO + strWhere, parametros, CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' These constants are the single source of the column names. They are used by the properties,
    ''' the where, aggregate and join tear-offs, the key list and the COM wrapper, so renaming a
    ''' column only needs a change here. The class is hidden from COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        Public Const Obra_po As String = "Obra_po"
        Public Const Usr_po As String = "Usr_po"
        Public Const Emp_po As String = "Emp_po"
        Public Const Prg_po As String = "Prg_po"
        Public Const Nivel_po As String = "Nivel_po"
        Public Const Quem_po As String = "Quem_po"
        Public Const DataAlt_Po As String = "DataAlt_Po"
    End Class

    ''' <summary>
    ''' Returns the COM-visible view of ColumnNames. A Static local in an instance method lives per
    ''' entity instance, so each entity creates its wrapper once, on first call, and returns that
    ''' same object afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As ObrUsrPermColumnNames
        Static objColumnNames As ObrUsrPermColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New ObrUsrPermColumnNames()
        End If
        Return objColumnNames
    End Function

    ''' <summary>
    ''' ColumnNames is marked not visible to COM and only holds constants. This ComClass exposes the
    ''' same strings as read-only properties so COM clients can read the column names.
    ''' </summary>
    <ComClass()>
    Public Class ObrUsrPermColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property Obra_po As String
            Get
                Return ColumnNames.Obra_po
            End Get
        End Property

        Public ReadOnly Property Usr_po As String
            Get
                Return ColumnNames.Usr_po
            End Get
        End Property

        Public ReadOnly Property Emp_po As String
            Get
                Return ColumnNames.Emp_po
            End Get
        End Property

        Public ReadOnly Property Prg_po As String
            Get
                Return ColumnNames.Prg_po
            End Get
        End Property

        Public ReadOnly Property Nivel_po As String
            Get
                Return ColumnNames.Nivel_po
            End Get
        End Property

        Public ReadOnly Property Quem_po As String
            Get
                Return ColumnNames.Quem_po
            End Get
        End Property

        Public ReadOnly Property DataAlt_Po As String
            Get
                Return ColumnNames.DataAlt_Po
            End Get
        End Property
    End Class

#End Region

#Region "Properties"
    ''' <summary>
    ''' All seven typed properties follow one pattern. They pass the column's slot in fields,
    ''' together with its name, to GetField, then read or write through the helper that matches the
    ''' declared type: GetString for text, GetShort for Int16 Emp_po, GetByte for Nivel_po,
    ''' GetDateTime for DataAlt_Po.
    ''' </summary>
    Public Overridable Property Obra_po As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_po, ColumnNames.Obra_po))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_po, ColumnNames.Obra_po), Value)
        End Set
    End Property

    Public Overridable Property Usr_po As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Usr_po, ColumnNames.Usr_po))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Usr_po, ColumnNames.Usr_po), Value)
        End Set
    End Property

    ''' <summary>
    ''' Emp_po is an Int16, matching the SmallInt parameter. Its value range is therefore -32768 to
    ''' 32767, and the AddNew and Delete overloads pass it as Int16.
    ''' </summary>
    Public Overridable Property Emp_po As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Emp_po, ColumnNames.Emp_po))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Emp_po, ColumnNames.Emp_po), Value)
        End Set
    End Property

    Public Overridable Property Prg_po As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Prg_po, ColumnNames.Prg_po))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Prg_po, ColumnNames.Prg_po), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nivel_po is read and written as a Byte, which matches the TinyInt parameter, so only 0 to
    ''' 255 fits.
    ''' </summary>
    Public Overridable Property Nivel_po As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Nivel_po, ColumnNames.Nivel_po))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Nivel_po, ColumnNames.Nivel_po), Value)
        End Set
    End Property

    Public Overridable Property Quem_po As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Quem_po, ColumnNames.Quem_po))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Quem_po, ColumnNames.Quem_po), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataAlt_Po can be null in storage. AddNew and GetInfoData both test it with IsColumnNull
    ''' before copying, instead of using this getter directly.
    ''' </summary>
    Public Overridable Property DataAlt_Po As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Po, ColumnNames.DataAlt_Po))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Po, ColumnNames.DataAlt_Po), Value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties give a string view of each column, where null and the empty string stand
    ''' for each other. A null column reads back as "", and assigning "" makes the column null.
    ''' </summary>
    Public Overridable Property s_Obra_po As String
        Get
            ' The null test comes before GetStringAsString, so the conversion helper is only used
            ' for a column that holds a value.
            If MyBase.IsColumnNull(_ObrUsrPerm.ColumnNames.Obra_po) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_po, ColumnNames.Obra_po))
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, comparing a string with = treats Nothing as "". This means
            ' assigning either "" or Nothing nulls the column, and through these properties an
            ' empty string can never be stored as a value.
            If String.Empty = Value Then
                MyBase.SetColumnNull(_ObrUsrPerm.ColumnNames.Obra_po)
            Else
                ' The converted value is written through the typed property, so it follows the
                ' same GetField and SetString route as a direct assignment to Obra_po.
                Me.Obra_po = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Usr_po As String
        Get
            If MyBase.IsColumnNull(_ObrUsrPerm.ColumnNames.Usr_po) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Usr_po, ColumnNames.Usr_po))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_ObrUsrPerm.ColumnNames.Usr_po)
            Else
                Me.Usr_po = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The string form of the Int16 key column. Reading it gives the text that GetShortAsString
    ''' produces, or "" when the column is null.
    ''' </summary>
    Public Overridable Property s_Emp_po As String
        Get
            If MyBase.IsColumnNull(_ObrUsrPerm.ColumnNames.Emp_po) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Emp_po, ColumnNames.Emp_po))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_ObrUsrPerm.ColumnNames.Emp_po)
            Else
                ' SetShortAsString turns the text into the Int16 that Emp_po needs. Text that is
                ' not empty and cannot be converted reaches that helper and not the null branch.
                Me.Emp_po = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Prg_po As String
        Get
            If MyBase.IsColumnNull(_ObrUsrPerm.ColumnNames.Prg_po) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Prg_po, ColumnNames.Prg_po))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_ObrUsrPerm.ColumnNames.Prg_po)
            Else
                Me.Prg_po = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The string form of Nivel_po. A non-empty value goes through SetByteAsString, so the text has
    ''' to map to the Byte range 0 to 255.
    ''' </summary>
    Public Overridable Property s_Nivel_po As String
        Get
            If MyBase.IsColumnNull(_ObrUsrPerm.ColumnNames.Nivel_po) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Nivel_po, ColumnNames.Nivel_po))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_ObrUsrPerm.ColumnNames.Nivel_po)
            Else
                Me.Nivel_po = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Quem_po As String
        Get
            If MyBase.IsColumnNull(_ObrUsrPerm.ColumnNames.Quem_po) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Quem_po, ColumnNames.Quem_po))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_ObrUsrPerm.ColumnNames.Quem_po)
            Else
                Me.Quem_po = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The string form of DataAlt_Po. Assigning "" nulls the column, which is the same state that
    ''' AddNew reproduces when the incoming ObrUsrPermInfo has DataAlt_Po null.
    ''' </summary>
    Public Overridable Property s_DataAlt_Po As String
        Get
            If MyBase.IsColumnNull(_ObrUsrPerm.ColumnNames.DataAlt_Po) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Po, ColumnNames.DataAlt_Po))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_ObrUsrPerm.ColumnNames.DataAlt_Po)
            Else
                Me.DataAlt_Po = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Holds the WhereClause, created on first access to Where. Every filter built through it is
    ''' registered on this entity's Query.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Created lazily and then reused, so repeated calls to Where share one set of cached column
    ''' parameters until WhereClauseReset clears them.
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

#Region "Aggregate Clause"
    ''' <summary>
    ''' Holds the AggregateClause, created on first access to Aggregate, in the same way as
    ''' _whereClause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Created lazily and then reused, so repeated calls to Aggregate return the same per-column
    ''' AggregateParameter objects until AggregateClauseReset runs.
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

#Region "Parameters Class"

    ''' <summary>
    ''' Each property builds the column's ADODB parameter from three values: its name prefixed with
    ''' "@", its SqlDbType, and a size. The insert command later strips the "@" to rebuild the
    ''' column list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' These are Shared getters, so every read calls CriaADODBAParameter again instead of
        ''' returning a stored field.
        ''' </summary>
        Public Shared ReadOnly Property Obra_po() As UAUADODB.Parameter
            Get
                ' The size 5 goes with the VarChar type. Usr_po and Quem_po use 8, and Prg_po uses
                ' 30.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_po", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Usr_po() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Usr_po", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property Emp_po() As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the fixed-width types: SmallInt here, and also TinyInt and
                ' DateTime below.
                Return UAUADODBUtil.CriaADODBAParameter("@Emp_po", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Prg_po() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prg_po", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property Nivel_po() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Nivel_po", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Quem_po() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Quem_po", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_Po() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Po", SqlDbType.DateTime, 0)
            End Get
        End Property
    End Class

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE filters for one entity. Each column property returns the same WhereParameter on
    ''' every read, while TearOff adds a new one on every read. This lets a caller filter one column
    ''' twice, for example to set a lower and an upper bound.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first access and then reused. The tear-off keeps a reference back to this
        ''' clause so it can reach the entity's Query and QuerySource.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' On first read, this gets a parameter from TearOff, which registers it on the Query, and
        ''' caches it. Later reads return the cached object, so no second filter is added. The other
        ''' six column properties work the same way.
        ''' </summary>
        Public ReadOnly Property Obra_po() As WhereParameter
            Get
                If Me._Obra_po_W Is Nothing Then
                    _Obra_po_W = TearOff.Obra_po
                End If
                Return _Obra_po_W
            End Get
        End Property

        Public ReadOnly Property Usr_po() As WhereParameter
            Get
                If Me._Usr_po_W Is Nothing Then
                    _Usr_po_W = TearOff.Usr_po
                End If
                Return _Usr_po_W
            End Get
        End Property

        Public ReadOnly Property Emp_po() As WhereParameter
            Get
                If Me._Emp_po_W Is Nothing Then
                    _Emp_po_W = TearOff.Emp_po
                End If
                Return _Emp_po_W
            End Get
        End Property

        Public ReadOnly Property Prg_po() As WhereParameter
            Get
                If Me._Prg_po_W Is Nothing Then
                    _Prg_po_W = TearOff.Prg_po
                End If
                Return _Prg_po_W
            End Get
        End Property

        Public ReadOnly Property Nivel_po() As WhereParameter
            Get
                If Me._Nivel_po_W Is Nothing Then
                    _Nivel_po_W = TearOff.Nivel_po
                End If
                Return _Nivel_po_W
            End Get
        End Property

        Public ReadOnly Property Quem_po() As WhereParameter
            Get
                If Me._Quem_po_W Is Nothing Then
                    _Quem_po_W = TearOff.Quem_po
                End If
                Return _Quem_po_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Po() As WhereParameter
            Get
                If Me._DataAlt_Po_W Is Nothing Then
                    _DataAlt_Po_W = TearOff.DataAlt_Po
                End If
                Return _DataAlt_Po_W
            End Get
        End Property

        ''' <summary>
        ''' Clears all seven cached parameters and flushes the Query's where list. After a reset,
        ''' the next column read registers a new parameter, so filters from an earlier query are not
        ''' carried over.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Obra_po_W = Nothing

            Me._Usr_po_W = Nothing

            Me._Emp_po_W = Nothing

            Me._Prg_po_W = Nothing

            Me._Nivel_po_W = Nothing

            Me._Quem_po_W = Nothing

            Me._DataAlt_Po_W = Nothing

            ' The cache fields are cleared before the flush. Flushing alone would leave the cached
            ' parameters in place, and later column reads would return objects that are no longer
            ' in the Query.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Obra_po_W As WhereParameter = Nothing

        Private _Usr_po_W As WhereParameter = Nothing

        Private _Emp_po_W As WhereParameter = Nothing

        Private _Prg_po_W As WhereParameter = Nothing

        Private _Nivel_po_W As WhereParameter = Nothing

        Private _Quem_po_W As WhereParameter = Nothing

        Private _DataAlt_Po_W As WhereParameter = Nothing
        Dim _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Creates and registers one equality WhereParameter per access, with no caching. Reading
        ''' TearOff.Obra_po twice adds two filters on Obra_po.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each of the seven properties follows the same pattern: create the parameter from the
            ''' column name and its Parameters entry with EQUAL, register it under the entity's
            ''' QuerySource, and return it so the caller can set its value or change its operand.
            ''' </summary>
            Public ReadOnly Property Obra_po() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obra_po, Parameters.Obra_po, WhereParameter.Operand.EQUAL)
                    ' The parameter is registered before it is returned, so it is already in the
                    ' Query even if the caller never sets a value on it.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Usr_po() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Usr_po, Parameters.Usr_po, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Emp_po() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Emp_po, Parameters.Emp_po, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Prg_po() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Prg_po, Parameters.Prg_po, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Nivel_po() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Nivel_po, Parameters.Nivel_po, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Quem_po() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Quem_po, Parameters.Quem_po, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property DataAlt_Po() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Po, Parameters.DataAlt_Po, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Private _clause As WhereClause
        End Class
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Builds aggregate requests in the same way as WhereClause. The column properties cache one
    ''' AggregateParameter each, and TearOff adds a new one per access.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' On first read, this registers the parameter through TearOff and caches it, so repeated
        ''' reads refer to a single aggregate entry on the Query.
        ''' </summary>
        Public ReadOnly Property Obra_po() As AggregateParameter
            Get
                If Me._Obra_po_W Is Nothing Then
                    _Obra_po_W = TearOff.Obra_po
                End If
                Return _Obra_po_W
            End Get
        End Property

        Public ReadOnly Property Usr_po() As AggregateParameter
            Get
                If Me._Usr_po_W Is Nothing Then
                    _Usr_po_W = TearOff.Usr_po
                End If
                Return _Usr_po_W
            End Get
        End Property

        Public ReadOnly Property Emp_po() As AggregateParameter
            Get
                If Me._Emp_po_W Is Nothing Then
                    _Emp_po_W = TearOff.Emp_po
                End If
                Return _Emp_po_W
            End Get
        End Property

        Public ReadOnly Property Prg_po() As AggregateParameter
            Get
                If Me._Prg_po_W Is Nothing Then
                    _Prg_po_W = TearOff.Prg_po
                End If
                Return _Prg_po_W
            End Get
        End Property

        Public ReadOnly Property Nivel_po() As AggregateParameter
            Get
                If Me._Nivel_po_W Is Nothing Then
                    _Nivel_po_W = TearOff.Nivel_po
                End If
                Return _Nivel_po_W
            End Get
        End Property

        Public ReadOnly Property Quem_po() As AggregateParameter
            Get
                If Me._Quem_po_W Is Nothing Then
                    _Quem_po_W = TearOff.Quem_po
                End If
                Return _Quem_po_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Po() As AggregateParameter
            Get
                If Me._DataAlt_Po_W Is Nothing Then
                    _DataAlt_Po_W = TearOff.DataAlt_Po
                End If
                Return _DataAlt_Po_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the seven cached aggregates and flushes the Query's aggregate list, so the next
        ''' column read registers a new entry.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Obra_po_W = Nothing

            Me._Usr_po_W = Nothing

            Me._Emp_po_W = Nothing

            Me._Prg_po_W = Nothing

            Me._Nivel_po_W = Nothing

            Me._Quem_po_W = Nothing

            Me._DataAlt_Po_W = Nothing

            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Obra_po_W As AggregateParameter = Nothing

        Private _Usr_po_W As AggregateParameter = Nothing

        Private _Emp_po_W As AggregateParameter = Nothing

        Private _Prg_po_W As AggregateParameter = Nothing

        Private _Nivel_po_W As AggregateParameter = Nothing

        Private _Quem_po_W As AggregateParameter = Nothing

        Private _DataAlt_Po_W As AggregateParameter = Nothing

        Dim _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Each property creates an AggregateParameter from the column name and its Parameters
        ''' entry and adds it to the Query. Unlike the where tear-off, it passes no operand and no
        ''' table name.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Obra_po() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Obra_po, Parameters.Obra_po)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Usr_po() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Usr_po, Parameters.Usr_po)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Emp_po() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Emp_po, Parameters.Emp_po)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Prg_po() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Prg_po, Parameters.Prg_po)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Nivel_po() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Nivel_po, Parameters.Nivel_po)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Quem_po() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Quem_po, Parameters.Quem_po)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property DataAlt_Po() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Po, Parameters.DataAlt_Po)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
    End Class

#End Region

#Region "Join Functions (not available on MySql)"

    ''' <summary>
    ''' Wraps one JoinParameter taken from Joins. Join conditions live in that parameter's
    ''' JoinConditions dictionary, keyed by column text, so each key appears once. The _X_J fields
    ''' only cache the conditions for this wrapper.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Dim _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Public Sub AddResultColumn(ByVal ColumnName As String)

            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Empties the shared dictionary and the seven local caches together. A cache that was not
        ''' cleared would keep a condition that the join no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Obra_po_J = Nothing
            _Usr_po_J = Nothing
            _Emp_po_J = Nothing
            _Prg_po_J = Nothing
            _Nivel_po_J = Nothing
            _Quem_po_J = Nothing
            _DataAlt_Po_J = Nothing
        End Sub

        ''' <summary>
        ''' The Operand argument only applies when a new condition is created. If the key already
        ''' exists, that condition is returned unchanged, with its original operand.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition
            Dim ColumnName As String
            If (FromJoinClause Is Nothing) Then
                ' With no FromJoinClause, the key is the bare column name. For example, "@Usr_po"
                ' becomes "Usr_po", the same key the TearOff properties use. Both routes therefore
                ' share one dictionary entry, and the route that creates it first decides its
                ' table name.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the key is qualified by that clause's alias. For example,
                ' alias P and "@Prg_po" give "[P].[Prg_po]", which cannot collide with the bare
                ' key.
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            Dim join As JoinCondition
            ' Looking up the key before adding keeps calls idempotent. Asking twice for the same
            ' column returns the same JoinCondition instead of adding a second one.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                join = _joinparameter.JoinConditions(ColumnName)
            Else
                ' A new condition is created with the given operand and no table
                ' name, unlike the TearOffJoinParameter conditions, which carry "ObrUsrPerm".
                join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join)
            End If
            Return join
        End Function
        Private _Obra_po_J As JoinCondition = Nothing
        Private _Usr_po_J As JoinCondition = Nothing
        Private _Emp_po_J As JoinCondition = Nothing
        Private _Prg_po_J As JoinCondition = Nothing
        Private _Nivel_po_J As JoinCondition = Nothing
        Private _Quem_po_J As JoinCondition = Nothing
        Private _DataAlt_Po_J As JoinCondition = Nothing

        ''' <summary>
        ''' The tear-off is built on the JoinParameter itself, not on this wrapper, so conditions it
        ''' creates are shared by every JoinClause that wraps the same parameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read gets the condition through TearOff and caches it. Later reads skip the
        ''' dictionary lookup. All seven column properties work this way.
        ''' </summary>
        Public ReadOnly Property Obra_po() As JoinCondition
            Get

                If Me._Obra_po_J Is Nothing Then
                    _Obra_po_J = TearOff.Obra_po
                End If
                Return _Obra_po_J
            End Get
        End Property

        Public ReadOnly Property Usr_po() As JoinCondition
            Get

                If Me._Usr_po_J Is Nothing Then
                    _Usr_po_J = TearOff.Usr_po
                End If
                Return _Usr_po_J
            End Get
        End Property

        Public ReadOnly Property Emp_po() As JoinCondition
            Get

                If Me._Emp_po_J Is Nothing Then
                    _Emp_po_J = TearOff.Emp_po
                End If
                Return _Emp_po_J
            End Get
        End Property

        Public ReadOnly Property Prg_po() As JoinCondition
            Get

                If Me._Prg_po_J Is Nothing Then
                    _Prg_po_J = TearOff.Prg_po
                End If
                Return _Prg_po_J
            End Get
        End Property

        Public ReadOnly Property Nivel_po() As JoinCondition
            Get

                If Me._Nivel_po_J Is Nothing Then
                    _Nivel_po_J = TearOff.Nivel_po
                End If
                Return _Nivel_po_J
            End Get
        End Property

        Public ReadOnly Property Quem_po() As JoinCondition
            Get

                If Me._Quem_po_J Is Nothing Then
                    _Quem_po_J = TearOff.Quem_po
                End If
                Return _Quem_po_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_Po() As JoinCondition
            Get

                If Me._DataAlt_Po_J Is Nothing Then
                    _DataAlt_Po_J = TearOff.DataAlt_Po
                End If
                Return _DataAlt_Po_J
            End Get
        End Property


        ''' <summary>
        ''' Finds or creates an equality join condition per column in the JoinParameter's
        ''' dictionary, keyed by the bare column name and tagged with the table name "ObrUsrPerm".
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Obra_po As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    ' If AddJoinCondition was already called with no source clause for this
                    ' column, this lookup returns that condition, which has an empty table name
                    ' and possibly a different operand.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_po) Then
                        joinCond = _clause.JoinConditions(ColumnNames.Obra_po)
                    Else
                        ' A new condition always uses EQUAL and the table name "ObrUsrPerm". The
                        ' caller changes it afterwards through the returned object.
                        joinCond = New JoinCondition(ColumnNames.Obra_po, Parameters.Obra_po, "", WhereParameter.Operand.EQUAL, False, Nothing, "ObrUsrPerm")
                        _clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Usr_po As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Usr_po) Then
                        joinCond = _clause.JoinConditions(ColumnNames.Usr_po)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Usr_po, Parameters.Usr_po, "", WhereParameter.Operand.EQUAL, False, Nothing, "ObrUsrPerm")
                        _clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Emp_po As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Emp_po) Then
                        joinCond = _clause.JoinConditions(ColumnNames.Emp_po)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Emp_po, Parameters.Emp_po, "", WhereParameter.Operand.EQUAL, False, Nothing, "ObrUsrPerm")
                        _clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Prg_po As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Prg_po) Then
                        joinCond = _clause.JoinConditions(ColumnNames.Prg_po)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Prg_po, Parameters.Prg_po, "", WhereParameter.Operand.EQUAL, False, Nothing, "ObrUsrPerm")
                        _clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Nivel_po As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Nivel_po) Then
                        joinCond = _clause.JoinConditions(ColumnNames.Nivel_po)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Nivel_po, Parameters.Nivel_po, "", WhereParameter.Operand.EQUAL, False, Nothing, "ObrUsrPerm")
                        _clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Quem_po As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Quem_po) Then
                        joinCond = _clause.JoinConditions(ColumnNames.Quem_po)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Quem_po, Parameters.Quem_po, "", WhereParameter.Operand.EQUAL, False, Nothing, "ObrUsrPerm")
                        _clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property DataAlt_Po As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Po) Then
                        joinCond = _clause.JoinConditions(ColumnNames.DataAlt_Po)
                    Else
                        joinCond = New JoinCondition(ColumnNames.DataAlt_Po, Parameters.DataAlt_Po, "", WhereParameter.Operand.EQUAL, False, Nothing, "ObrUsrPerm")
                        _clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Holds the entity's joins by alias and gives them to callers wrapped as JoinClause objects.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so the caller must check for Nothing before using
        ''' the result.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get

                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is built on every access, so its cached _X_J fields do not
                    ' survive from one Joins(alias) call to the next. The conditions themselves
                    ' persist in the wrapped JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

#Region "Sql Insert, Update and Delete Command"
    ''' <summary>
    ''' Builds a positional INSERT covering all seven columns, in the order CreateParameters appends
    ''' them. The placeholders ("?") are bound by position, so the column list and the parameter
    ''' order must stay aligned.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New Command
        Dim sql As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim only_params As System.Text.StringBuilder = New System.Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        Dim p As Parameter
        ' Each parameter adds "[Name]," to the column list and "?," to the placeholder list. With
        ' seven parameters this gives "[Obra_po],...,[DataAlt_Po]," and "?,?,?,?,?,?,?,".
        For Each p In cmd.Parameters
            sql.Append("[")
            sql.Append(p.Name.Replace("@", ""))
            sql.Append("],")
            only_params.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the final comma from each list. This relies on
        ' CreateParameters adding at least one parameter, because an empty list would give a
        ' length of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sql.ToString(0, sql.Length - 1), only_params.ToString(0, only_params.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Binds all seven parameters in CreateParameters order and lets GetSQLUpdate build the
    ''' statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Only the four key columns are bound. The statement is the declaration from
    ''' CriaDeclaracaoParametros followed by a DELETE restricted by the base class's primary-key
    ''' predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sql As New System.Text.StringBuilder
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The key parameters are appended in the order Obra_po, Usr_po, Emp_po, Prg_po, the same
        ' order LoadByPrimaryKey adds them to its dictionary.
        cmd.Parameters.Append(_ObrUsrPerm.Parameters.Obra_po)
        cmd.Parameters.Append(_ObrUsrPerm.Parameters.Usr_po)
        cmd.Parameters.Append(_ObrUsrPerm.Parameters.Emp_po)
        cmd.Parameters.Append(_ObrUsrPerm.Parameters.Prg_po)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The DELETE is appended to the declaration text that was just assigned, so the
        ' declaration runs first in the same command text.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Appends all seven parameters in a fixed order. GetInsertCommand and GetUpdateCommand both
    ''' depend on this order, so reordering it changes both statements.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_ObrUsrPerm.Parameters.Obra_po)
        cmd.Parameters.Append(_ObrUsrPerm.Parameters.Usr_po)
        cmd.Parameters.Append(_ObrUsrPerm.Parameters.Emp_po)
        cmd.Parameters.Append(_ObrUsrPerm.Parameters.Prg_po)
        cmd.Parameters.Append(_ObrUsrPerm.Parameters.Nivel_po)
        cmd.Parameters.Append(_ObrUsrPerm.Parameters.Quem_po)
        cmd.Parameters.Append(_ObrUsrPerm.Parameters.DataAlt_Po)
    End Sub

    ''' <summary>
    ''' The key is these four columns. Nivel_po, Quem_po and DataAlt_Po are outside it, which is why
    ''' Delete(Emp_po, ...) and the lookup in Delete(objObrUsrPermInfo) only fill these four fields.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {_ObrUsrPerm.ColumnNames.Emp_po, _ObrUsrPerm.ColumnNames.Obra_po, _ObrUsrPerm.ColumnNames.Prg_po, _ObrUsrPerm.ColumnNames.Usr_po}

    End Function
#End Region 'Sql Insert, Update and Delete Command
    ''' <summary>
    ''' This moves the cursor to a 0-based row. Index 2 rewinds and calls MoveNext twice,
    ''' landing on the third row. Index 0 or a negative index stays on the first row. An Index
    ''' at or above RowCount calls MoveNext RowCount - 1 times; for example, 3 rows and Index 5
    ''' give 2 moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With no rows loaded, RowCount is 0, so any Index of 0 or more takes this branch: the
        ' cursor rewinds and the loop from 0 to -2 never runs.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For count As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For count As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Holds the JoinsProxy, created on first access to Joins.
    ''' </summary>
    Dim _joins As JoinsProxy
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                ' The proxy is given to the Query once, when it is created, so joins later added
                ' to this same object are the ones the Query sees.
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    'INICIO DOS INSERINDO CODIGO NO TEMPLATE

    Private Sub ValidaDados(objObrUsrPermInfo As ObrUsrPermInfo)
        ' Only the not-Nothing check runs. Throw without an argument rethrows the original
        ' exception with its stack trace.
        Try
            ValidaDadosNotNull(objObrUsrPermInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Emp_po As Int16, Obra_po As String, Prg_po As String, Usr_po As String)
    End Sub

    ''' <summary>
    ''' Collects the name of every required string field that is Nothing, then throws one exception
    ''' listing them all. For example, if both Obra_po and Quem_po are Nothing, the list is
    ''' "Obra_po,Quem_po,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(objObrUsrPermInfo As ObrUsrPermInfo)
        'notNulo
        Dim pk As String = ""
        Try
            ' Only the four string fields are tested, and only for Nothing. An empty string
            ' passes, and Emp_po, Nivel_po and DataAlt_Po are not checked here.
            If objObrUsrPermInfo.Obra_po Is Nothing Then pk = pk + "Obra_po,"
            If objObrUsrPermInfo.Usr_po Is Nothing Then pk = pk + "Usr_po,"
            If objObrUsrPermInfo.Prg_po Is Nothing Then pk = pk + "Prg_po,"
            If objObrUsrPermInfo.Quem_po Is Nothing Then pk = pk + "Quem_po,"
            ' The exception is thrown only after all four checks, so a single failure reports
            ' every missing field at once, with a trailing comma.
            If pk <> "" Then
                Dim exValores As New ExceptionValoresInvalidos("", pk)
                Throw exValores
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Validates the info, then fills either a new row or a loaded row with the same key. This lets
    ''' a repeated AddNew for one key update that key's loaded row rather than add a duplicate.
    ''' </summary>
    Public Overloads Sub AddNew(objObrUsrPermInfo As ObrUsrPermInfo)
        Try

            ValidaDados(objObrUsrPermInfo)
            ' When rows are loaded, FindByPrimaryKey positions on the matching row if one exists.
            ' When the view is empty, a new row is added without searching.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objObrUsrPermInfo)
                ' If the key is found, DefaultView is not at EOF, no row is added, and the
                ' assignments below overwrite the found row in place.
                If Me.DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If

            ' PREENCHE AREA DE TRANSICAO
            Me.Obra_po = objObrUsrPermInfo.Obra_po
            Me.Usr_po = objObrUsrPermInfo.Usr_po
            Me.Emp_po = objObrUsrPermInfo.Emp_po
            Me.Prg_po = objObrUsrPermInfo.Prg_po
            Me.Nivel_po = objObrUsrPermInfo.Nivel_po
            Me.Quem_po = objObrUsrPermInfo.Quem_po
            ' A null DataAlt_Po is carried over as null instead of being read through the typed
            ' property.
            If objObrUsrPermInfo.IsColumnNull(objObrUsrPermInfo.ColumnNames().DataAlt_Po) Then
                Me.SetColumnNull(objObrUsrPermInfo.ColumnNames().DataAlt_Po)
            Else
                Me.DataAlt_Po = objObrUsrPermInfo.DataAlt_Po
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Validates the info first, so an info with a required string field set to Nothing fails
    ''' before the base Insert is called.
    ''' </summary>
    Public Sub Insert(objObrUsrPermInfo As ObrUsrPermInfo)
        Try
            ValidaDados(objObrUsrPermInfo)
            MyBase.Insert(objObrUsrPermInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Alter goes through the same validation as Insert before the base Alter is called.
    ''' </summary>
    Public Sub Alter(objObrUsrPermInfo As ObrUsrPermInfo)
        Try
            ValidaDados(objObrUsrPermInfo)
            MyBase.Alter(objObrUsrPermInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an ObrUsrPermInfo holding only the four key fields, then passes it to the other
    ''' Delete overload. Nivel_po, Quem_po and DataAlt_Po are left unset.
    ''' </summary>
    Public Sub Delete(Emp_po As Int16, Obra_po As String, Prg_po As String, Usr_po As String)
        Try
            ValidaDELETE(Emp_po, Obra_po, Prg_po, Usr_po)
            ' The four parameters are copied into the info in the same order as the key
            ' parameters.
            Dim objObrUsrPermInfo As New ObrUsrPermInfo()

            objObrUsrPermInfo.Obra_po = Obra_po
            objObrUsrPermInfo.Usr_po = Usr_po
            objObrUsrPermInfo.Emp_po = Emp_po
            objObrUsrPermInfo.Prg_po = Prg_po

            Delete(objObrUsrPermInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then also removes the matching row from the rows already
    ''' loaded, if there are any.
    ''' </summary>
    Public Sub Delete(objObrUsrPermInfo As ObrUsrPermInfo)
        Dim objImagemInstituicao As New ObrUsrPerm
        Try
            ValidaDELETE(objObrUsrPermInfo.Emp_po, objObrUsrPermInfo.Obra_po, objObrUsrPermInfo.Prg_po, objObrUsrPermInfo.Usr_po)
            ' The base delete runs first. The loaded row is only looked for after that call
            ' returns without throwing.
            MyBase.Delete(objObrUsrPermInfo)

            ' With no rows loaded there is nothing to look up, so the calls that save and restore
            ' the cursor are skipped.
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()

                ' FindByPrimaryKey is given a new info holding only the four key fields, copied
                ' from the argument. The calls to ArmazenarPosicaoEFiltro and
                ' RestaurarPosicaoFiltro surround this search, which moves the cursor.
                Dim objObrUsrPermInfoAUX As New ObrUsrPermInfo()
                objObrUsrPermInfoAUX.Obra_po = objObrUsrPermInfo.Obra_po
                objObrUsrPermInfoAUX.Usr_po = objObrUsrPermInfo.Usr_po
                objObrUsrPermInfoAUX.Emp_po = objObrUsrPermInfo.Emp_po
                objObrUsrPermInfoAUX.Prg_po = objObrUsrPermInfo.Prg_po
                Me.FindByPrimaryKey(objObrUsrPermInfoAUX)

                ' The row is removed from the view and its change accepted only when the key was
                ' found. A key that is not loaded leaves the rows unchanged.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new ObrUsrPermInfo. Because all six non-date columns are read
    ''' through their typed properties, the caller gets whatever those getters return for a null
    ''' value.
    ''' </summary>
    Public Function GetInfoData() As ObrUsrPermInfo
        Dim objObrUsrPerm As ObrUsrPermInfo = New ObrUsrPermInfo()

        ' The copy is skipped when EOF or BOF is set, that is, when there is no current row;
        ' ObrUsrPermInfo is then returned with nothing assigned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            'JOGA INFO DO DATAPROVIDER PARA AREA DE TRANSICAO
            objObrUsrPerm.Obra_po = Me.Obra_po
            objObrUsrPerm.Usr_po = Me.Usr_po
            objObrUsrPerm.Emp_po = Me.Emp_po
            objObrUsrPerm.Prg_po = Me.Prg_po
            objObrUsrPerm.Nivel_po = Me.Nivel_po
            objObrUsrPerm.Quem_po = Me.Quem_po
            ' DataAlt_Po is copied only when it is not null, so a null date leaves the info's
            ' DataAlt_Po unassigned.
            If Not IsColumnNull(ColumnNames.DataAlt_Po) Then
                objObrUsrPerm.DataAlt_Po = Me.DataAlt_Po
            End If

        End If

        Return objObrUsrPerm

        'FIM DOS INSERINDO CODIGO NO TEMPLATE
    End Function

#Region "Fields"

    ''' <summary>
    ''' One MyFields instance per entity, holding a slot per column. The typed properties pass these
    ''' slots to GetField along with the column name.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' One UAUADODB.Field property per column. All start as Nothing, and only the GetField calls in
    ''' the typed properties use them.
    ''' </summary>
    Private Class MyFields
        Public Property Obra_po As UAUADODB.Field
        Public Property Usr_po As UAUADODB.Field
        Public Property Emp_po As UAUADODB.Field
        Public Property Prg_po As UAUADODB.Field
        Public Property Nivel_po As UAUADODB.Field
        Public Property Quem_po As UAUADODB.Field
        Public Property DataAlt_Po As UAUADODB.Field
    End Class
#End Region

End Class
