' Maps the InsVinculo table onto an entity built on SqlClientEntity. Typed and string properties
' read and write the current row's columns, the load methods fetch rows with SELECT text, and the
' overridden builders produce INSERT, UPDATE and DELETE commands from the shared Parameters
' factory. The eight-column primary key appears in LoadByPrimaryKey, GetDeleteCommand,
' GetPrimaryKeyFields and both Delete overloads, so a key change has to be repeated in each of
' them. Where, Aggregate and Joins lazily build helper objects that register parameters with the
' entity's Query as their members are read. The info-object methods check the required strings
' first and then add, insert, alter or delete through the base class.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL

'''<summary>
'''The _InsVinculo class encapsulates the 'InsVinculo' table in the database.
'''</summary>
Public MustInherit Class _InsVinculo
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One MyFields instance per entity. Every typed property passes its slot here, together with
    ''' the column name, to GetField, so the slot for each column and the column string in its
    ''' property must stay paired.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "Stored Procedure Name"

#End Region

#Region "Constructors"
    ''' <summary>
    ''' Sets QuerySource to the table name. LoadAll, LoadByPrimaryKey, the INSERT and DELETE
    ''' builders and every Where parameter read this value, so a subclass that changes it redirects
    ''' all of them at once.
    ''' </summary>
    Public Sub New()
            Me.QuerySource = "InsVinculo"
    End Sub
#End Region

#Region "Add New Methods"
    ''' <summary>
    ''' Only defers to the base AddNew. The AddNew overload that takes an info object calls
    ''' MyBase.AddNew directly, so it never passes through this override or through any override a
    ''' subclass adds.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#End Region

#Region "Load Methods"
    ''' <summary>
    ''' Loads every row with unbracketed SELECT * text and no parameter list. The Boolean result
    ''' comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
    End Function
    ''' <summary>
    ''' The arguments arrive in alphabetical column order, but the parameters are added in table
    ''' order: Empresa_iv, Obra_iv, CodIns_Iv, RecOrVend_Iv, Contrato_Iv, Produto_Iv, VincData_Iv,
    ''' ItemVinc_iv. ListDictionary keeps insertion order, so CriaDeclaracaoParametros and
    ''' LoadFromSql receive this sequence, not the signature's. GetDeleteCommand appends its key
    ''' parameters in the same sequence.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
     ByVal CodIns_Iv As String, ByVal Contrato_Iv As Integer, ByVal Empresa_iv As Short, ByVal ItemVinc_iv As String, ByVal Obra_iv As String, ByVal Produto_Iv As Integer, ByVal RecOrVend_Iv As Byte, ByVal VincData_Iv As Byte) As Boolean

        Dim parameterList As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

        ' Each dictionary key is a Parameter definition from the Parameters factory and each value
        ' is the matching argument, so one entry pairs a column's type and size with the value to
        ' search for.
        parameterList.Add(_InsVinculo.Parameters.Empresa_iv, Empresa_iv)
        parameterList.Add(_InsVinculo.Parameters.Obra_iv, Obra_iv)
        parameterList.Add(_InsVinculo.Parameters.CodIns_Iv, CodIns_Iv)
        parameterList.Add(_InsVinculo.Parameters.RecOrVend_Iv, RecOrVend_Iv)
        parameterList.Add(_InsVinculo.Parameters.Contrato_Iv, Contrato_Iv)
        parameterList.Add(_InsVinculo.Parameters.Produto_Iv, Produto_Iv)
        parameterList.Add(_InsVinculo.Parameters.VincData_Iv, VincData_Iv)
        parameterList.Add(_InsVinculo.Parameters.ItemVinc_iv, ItemVinc_iv)
	 ' The text built from the parameter list becomes the head of the command text, ahead of the
	 ' SELECT.
	 Dim strSQL As String =  UAUADODBUtil.CriaDeclaracaoParametros(parameterList)
        ' wherePrimaryKey is still empty at this point, so this line ends at the bare WHERE
        ' keyword. The key condition is fetched on the next line and appended only inside the
        ' LoadFromSql call.
        strSQL = strSQL & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		' The condition comes from the base class's GetWherePrimaryKey, the same call
		' GetDeleteCommand makes, so loading and deleting by key share one condition text.
		wherePrimaryKey = Me.GetWherePrimaryKey()
        ' The final text is the parameter head, then SELECT * FROM [InsVinculo] WHERE, then the
        ' key condition. It runs as adCmdText together with the eight-entry parameter list, and
        ' the Boolean result is returned as is.
        return MyBase.LoadFromSql(strSQL + wherePrimaryKey, parameterList, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' The Static local gives each entity instance its own InsVinculoColumnNames. It is created on
    ''' the first call and the same object is returned on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As InsVinculoColumnNames
        Static columnNamesComInstance As InsVinculoColumnNames
        If columnNamesComInstance Is Nothing Then
            columnNamesComInstance = New InsVinculoColumnNames()
        End If
        Return columnNamesComInstance
    End Function

    ''' <summary>
    ''' All typed accessors follow this shape. GetField receives the MyFields slot and the column
    ''' name, and a base getter or setter (GetShort and SetShort here) converts to the .NET type.
    ''' Each accessor's type matches the SqlDbType in Parameters: SmallInt maps to Short, TinyInt to
    ''' Byte, Int to Integer, VarChar to String and DateTime to DateTime.
    ''' </summary>
    Public Overridable Property Empresa_iv() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_iv, "Empresa_iv"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_iv, "Empresa_iv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Key column whose parameter is VarChar(5). The setter passes the value on without trimming it
    ''' or checking its length.
    ''' </summary>
    Public Overridable Property Obra_iv() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_iv, "Obra_iv"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_iv, "Obra_iv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Key column whose parameter is VarChar(10). It is one of the eight names returned by
    ''' GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Property CodIns_Iv() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodIns_Iv, "CodIns_Iv"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodIns_Iv, "CodIns_Iv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' TinyInt key column handled as Byte, so values on the .NET side are limited to 0 through 255.
    ''' </summary>
    Public Overridable Property RecOrVend_Iv() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.RecOrVend_Iv, "RecOrVend_Iv"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.RecOrVend_Iv, "RecOrVend_Iv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int key column handled as Integer. It takes part in every key lookup, find and delete in
    ''' this class.
    ''' </summary>
    Public Overridable Property Contrato_Iv() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_Iv, "Contrato_Iv"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_Iv, "Contrato_Iv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int key column handled as Integer, the same way as Contrato_Iv.
    ''' </summary>
    Public Overridable Property Produto_Iv() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Produto_Iv, "Produto_Iv"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Produto_Iv, "Produto_Iv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' TinyInt key column handled as Byte, so it has the same 0 to 255 range as RecOrVend_Iv.
    ''' </summary>
    Public Overridable Property VincData_Iv() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.VincData_Iv, "VincData_Iv"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.VincData_Iv, "VincData_Iv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' AddNew and GetInfoData test IsColumnNull for this column before they use this accessor. No
    ''' other column gets that test in those two methods.
    ''' </summary>
    Public Overridable Property Data_Iv() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Data_Iv, "Data_Iv"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Data_Iv, "Data_Iv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Non-key SmallInt column. AddNew and GetInfoData copy it, but the key-only info objects built
    ''' by the Delete overloads leave it at its default.
    ''' </summary>
    Public Overridable Property EmpresaVinc_Iv() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaVinc_Iv, "EmpresaVinc_Iv"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaVinc_Iv, "EmpresaVinc_Iv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Non-key VarChar(5) column. ValidaDadosNotNull still requires it to be set on info objects,
    ''' even though it is not part of the key.
    ''' </summary>
    Public Overridable Property ObraVinc_Iv() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraVinc_Iv, "ObraVinc_Iv"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraVinc_Iv, "ObraVinc_Iv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Key column whose parameter is VarChar(50), the widest of the parameters.
    ''' </summary>
    Public Overridable Property ItemVinc_iv() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ItemVinc_iv, "ItemVinc_iv"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ItemVinc_iv, "ItemVinc_iv"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' The string views map a null column to String.Empty and back. Reading returns "" for null and
    ''' otherwise the text from GetShortAsString. Writing "" sets the column null, and any other
    ''' text goes through SetShortAsString and then the typed setter. VB's = operator treats Nothing
    ''' as an empty string, so assigning Nothing also nulls the column.
    ''' </summary>
    Public Overridable Property s_Empresa_iv() As String
        Get
            If MyBase.IsColumnNull("Empresa_iv") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_iv, "Empresa_iv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_iv")
            Else
                ' Example: assigning "12" passes "12" to SetShortAsString and stores its Short
                ' result through Empresa_iv. A conversion failure is raised by that call before
                ' the typed setter runs, so the field keeps its old value.
                Me.Empresa_iv = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns the empty-string rule means an empty Obra_iv cannot be stored through this
    ''' property: it becomes null instead. A caller that needs a stored empty string has to assign
    ''' Obra_iv directly.
    ''' </summary>
    Public Overridable Property s_Obra_iv() As String
        Get
            If MyBase.IsColumnNull("Obra_iv") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_iv, "Obra_iv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_iv")
            Else
                Me.Obra_iv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writing "" here nulls a primary-key column on the current row, exactly as it does for
    ''' non-key columns.
    ''' </summary>
    Public Overridable Property s_CodIns_Iv() As String
        Get
            If MyBase.IsColumnNull("CodIns_Iv") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_Iv, "CodIns_Iv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodIns_Iv")
            Else
                Me.CodIns_Iv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text that SetByteAsString rejects fails inside that call, so the column keeps its previous
    ''' value. Text naming a number above 255 cannot fit the Byte that the typed setter takes.
    ''' </summary>
    Public Overridable Property s_RecOrVend_Iv() As String
        Get
            If MyBase.IsColumnNull("RecOrVend_Iv") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.RecOrVend_Iv, "RecOrVend_Iv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("RecOrVend_Iv")
            Else
                Me.RecOrVend_Iv = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: a row whose Contrato_Iv is 42 reads as the text GetIntegerAsString produces for 42.
    ''' A null Contrato_Iv reads as "" instead of going through the typed getter.
    ''' </summary>
    Public Overridable Property s_Contrato_Iv() As String
        Get
            If MyBase.IsColumnNull("Contrato_Iv") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_Iv, "Contrato_Iv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Contrato_Iv")
            Else
                Me.Contrato_Iv = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same mapping as s_Contrato_Iv, applied to the Produto_Iv key column.
    ''' </summary>
    Public Overridable Property s_Produto_Iv() As String
        Get
            If MyBase.IsColumnNull("Produto_Iv") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Produto_Iv, "Produto_Iv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Produto_Iv")
            Else
                Me.Produto_Iv = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Byte handling as s_RecOrVend_Iv, applied to the VincData_Iv key column.
    ''' </summary>
    Public Overridable Property s_VincData_Iv() As String
        Get
            If MyBase.IsColumnNull("VincData_Iv") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.VincData_Iv, "VincData_Iv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("VincData_Iv")
            Else
                Me.VincData_Iv = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date formatting and parsing are left to GetDateTimeAsString and SetDateTimeAsString. This
    ''' property only adds the mapping between empty text and a null column.
    ''' </summary>
    Public Overridable Property s_Data_Iv() As String
        Get
            If MyBase.IsColumnNull("Data_Iv") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_Iv, "Data_Iv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Data_Iv")
            Else
                ' A non-empty value is parsed first and then stored through Data_Iv, so a parse
                ' failure leaves the stored date unchanged.
                Me.Data_Iv = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Short handling as s_Empresa_iv, applied to the non-key EmpresaVinc_Iv column.
    ''' </summary>
    Public Overridable Property s_EmpresaVinc_Iv() As String
        Get
            If MyBase.IsColumnNull("EmpresaVinc_Iv") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaVinc_Iv, "EmpresaVinc_Iv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpresaVinc_Iv")
            Else
                Me.EmpresaVinc_Iv = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with s_Obra_iv, an empty string cannot be stored here: it turns the column null.
    ''' </summary>
    Public Overridable Property s_ObraVinc_Iv() As String
        Get
            If MyBase.IsColumnNull("ObraVinc_Iv") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraVinc_Iv, "ObraVinc_Iv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObraVinc_Iv")
            Else
                Me.ObraVinc_Iv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of the widest key column. An empty string stored through this property turns the
    ''' column null.
    ''' </summary>
    Public Overridable Property s_ItemVinc_iv() As String
        Get
            If MyBase.IsColumnNull("ItemVinc_iv") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ItemVinc_iv, "ItemVinc_iv"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ItemVinc_iv")
            Else
                Me.ItemVinc_iv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Column Names Class"

    ''' <summary>
    ''' Compile-time constants for all 11 columns, hidden from COM. Where, Aggregate and
    ''' GetPrimaryKeyFields refer to columns through these names.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const Empresa_iv As String = "Empresa_iv"
        Public Const Obra_iv As String = "Obra_iv"
        Public Const CodIns_Iv As String = "CodIns_Iv"
        Public Const RecOrVend_Iv As String = "RecOrVend_Iv"
        Public Const Contrato_Iv As String = "Contrato_Iv"
        Public Const Produto_Iv As String = "Produto_Iv"
        Public Const VincData_Iv As String = "VincData_Iv"
        Public Const Data_Iv As String = "Data_Iv"
        Public Const EmpresaVinc_Iv As String = "EmpresaVinc_Iv"
        Public Const ObraVinc_Iv As String = "ObraVinc_Iv"
        Public Const ItemVinc_iv As String = "ItemVinc_iv"

    End Class

#End Region

#Region "Column Names Class Com"

    ''' <summary>
    ''' COM-exposed counterpart of ColumnNames, reached through ColumnNamesCOM. It returns the same
    ''' strings through read-only properties. Nothing links the two classes, so a renamed column has
    ''' to be changed in both.
    ''' </summary>
    <ComClass()> Public Class InsVinculoColumnNames

        Public ReadOnly Property Empresa_iv() As String
            Get
                Return "Empresa_iv"
            End Get
        End Property
        Public ReadOnly Property Obra_iv() As String
            Get
                Return "Obra_iv"
            End Get
        End Property
        Public ReadOnly Property CodIns_Iv() As String
            Get
                Return "CodIns_Iv"
            End Get
        End Property
        Public ReadOnly Property RecOrVend_Iv() As String
            Get
                Return "RecOrVend_Iv"
            End Get
        End Property
        Public ReadOnly Property Contrato_Iv() As String
            Get
                Return "Contrato_Iv"
            End Get
        End Property
        Public ReadOnly Property Produto_Iv() As String
            Get
                Return "Produto_Iv"
            End Get
        End Property
        Public ReadOnly Property VincData_Iv() As String
            Get
                Return "VincData_Iv"
            End Get
        End Property
        Public ReadOnly Property Data_Iv() As String
            Get
                Return "Data_Iv"
            End Get
        End Property
        Public ReadOnly Property EmpresaVinc_Iv() As String
            Get
                Return "EmpresaVinc_Iv"
            End Get
        End Property
        Public ReadOnly Property ObraVinc_Iv() As String
            Get
                Return "ObraVinc_Iv"
            End Get
        End Property
        Public ReadOnly Property ItemVinc_iv() As String
            Get
                Return "ItemVinc_iv"
            End Get
        End Property
    End Class

#End Region

#Region "Fields"

    ''' <summary>
    ''' Private holder with one UAUADODB.Field slot per column; every slot starts as Nothing. The
    ''' class stores and returns whatever is assigned to it, and the GetField calls in the typed
    ''' properties are its only readers here.
    ''' </summary>
    Private Class MyFields
        Private _Empresa_iv As UAUADODB.Field
        Private _Obra_iv As UAUADODB.Field
        Private _CodIns_Iv As UAUADODB.Field
        Private _RecOrVend_Iv As UAUADODB.Field
        Private _Contrato_Iv As UAUADODB.Field
        Private _Produto_Iv As UAUADODB.Field
        Private _VincData_Iv As UAUADODB.Field
        Private _Data_Iv As UAUADODB.Field
        Private _EmpresaVinc_Iv As UAUADODB.Field
        Private _ObraVinc_Iv As UAUADODB.Field
        Private _ItemVinc_iv As UAUADODB.Field

        Public Property Empresa_iv() As UAUADODB.Field
            Get
                Return _Empresa_iv
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Empresa_iv = value
            End Set
        End Property

        Public Property Obra_iv() As UAUADODB.Field
            Get
                Return _Obra_iv
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Obra_iv = value
            End Set
        End Property

        Public Property CodIns_Iv() As UAUADODB.Field
            Get
                Return _CodIns_Iv
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodIns_Iv = value
            End Set
        End Property

        Public Property RecOrVend_Iv() As UAUADODB.Field
            Get
                Return _RecOrVend_Iv
            End Get
            Set(ByVal value As UAUADODB.Field)
                _RecOrVend_Iv = value
            End Set
        End Property

        Public Property Contrato_Iv() As UAUADODB.Field
            Get
                Return _Contrato_Iv
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Contrato_Iv = value
            End Set
        End Property

        Public Property Produto_Iv() As UAUADODB.Field
            Get
                Return _Produto_Iv
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Produto_Iv = value
            End Set
        End Property

        Public Property VincData_Iv() As UAUADODB.Field
            Get
                Return _VincData_Iv
            End Get
            Set(ByVal value As UAUADODB.Field)
                _VincData_Iv = value
            End Set
        End Property

        Public Property Data_Iv() As UAUADODB.Field
            Get
                Return _Data_Iv
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Data_Iv = value
            End Set
        End Property

        Public Property EmpresaVinc_Iv() As UAUADODB.Field
            Get
                Return _EmpresaVinc_Iv
            End Get
            Set(ByVal value As UAUADODB.Field)
                _EmpresaVinc_Iv = value
            End Set
        End Property

        Public Property ObraVinc_Iv() As UAUADODB.Field
            Get
                Return _ObraVinc_Iv
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ObraVinc_Iv = value
            End Set
        End Property

        Public Property ItemVinc_iv() As UAUADODB.Field
            Get
                Return _ItemVinc_iv
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ItemVinc_iv = value
            End Set
        End Property
    End Class

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. The first read of a column property goes
    ''' through TearOff, which creates a WhereParameter and registers it with Query. The result is
    ''' cached, so later reads return the same object without registering it again. To build a
    ''' different filter, call WhereClauseReset first; otherwise the earlier parameters stay
    ''' registered and are returned again.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause. Unlike the cached column properties below, the properties
        ''' of this object register a new parameter on every read.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Reading one of these properties twice adds two WhereParameter objects for the same
        ''' column to Query. The WhereClause properties, by contrast, add at most one per column
        ''' until WhereClauseReset runs.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_iv() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The parameter pairs the column name with its definition from the Parameters
                    ' factory and starts with Operand.Equal. It is registered under QuerySource
                    ' before it is returned, so it stays part of Query even if the caller discards
                    ' it.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_iv, Parameters.Empresa_iv, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Obra_iv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obra_iv, Parameters.Obra_iv, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodIns_Iv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodIns_Iv, Parameters.CodIns_Iv, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property RecOrVend_Iv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.RecOrVend_Iv, Parameters.RecOrVend_Iv, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Contrato_Iv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Contrato_Iv, Parameters.Contrato_Iv, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Produto_Iv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Produto_Iv, Parameters.Produto_Iv, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property VincData_Iv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.VincData_Iv, Parameters.VincData_Iv, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Data_Iv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Data_Iv, Parameters.Data_Iv, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property EmpresaVinc_Iv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.EmpresaVinc_Iv, Parameters.EmpresaVinc_Iv, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property ObraVinc_Iv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ObraVinc_Iv, Parameters.ObraVinc_Iv, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property ItemVinc_iv() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ItemVinc_iv, Parameters.ItemVinc_iv, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Caches the first TearOff result in _Empresa_iv_W. Each of the other column properties
        ''' below uses its own field the same way.
        ''' </summary>
        Public ReadOnly Property Empresa_iv() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Empresa_iv_W Is Nothing Then
                    _Empresa_iv_W = TearOff.Empresa_iv
                End If
                Return _Empresa_iv_W
            End Get
        End Property

        Public ReadOnly Property Obra_iv() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Obra_iv_W Is Nothing Then
                    _Obra_iv_W = TearOff.Obra_iv
                End If
                Return _Obra_iv_W
            End Get
        End Property

        Public ReadOnly Property CodIns_Iv() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _CodIns_Iv_W Is Nothing Then
                    _CodIns_Iv_W = TearOff.CodIns_Iv
                End If
                Return _CodIns_Iv_W
            End Get
        End Property

        Public ReadOnly Property RecOrVend_Iv() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _RecOrVend_Iv_W Is Nothing Then
                    _RecOrVend_Iv_W = TearOff.RecOrVend_Iv
                End If
                Return _RecOrVend_Iv_W
            End Get
        End Property

        Public ReadOnly Property Contrato_Iv() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Contrato_Iv_W Is Nothing Then
                    _Contrato_Iv_W = TearOff.Contrato_Iv
                End If
                Return _Contrato_Iv_W
            End Get
        End Property

        Public ReadOnly Property Produto_Iv() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Produto_Iv_W Is Nothing Then
                    _Produto_Iv_W = TearOff.Produto_Iv
                End If
                Return _Produto_Iv_W
            End Get
        End Property

        Public ReadOnly Property VincData_Iv() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _VincData_Iv_W Is Nothing Then
                    _VincData_Iv_W = TearOff.VincData_Iv
                End If
                Return _VincData_Iv_W
            End Get
        End Property

        Public ReadOnly Property Data_Iv() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Data_Iv_W Is Nothing Then
                    _Data_Iv_W = TearOff.Data_Iv
                End If
                Return _Data_Iv_W
            End Get
        End Property

        Public ReadOnly Property EmpresaVinc_Iv() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _EmpresaVinc_Iv_W Is Nothing Then
                    _EmpresaVinc_Iv_W = TearOff.EmpresaVinc_Iv
                End If
                Return _EmpresaVinc_Iv_W
            End Get
        End Property

        Public ReadOnly Property ObraVinc_Iv() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _ObraVinc_Iv_W Is Nothing Then
                    _ObraVinc_Iv_W = TearOff.ObraVinc_Iv
                End If
                Return _ObraVinc_Iv_W
            End Get
        End Property

        Public ReadOnly Property ItemVinc_iv() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _ItemVinc_iv_W Is Nothing Then
                    _ItemVinc_iv_W = TearOff.ItemVinc_iv
                End If
                Return _ItemVinc_iv_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Each stays Nothing until its property is first read and is
        ''' cleared again only by WhereClauseReset.
        ''' </summary>
        Private  _Empresa_iv_W As Talledex.UAU.DAL.WhereParameter  = nothing
        Private  _Obra_iv_W As Talledex.UAU.DAL.WhereParameter  = nothing
        Private  _CodIns_Iv_W As Talledex.UAU.DAL.WhereParameter  = nothing
        Private  _RecOrVend_Iv_W As Talledex.UAU.DAL.WhereParameter  = nothing
        Private  _Contrato_Iv_W As Talledex.UAU.DAL.WhereParameter  = nothing
        Private  _Produto_Iv_W As Talledex.UAU.DAL.WhereParameter  = nothing
        Private  _VincData_Iv_W As Talledex.UAU.DAL.WhereParameter  = nothing
        Private  _Data_Iv_W As Talledex.UAU.DAL.WhereParameter  = nothing
        Private  _EmpresaVinc_Iv_W As Talledex.UAU.DAL.WhereParameter  = nothing
        Private  _ObraVinc_Iv_W As Talledex.UAU.DAL.WhereParameter  = nothing
        Private  _ItemVinc_iv_W As Talledex.UAU.DAL.WhereParameter  = nothing

        ''' <summary>
        ''' Clears all 11 cached parameters and then flushes Query's where parameters, so the next
        ''' read of a column property registers a fresh one. Clearing only the cache would leave the
        ''' old parameters in Query. Flushing only would leave these properties returning parameters
        ''' that Query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Empresa_iv_W = Nothing
        _Obra_iv_W = Nothing
        _CodIns_Iv_W = Nothing
        _RecOrVend_Iv_W = Nothing
        _Contrato_Iv_W = Nothing
        _Produto_Iv_W = Nothing
        _VincData_Iv_W = Nothing
        _Data_Iv_W = Nothing
        _EmpresaVinc_Iv_W = Nothing
        _ObraVinc_Iv_W = Nothing
        _ItemVinc_iv_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        ''' <summary>
        ''' The nested TearOffWhereParameter reaches this private field through _clause._entity,
        ''' which VB allows because that class is nested inside this one.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on the first read with Me as its entity. Its cache
    ''' therefore lives as long as the entity and is cleared only by WhereClauseReset.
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
    ''' Uses the same lazy pattern as WhereClause, with three differences. Each column yields an
    ''' AggregateParameter, it is added through AddAggregateParameter without a QuerySource
    ''' argument, and AggregateClauseReset flushes aggregate parameters instead of where parameters.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every read of these properties appends another AggregateParameter for the column. The
        ''' cached properties on AggregateClause are what keep it to one per column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Empresa_iv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Built from only the column name and its Parameter definition; no operand is
                    ' set here. It is added to Query before it is returned.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_iv, Parameters.Empresa_iv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Obra_iv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Obra_iv, Parameters.Obra_iv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CodIns_Iv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_Iv, Parameters.CodIns_Iv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property RecOrVend_Iv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.RecOrVend_Iv, Parameters.RecOrVend_Iv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Contrato_Iv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_Iv, Parameters.Contrato_Iv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Produto_Iv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Produto_Iv, Parameters.Produto_Iv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property VincData_Iv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.VincData_Iv, Parameters.VincData_Iv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Data_Iv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Data_Iv, Parameters.Data_Iv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property EmpresaVinc_Iv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaVinc_Iv, Parameters.EmpresaVinc_Iv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property ObraVinc_Iv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.ObraVinc_Iv, Parameters.ObraVinc_Iv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property ItemVinc_iv() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.ItemVinc_iv, Parameters.ItemVinc_iv)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Caches the first TearOff result in _Empresa_iv_W. The remaining aggregate column
        ''' properties each use their own field the same way.
        ''' </summary>
        Public ReadOnly Property Empresa_iv() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Empresa_iv_W Is Nothing Then
                    _Empresa_iv_W = TearOff.Empresa_iv
                End If
                Return _Empresa_iv_W
            End Get
        End Property

        Public ReadOnly Property Obra_iv() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Obra_iv_W Is Nothing Then
                    _Obra_iv_W = TearOff.Obra_iv
                End If
                Return _Obra_iv_W
            End Get
        End Property

        Public ReadOnly Property CodIns_Iv() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _CodIns_Iv_W Is Nothing Then
                    _CodIns_Iv_W = TearOff.CodIns_Iv
                End If
                Return _CodIns_Iv_W
            End Get
        End Property

        Public ReadOnly Property RecOrVend_Iv() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _RecOrVend_Iv_W Is Nothing Then
                    _RecOrVend_Iv_W = TearOff.RecOrVend_Iv
                End If
                Return _RecOrVend_Iv_W
            End Get
        End Property

        Public ReadOnly Property Contrato_Iv() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Contrato_Iv_W Is Nothing Then
                    _Contrato_Iv_W = TearOff.Contrato_Iv
                End If
                Return _Contrato_Iv_W
            End Get
        End Property

        Public ReadOnly Property Produto_Iv() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Produto_Iv_W Is Nothing Then
                    _Produto_Iv_W = TearOff.Produto_Iv
                End If
                Return _Produto_Iv_W
            End Get
        End Property

        Public ReadOnly Property VincData_Iv() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _VincData_Iv_W Is Nothing Then
                    _VincData_Iv_W = TearOff.VincData_Iv
                End If
                Return _VincData_Iv_W
            End Get
        End Property

        Public ReadOnly Property Data_Iv() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Data_Iv_W Is Nothing Then
                    _Data_Iv_W = TearOff.Data_Iv
                End If
                Return _Data_Iv_W
            End Get
        End Property

        Public ReadOnly Property EmpresaVinc_Iv() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _EmpresaVinc_Iv_W Is Nothing Then
                    _EmpresaVinc_Iv_W = TearOff.EmpresaVinc_Iv
                End If
                Return _EmpresaVinc_Iv_W
            End Get
        End Property

        Public ReadOnly Property ObraVinc_Iv() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _ObraVinc_Iv_W Is Nothing Then
                    _ObraVinc_Iv_W = TearOff.ObraVinc_Iv
                End If
                Return _ObraVinc_Iv_W
            End Get
        End Property

        Public ReadOnly Property ItemVinc_iv() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _ItemVinc_iv_W Is Nothing Then
                    _ItemVinc_iv_W = TearOff.ItemVinc_iv
                End If
                Return _ItemVinc_iv_W
            End Get
        End Property

        ''' <summary>
        ''' Named with _W like the where cache, but these fields hold AggregateParameter objects.
        ''' They start as Nothing and are cleared by AggregateClauseReset.
        ''' </summary>
        Private  _Empresa_iv_W As Talledex.UAU.DAL.AggregateParameter  = nothing
        Private  _Obra_iv_W As Talledex.UAU.DAL.AggregateParameter  = nothing
        Private  _CodIns_Iv_W As Talledex.UAU.DAL.AggregateParameter  = nothing
        Private  _RecOrVend_Iv_W As Talledex.UAU.DAL.AggregateParameter  = nothing
        Private  _Contrato_Iv_W As Talledex.UAU.DAL.AggregateParameter  = nothing
        Private  _Produto_Iv_W As Talledex.UAU.DAL.AggregateParameter  = nothing
        Private  _VincData_Iv_W As Talledex.UAU.DAL.AggregateParameter  = nothing
        Private  _Data_Iv_W As Talledex.UAU.DAL.AggregateParameter  = nothing
        Private  _EmpresaVinc_Iv_W As Talledex.UAU.DAL.AggregateParameter  = nothing
        Private  _ObraVinc_Iv_W As Talledex.UAU.DAL.AggregateParameter  = nothing
        Private  _ItemVinc_iv_W As Talledex.UAU.DAL.AggregateParameter  = nothing

        ''' <summary>
        ''' Clears the 11 cached aggregates and then flushes Query's aggregate parameters. Both
        ''' steps are needed so the cache and Query stay in agreement.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_iv_W = Nothing
        _Obra_iv_W = Nothing
        _CodIns_Iv_W = Nothing
        _RecOrVend_Iv_W = Nothing
        _Contrato_Iv_W = Nothing
        _Produto_Iv_W = Nothing
        _VincData_Iv_W = Nothing
        _Data_Iv_W = Nothing
        _EmpresaVinc_Iv_W = Nothing
        _ObraVinc_Iv_W = Nothing
        _ItemVinc_iv_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on the first read around Me.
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
    ''' Lists every parameter that CreateParameters appends, so the INSERT always supplies all 11
    ''' columns, including Data_Iv. Values are bound by position through one ? per parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim cols As StringBuilder = New StringBuilder
        Dim values As StringBuilder = New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters fills cmd.Parameters first, and the column list is then derived from
        ' it. Column order and placeholder order therefore both follow that method's append order.
        Me.CreateParameters(cmd)

        Dim param As UAUADODB.Parameter
        For Each param In cmd.Parameters
            cols.Append("[")
            ' Names from the Parameters factory carry a leading @. Removing it gives the column
            ' name, so @Obra_iv becomes [Obra_iv].
            cols.Append(param.Name.Replace("@", ""))
            cols.Append("],")                                          ' insert a [col] into the SQL
            values.Append("?,")
        Next
        ' Each ToString(0, Length - 1) drops the trailing comma. With two parameters,
        ' "[Empresa_iv],[Obra_iv]," and "?,?," would give INSERT INTO [InsVinculo]
        ' ([Empresa_iv],[Obra_iv]) VALUES (?,?). Here each list holds 11 entries.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cols.ToString(0, cols.Length - 1), values.ToString(0, values.Length - 1))


        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same 11 parameters as the insert, in the same order. The SQL text is left to the
    ''' base GetSQLUpdate, which receives that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Needs only the eight key parameters, appended in the same order that LoadByPrimaryKey adds
    ''' them. Data_Iv, EmpresaVinc_Iv and ObraVinc_Iv are left out.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlBuilder As StringBuilder = New StringBuilder

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        cmd.Parameters.Append(_InsVinculo.Parameters.Empresa_iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.Obra_iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.CodIns_Iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.RecOrVend_Iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.Contrato_Iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.Produto_Iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.VincData_Iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.ItemVinc_iv)
        ' The command text starts with the CriaDeclaracaoParametros result for these eight
        ' parameters. DELETE FROM [InsVinculo] WHERE and the base key condition are then appended
        ' to it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        
        Return cmd

    End Function

    ''' <summary>
    ''' Shared by the insert and update builders. Its append order sets the INSERT column order and
    ''' the ? positions. A new column therefore needs an entry here, in Parameters, in MyFields and
    ''' in the typed properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_InsVinculo.Parameters.Empresa_iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.Obra_iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.CodIns_Iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.RecOrVend_Iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.Contrato_Iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.Produto_Iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.VincData_Iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.Data_Iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.EmpresaVinc_Iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.ObraVinc_Iv)
            cmd.Parameters.Append(_InsVinculo.Parameters.ItemVinc_iv)
    End Sub

    ''' <summary>
    ''' Definitions of the ADODB parameters, one per column. Each read calls
    ''' UAUADODBUtil.CriaADODBAParameter again. The size argument is the VarChar length, and it is 0
    ''' for the fixed-width types.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
    
        Public Shared ReadOnly Property Empresa_iv() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short accessor. The size is 0 because the width is fixed.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_iv", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_iv() As UAUADODB.Parameter
            Get
                ' VarChar(5), the same size as ObraVinc_Iv.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_iv", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodIns_Iv() As UAUADODB.Parameter
            Get
                ' VarChar(10); this size applies wherever the key parameter for CodIns_Iv is used.
                Return UAUADODBUtil.CriaADODBAParameter("@CodIns_Iv", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property RecOrVend_Iv() As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte accessor, as it does for VincData_Iv.
                Return UAUADODBUtil.CriaADODBAParameter("@RecOrVend_Iv", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_Iv() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_Iv", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Produto_Iv() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Produto_Iv", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property VincData_Iv() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VincData_Iv", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Data_Iv() As UAUADODB.Parameter
            Get
                ' Data_Iv has a parameter like every other column, so inserts and updates always
                ' carry it even when the column is null.
                Return UAUADODBUtil.CriaADODBAParameter("@Data_Iv", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaVinc_Iv() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaVinc_Iv", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraVinc_Iv() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraVinc_Iv", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ItemVinc_iv() As UAUADODB.Parameter
            Get
                ' VarChar(50), the largest size among these definitions.
                Return UAUADODBUtil.CriaADODBAParameter("@ItemVinc_iv", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' New String(7){} declares an upper bound of 7, so the array has eight slots, 0 through 7, one
    ''' per key column. The names are in alphabetical order, which matches the LoadByPrimaryKey and
    ''' Delete signatures but not the order in which the key parameters are appended elsewhere.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
         dim keys as String() = New String(7){}
        keys(0) = ColumnNames.CodIns_Iv
            keys(1) = ColumnNames.Contrato_Iv
            keys(2) = ColumnNames.Empresa_iv
            keys(3) = ColumnNames.ItemVinc_iv
            keys(4) = ColumnNames.Obra_iv
            keys(5) = ColumnNames.Produto_Iv
            keys(6) = ColumnNames.RecOrVend_Iv
            keys(7) = ColumnNames.VincData_Iv

        
		Return keys
    
    End Function

    ''' <summary>
    ''' An Index from 1 to RowCount - 1 rewinds and then moves forward Index times. Index 2 with
    ''' five rows therefore lands on the third row, so Index counts rows from zero.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An Index of RowCount or more calls MoveNext RowCount - 1 times from the start. For
        ' example, with RowCount 3 and Index 5, two moves leave the cursor on the last row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            Dim i As Integer
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If

        ' Index 0 or any negative value goes to the first row. When RowCount is 0, every Index
        ' takes the first branch instead, where the loop to -2 runs no times and only Rewind
        ' happens.
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If


        Dim idx As Integer

        ' Every positioned access starts from Rewind, so the result does not depend on where the
        ' cursor was before the call.
        Me.Rewind()

        For idx = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' _joins is created on the first read of Joins and handed to Query.SetJoins once. Later reads
    ''' return the same proxy without calling SetJoins again.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
        Public ReadOnly Property Joins() As JoinsProxy
            Get
                If _joins Is Nothing Then
                    _joins = new JoinsProxy()
                    Query.SetJoins(_joins)
                End If
            
                Return _joins
            End Get
        End Property
    
    ''' <summary>
    ''' Runs the not-null check. The Catch uses a bare Throw, which keeps the original exception and
    ''' its stack trace, so callers receive ExceptionValoresInvalidos itself.
    ''' </summary>
    Private Sub ValidaDados(ByVal objInsVinculoInfo As InsVinculoInfo)

        Try
            ValidaDadosNotNull(objInsVinculoInfo)

        Catch ex As Exception
            Throw
        End Try


    End Sub

    Private Sub ValidaDELETE(ByVal  CodIns_Iv As System.String,ByVal  Contrato_Iv As System.Int32,ByVal  Empresa_iv As System.Int16,ByVal  ItemVinc_iv As System.String,ByVal  Obra_iv As System.String,ByVal  Produto_Iv As System.Int32,ByVal  RecOrVend_Iv As System.Byte,ByVal  VincData_Iv As System.Byte)


    End Sub


    ''' <summary>
    ''' Collects every missing required string before throwing, so one exception names all of them.
    ''' Only Is Nothing is tested, so empty strings pass. The numeric fields and Data_Iv are not
    ''' checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objInsVinculoInfo As InsVinculoInfo)

        Dim stringException As String
        stringException = ""

        Try

            If objInsVinculoInfo.Obra_iv Is Nothing Then
                stringException += "Obra_iv,"
            End If
            If objInsVinculoInfo.CodIns_Iv Is Nothing Then
                stringException += "CodIns_Iv,"
            End If
            If objInsVinculoInfo.ObraVinc_Iv Is Nothing Then
                stringException += "ObraVinc_Iv,"
            End If
            If objInsVinculoInfo.ItemVinc_iv Is Nothing Then
                stringException += "ItemVinc_iv,"
            End If
            ' Example: Obra_iv and ItemVinc_iv set to Nothing produce "Obra_iv,ItemVinc_iv," with
            ' a trailing comma, which is passed as the second constructor argument.
            If stringException <> "" Then
                Throw New ExceptionValoresInvalidos("", stringException)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Works as add-or-update. It validates, then looks for the info's key among the loaded rows.
    ''' If the find leaves DefaultView at EOF a new row is added; otherwise the found row stays
    ''' current and the assignments below overwrite it. With no rows loaded the find is skipped and
    ''' a row is always added.
    ''' </summary>
    Overloads Sub AddNew(ByVal objInsVinculoInfo As InsVinculoInfo)

        Try

            Me.ValidaDados(objInsVinculoInfo)

			'-------------------------------------------------
			'Verifica se já existe o item a ser incluído
			'-------------------------------------------------
            If Me.RowCount <> 0 Then
				' The find uses the info object's key values, and its outcome is read only through
				' DefaultView.EOF on the next line.
				Me.FindByPrimaryKey(objInsVinculoInfo)
                If ((Me.DefaultView.EOF = True)) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            
			'-------------------------------------------------
			'Atribui os novos dados (Inclui/Atualiza)
			'-------------------------------------------------

				Me.Empresa_iv = objInsVinculoInfo.Empresa_iv

				Me.Obra_iv = objInsVinculoInfo.Obra_iv

				Me.CodIns_Iv = objInsVinculoInfo.CodIns_Iv

				Me.RecOrVend_Iv = objInsVinculoInfo.RecOrVend_Iv

				Me.Contrato_Iv = objInsVinculoInfo.Contrato_Iv

				Me.Produto_Iv = objInsVinculoInfo.Produto_Iv

				Me.VincData_Iv = objInsVinculoInfo.VincData_Iv

            ' Data_Iv is the only column copied with a null test: a null value on the info object
            ' nulls the row's column instead of assigning a date. Every other column is assigned
            ' unconditionally, including the key columns of an existing row.
            If objInsVinculoInfo.IsColumnNull(objInsVinculoInfo.ColumnNames().Data_Iv) Then
				Me.SetColumnNull(objInsVinculoInfo.ColumnNames().Data_Iv)
            Else
				Me.Data_Iv = objInsVinculoInfo.Data_Iv
            End If

				Me.EmpresaVinc_Iv = objInsVinculoInfo.EmpresaVinc_Iv

				Me.ObraVinc_Iv = objInsVinculoInfo.ObraVinc_Iv

				Me.ItemVinc_iv = objInsVinculoInfo.ItemVinc_iv

			Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before MyBase.Insert. A missing required string throws
    ''' ExceptionValoresInvalidos, and the base insert is never reached.
    ''' </summary>
    Public Sub Insert(ByVal objInsVinculoInfo As InsVinculoInfo)

        Try

            Me.ValidaDados(objInsVinculoInfo)

            MyBase.Insert(objInsVinculoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same order as Insert: validation failures stop the call before MyBase.Alter runs.
    ''' </summary>
    Public Sub Alter(ByVal objInsVinculoInfo As InsVinculoInfo)
        
        Try

            Me.ValidaDados(objInsVinculoInfo)

            MyBase.Alter(objInsVinculoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Wraps the eight key values in a new info object and hands it to the info overload. Data_Iv,
    ''' EmpresaVinc_Iv and ObraVinc_Iv are left at their defaults. The argument order is
    ''' alphabetical, matching GetPrimaryKeyFields.
    ''' </summary>
    Overloads Sub Delete( ByVal  CodIns_Iv As System.String,ByVal  Contrato_Iv As System.Int32,ByVal  Empresa_iv As System.Int16,ByVal  ItemVinc_iv As System.String,ByVal  Obra_iv As System.String,ByVal  Produto_Iv As System.Int32,ByVal  RecOrVend_Iv As System.Byte,ByVal  VincData_Iv As System.Byte)

        Try
            
            Me.ValidaDELETE(CodIns_Iv, Contrato_Iv, Empresa_iv, ItemVinc_iv, Obra_iv, Produto_Iv, RecOrVend_Iv, VincData_Iv)

            Dim objInsVinculoInfo As new InsVinculoInfo


            objInsVinculoInfo.Empresa_iv = Empresa_iv

            objInsVinculoInfo.Obra_iv = Obra_iv

            objInsVinculoInfo.CodIns_Iv = CodIns_Iv

            objInsVinculoInfo.RecOrVend_Iv = RecOrVend_Iv

            objInsVinculoInfo.Contrato_Iv = Contrato_Iv

            objInsVinculoInfo.Produto_Iv = Produto_Iv

            objInsVinculoInfo.VincData_Iv = VincData_Iv

            objInsVinculoInfo.ItemVinc_iv = ItemVinc_iv

            Me.Delete(objInsVinculoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Deletes through the base class first, then removes the same row from the loaded rows. When
    ''' rows are loaded, it finds the row with the same key, then deletes it and accepts the change
    ''' for that single row. A key with no loaded match leaves the loaded rows untouched.
    ''' </summary>
    Overloads Sub Delete(ByVal objInsVinculoInfo As InsVinculoInfo)

        dim objInsVinculo as new InsVinculo

        Try
            
            Me.ValidaDELETE(objInsVinculoInfo.CodIns_Iv, objInsVinculoInfo.Contrato_Iv, objInsVinculoInfo.Empresa_iv, objInsVinculoInfo.ItemVinc_iv, objInsVinculoInfo.Obra_iv, objInsVinculoInfo.Produto_Iv, objInsVinculoInfo.RecOrVend_Iv, objInsVinculoInfo.VincData_Iv)

            MyBase.Delete(objInsVinculoInfo)
            
            ' Se não tem nenhum registro o find não é executado e gera erro
            If Me.RowCount <> 0 Then

			    ' This call and RestaurarPosicaoFiltro after the find bracket the lookup. Both sit
			    ' inside the RowCount test, so neither runs on an empty entity.
			    Me.ArmazenarPosicaoEFiltro()

                Dim objPK as InsVinculoInfo
	            ' A separate info object holding only the eight key fields, copied from the
	            ' argument, is what FindByPrimaryKey receives.
	            objPK = new InsVinculoInfo()
                    objPK.Empresa_iv = objInsVinculoInfo.Empresa_iv

                    objPK.Obra_iv = objInsVinculoInfo.Obra_iv

                    objPK.CodIns_Iv = objInsVinculoInfo.CodIns_Iv

                    objPK.RecOrVend_Iv = objInsVinculoInfo.RecOrVend_Iv

                    objPK.Contrato_Iv = objInsVinculoInfo.Contrato_Iv

                    objPK.Produto_Iv = objInsVinculoInfo.Produto_Iv

                    objPK.VincData_Iv = objInsVinculoInfo.VincData_Iv

                    objPK.ItemVinc_iv = objInsVinculoInfo.ItemVinc_iv

                ' The outcome of the find is read only through DefaultView.EOF below. A row is
                ' removed only when the view is not at EOF.
                Me.FindByPrimaryKey(objPK)

                If  Me.DefaultView.EOF = False Then
                    ' adAffectCurrent limits both the Recordset delete and AcceptChanges to the
                    ' row the find landed on.
                    CType(Me.DefaultView, UAUADODB.Recordset).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
			
				Me.RestaurarPosicaoFiltro()

			End If    

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. If the entity has no current row, EOF or
    ''' BOF is true and an empty info object is returned.
    ''' </summary>
    Public Function GetInfoData() As InsVinculoInfo

    Dim objInsVinculoInfo As new InsVinculoInfo

        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
            objInsVinculoInfo.Empresa_iv = Me.Empresa_iv
            objInsVinculoInfo.Obra_iv = Me.Obra_iv
            objInsVinculoInfo.CodIns_Iv = Me.CodIns_Iv
            objInsVinculoInfo.RecOrVend_Iv = Me.RecOrVend_Iv
            objInsVinculoInfo.Contrato_Iv = Me.Contrato_Iv
            objInsVinculoInfo.Produto_Iv = Me.Produto_Iv
            objInsVinculoInfo.VincData_Iv = Me.VincData_Iv
            ' A null Data_Iv is skipped, so the info object keeps its own value for that field
            ' instead of having the typed getter read a null column.
            If Not Me.IsColumnNull("Data_Iv") Then
            objInsVinculoInfo.Data_Iv = Me.Data_Iv
            End If
            objInsVinculoInfo.EmpresaVinc_Iv = Me.EmpresaVinc_Iv
            objInsVinculoInfo.ObraVinc_Iv = Me.ObraVinc_Iv
            objInsVinculoInfo.ItemVinc_iv = Me.ItemVinc_iv

		End If

        Return objInsVinculoInfo

    End Function


    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy. The column properties cache the conditions
    ''' obtained through TearOff, and AddJoinCondition builds conditions against another join's
    ''' alias. JoinsProxy creates a new JoinClause on every lookup, so the _J caches last only for
    ''' that instance. The conditions themselves persist in the JoinParameter's JoinConditions,
    ''' which TearOff checks first.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        ''' <summary>
        ''' Created once per JoinClause around the same JoinParameter, so conditions it adds land in
        ''' that parameter's dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
        
        ''' <summary>
        ''' Delegates to the join parameter, naming a column of the joined table to include in
        ''' results. ClearResultColumn clears those names again.
        ''' </summary>
        Public sub AddResultColumn(ColumnName as String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End sub

        Public sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End sub

        ''' <summary>
        ''' Empties the shared dictionary and the 11 cached conditions together. Clearing only the
        ''' dictionary would leave these properties returning conditions that the join no longer
        ''' holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_iv_J = Nothing
            Me._Obra_iv_J = Nothing
            Me._CodIns_Iv_J = Nothing
            Me._RecOrVend_Iv_J = Nothing
            Me._Contrato_Iv_J = Nothing
            Me._Produto_Iv_J = Nothing
            Me._VincData_Iv_J = Nothing
            Me._Data_Iv_J = Nothing
            Me._EmpresaVinc_Iv_J = Nothing
            Me._ObraVinc_Iv_J = Nothing
            Me._ItemVinc_iv_J = Nothing
        End Sub

        ''' <summary>
        ''' Conditions are keyed by their column text. A repeat call for the same column and source
        ''' returns the existing condition, and the later call's Operand is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

            Dim joinColumn as String

            ' Example: ColumnParameter @Obra_iv with a FromJoinClause whose alias is T gives
            ' [T].[Obra_iv]. With no FromJoinClause it gives Obra_iv, the same key the TearOff
            ' properties use, so both paths then share one condition.
            if FromJoinClause Is Nothing Then
                 joinColumn = ColumnParameter.Name.Replace("@", "")
            Else
                joinColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' This check keeps a column from being added twice to JoinConditions; the first
            ' condition stored under a key wins.
            If Me._joinparameter.JoinConditions.ContainsKey(joinColumn) Then
                Return Me._joinparameter.JoinConditions(joinColumn)
            End If

            ' Same constructor arguments as the TearOff conditions, except that the last one is
            ' Nothing instead of the table name.
            Dim condition As JoinCondition = New JoinCondition(joinColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
            Me._joinparameter.AddJoinCondition(condition)

            return condition
        End Function


        ''' <summary>
        ''' Caches the TearOff result in _Empresa_iv_J. The other join column properties each use
        ''' their own field the same way.
        ''' </summary>
        Public ReadOnly Property Empresa_iv() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Empresa_iv_J Is Nothing Then
                    _Empresa_iv_J = TearOff.Empresa_iv
                End If
                Return _Empresa_iv_J
            End Get
        End Property

        Public ReadOnly Property Obra_iv() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Obra_iv_J Is Nothing Then
                    _Obra_iv_J = TearOff.Obra_iv
                End If
                Return _Obra_iv_J
            End Get
        End Property

        Public ReadOnly Property CodIns_Iv() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _CodIns_Iv_J Is Nothing Then
                    _CodIns_Iv_J = TearOff.CodIns_Iv
                End If
                Return _CodIns_Iv_J
            End Get
        End Property

        Public ReadOnly Property RecOrVend_Iv() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _RecOrVend_Iv_J Is Nothing Then
                    _RecOrVend_Iv_J = TearOff.RecOrVend_Iv
                End If
                Return _RecOrVend_Iv_J
            End Get
        End Property

        Public ReadOnly Property Contrato_Iv() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Contrato_Iv_J Is Nothing Then
                    _Contrato_Iv_J = TearOff.Contrato_Iv
                End If
                Return _Contrato_Iv_J
            End Get
        End Property

        Public ReadOnly Property Produto_Iv() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Produto_Iv_J Is Nothing Then
                    _Produto_Iv_J = TearOff.Produto_Iv
                End If
                Return _Produto_Iv_J
            End Get
        End Property

        Public ReadOnly Property VincData_Iv() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _VincData_Iv_J Is Nothing Then
                    _VincData_Iv_J = TearOff.VincData_Iv
                End If
                Return _VincData_Iv_J
            End Get
        End Property

        Public ReadOnly Property Data_Iv() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Data_Iv_J Is Nothing Then
                    _Data_Iv_J = TearOff.Data_Iv
                End If
                Return _Data_Iv_J
            End Get
        End Property

        Public ReadOnly Property EmpresaVinc_Iv() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _EmpresaVinc_Iv_J Is Nothing Then
                    _EmpresaVinc_Iv_J = TearOff.EmpresaVinc_Iv
                End If
                Return _EmpresaVinc_Iv_J
            End Get
        End Property

        Public ReadOnly Property ObraVinc_Iv() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _ObraVinc_Iv_J Is Nothing Then
                    _ObraVinc_Iv_J = TearOff.ObraVinc_Iv
                End If
                Return _ObraVinc_Iv_J
            End Get
        End Property

        Public ReadOnly Property ItemVinc_iv() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _ItemVinc_iv_J Is Nothing Then
                    _ItemVinc_iv_J = TearOff.ItemVinc_iv
                End If
                Return _ItemVinc_iv_J
            End Get
        End Property

        ''' <summary>
        ''' Caches local to this JoinClause instance. They are reset only by ClearJoinConditions.
        ''' </summary>
        Private  _Empresa_iv_J As Talledex.UAU.DAL.JoinCondition  = nothing
        Private  _Obra_iv_J As Talledex.UAU.DAL.JoinCondition  = nothing
        Private  _CodIns_Iv_J As Talledex.UAU.DAL.JoinCondition  = nothing
        Private  _RecOrVend_Iv_J As Talledex.UAU.DAL.JoinCondition  = nothing
        Private  _Contrato_Iv_J As Talledex.UAU.DAL.JoinCondition  = nothing
        Private  _Produto_Iv_J As Talledex.UAU.DAL.JoinCondition  = nothing
        Private  _VincData_Iv_J As Talledex.UAU.DAL.JoinCondition  = nothing
        Private  _Data_Iv_J As Talledex.UAU.DAL.JoinCondition  = nothing
        Private  _EmpresaVinc_Iv_J As Talledex.UAU.DAL.JoinCondition  = nothing
        Private  _ObraVinc_Iv_J As Talledex.UAU.DAL.JoinCondition  = nothing
        Private  _ItemVinc_iv_J As Talledex.UAU.DAL.JoinCondition  = nothing

        ''' <summary>
        ''' _joinparameter holds the shared state: conditions added through any JoinClause over the
        ''' same alias are stored here.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property returns the condition already stored under the bare column name, or
        ''' creates an Equal condition tagged with the table name InsVinculo and stores it. Repeated
        ''' reads therefore never add duplicates.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Empresa_iv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Empresa_iv") Then
                        Return Me._clause.JoinConditions("Empresa_iv")
                    End If

                    ' The key is the bare column name. A matching AddJoinCondition call with no
                    ' FromJoinClause finds this same entry.
                    Dim condition As JoinCondition = New JoinCondition("Empresa_iv", Parameters.Empresa_iv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsVinculo")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Obra_iv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Obra_iv") Then
                        Return Me._clause.JoinConditions("Obra_iv")
                    End If

                    Dim condition As JoinCondition = New JoinCondition("Obra_iv", Parameters.Obra_iv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsVinculo")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodIns_Iv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodIns_Iv") Then
                        Return Me._clause.JoinConditions("CodIns_Iv")
                    End If

                    Dim condition As JoinCondition = New JoinCondition("CodIns_Iv", Parameters.CodIns_Iv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsVinculo")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property RecOrVend_Iv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("RecOrVend_Iv") Then
                        Return Me._clause.JoinConditions("RecOrVend_Iv")
                    End If

                    Dim condition As JoinCondition = New JoinCondition("RecOrVend_Iv", Parameters.RecOrVend_Iv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsVinculo")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Contrato_Iv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Contrato_Iv") Then
                        Return Me._clause.JoinConditions("Contrato_Iv")
                    End If

                    Dim condition As JoinCondition = New JoinCondition("Contrato_Iv", Parameters.Contrato_Iv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsVinculo")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Produto_Iv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Produto_Iv") Then
                        Return Me._clause.JoinConditions("Produto_Iv")
                    End If

                    Dim condition As JoinCondition = New JoinCondition("Produto_Iv", Parameters.Produto_Iv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsVinculo")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property VincData_Iv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("VincData_Iv") Then
                        Return Me._clause.JoinConditions("VincData_Iv")
                    End If

                    Dim condition As JoinCondition = New JoinCondition("VincData_Iv", Parameters.VincData_Iv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsVinculo")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Data_Iv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Data_Iv") Then
                        Return Me._clause.JoinConditions("Data_Iv")
                    End If

                    Dim condition As JoinCondition = New JoinCondition("Data_Iv", Parameters.Data_Iv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsVinculo")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property EmpresaVinc_Iv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("EmpresaVinc_Iv") Then
                        Return Me._clause.JoinConditions("EmpresaVinc_Iv")
                    End If

                    Dim condition As JoinCondition = New JoinCondition("EmpresaVinc_Iv", Parameters.EmpresaVinc_Iv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsVinculo")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property ObraVinc_Iv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ObraVinc_Iv") Then
                        Return Me._clause.JoinConditions("ObraVinc_Iv")
                    End If

                    Dim condition As JoinCondition = New JoinCondition("ObraVinc_Iv", Parameters.ObraVinc_Iv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsVinculo")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Public ReadOnly Property ItemVinc_iv() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ItemVinc_iv") Then
                        Return Me._clause.JoinConditions("ItemVinc_iv")
                    End If

                    Dim condition As JoinCondition = New JoinCondition("ItemVinc_iv", Parameters.ItemVinc_iv, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "InsVinculo")
                    Me._clause.AddJoinCondition(condition)
                    Return condition
                End Get
            End Property

            Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Alias-indexed view over the base join list. An unknown alias yields Nothing instead of
    ''' raising an error, and a known alias yields a new JoinClause that wraps the stored
    ''' JoinParameter on every access.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is tested first, so MyBase.Item is read only for an alias that is
                ' present.
                If Me.Contains(JoinedAlias) Then
                    return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class


End Class
