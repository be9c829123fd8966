' Maps the GraficoParametro table onto an ADO-based SqlClientEntity. Typed and string properties
' read and write the current row, LoadAll and LoadByPrimaryKey fill the recordset, and the
' overridden command builders produce parameterised INSERT, UPDATE and DELETE text. Where,
' Aggregate and Joins are created on first read and expose one property per column; each property
' registers a condition with the entity's Query on first read and caches it. The TearOff objects
' register a new entry on every read instead. The Reset methods clear the caches and call the
' Query's matching flush method.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _GraficoParametro
    Inherits SqlClientEntity

    ''' <summary>
    ''' Each typed property passes its slot here, together with the column name, to GetField.
    ''' GetField supplies the field object that the typed Get and Set helpers use.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' QuerySource names the table in every statement this class builds: LoadAll, LoadByPrimaryKey
    ''' and the insert, update and delete commands.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "GraficoParametro"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew. The AddNew overload that takes an info object calls
    ''' MyBase.AddNew directly, so it does not pass through this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with a plain text command. params is Nothing because the statement has no
    ''' placeholders, and the base LoadFromSql result is returned as is.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal IntExtCons_gfp As System.Byte, ByVal IntExtEstrut_gfp As System.Byte, ByVal NumCons_gfp As System.Int32, ByVal NumEcg_gfp As System.Int32, ByVal NumEtc_gfp As System.Int32, ByVal Parametro_gfp As System.String) As Boolean

        ' The six key values go into one dictionary. It builds the declaration prefix and is also
        ' passed to LoadFromSql with the command.
        Dim params As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""

        params.Add(Parameters.Parametro_gfp, Parametro_gfp)
        params.Add(Parameters.NumEtc_gfp, NumEtc_gfp)
        params.Add(Parameters.NumCons_gfp, NumCons_gfp)
        params.Add(Parameters.NumEcg_gfp, NumEcg_gfp)
        params.Add(Parameters.IntExtCons_gfp, IntExtCons_gfp)
        params.Add(Parameters.IntExtEstrut_gfp, IntExtEstrut_gfp)

        ' CriaDeclaracaoParametros turns the dictionary into text placed in front of the SELECT.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' strWhere is still empty here, so strSql ends with "WHERE ". The key condition is
        ' appended only in the LoadFromSql call, after GetWherePrimaryKey fills strWhere.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSql & strWhere, params, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' A Static local in an instance method is kept per instance. Each entity therefore creates its
    ''' GraficoParametroColumnNames on the first call and returns that same object afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As GraficoParametroColumnNames
        Static objColumnNames As GraficoParametroColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New GraficoParametroColumnNames()
        End If
        Return objColumnNames
    End Function

#Region "Properties"

    ''' <summary>
    ''' Typed accessors for the current row. Each getter and setter resolves the column's field
    ''' through GetField and converts with the base helper for the column's type, here GetString and
    ''' SetString. They are Overridable, and the s_ properties store through them, so an override
    ''' also affects text assignments.
    ''' </summary>
    Public Overridable Property Parametro_gfp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Parametro_gfp, "Parametro_gfp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Parametro_gfp, "Parametro_gfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumEtc_gfp is one of three Integer columns (with NumCons_gfp and NumEcg_gfp) and one of the
    ''' six key columns. It is read and written with GetInteger and SetInteger.
    ''' </summary>
    Public Overridable Property NumEtc_gfp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEtc_gfp, "NumEtc_gfp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumEtc_gfp, "NumEtc_gfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumCons_gfp is a key column, so changing it on a loaded row changes which key the row's
    ''' later Alter or Delete uses.
    ''' </summary>
    Public Overridable Property NumCons_gfp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCons_gfp, "NumCons_gfp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCons_gfp, "NumCons_gfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumEcg_gfp is the third Integer key column, with the same GetField and conversion path as
    ''' NumEtc_gfp.
    ''' </summary>
    Public Overridable Property NumEcg_gfp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEcg_gfp, "NumEcg_gfp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumEcg_gfp, "NumEcg_gfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Tipo_gfp is a Byte column and not part of the key, so the property type limits values to 0
    ''' through 255.
    ''' </summary>
    Public Overridable Property Tipo_gfp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_gfp, "Tipo_gfp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_gfp, "Tipo_gfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Descr_gfp is one of the two columns ValidaDadosNotNull requires to be non-Nothing before
    ''' Insert, Alter or AddNew.
    ''' </summary>
    Public Overridable Property Descr_gfp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_gfp, "Descr_gfp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_gfp, "Descr_gfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValorDef_gfp may be null in the row. AddNew and GetInfoData check IsColumnNull before going
    ''' through this property.
    ''' </summary>
    Public Overridable Property ValorDef_gfp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ValorDef_gfp, "ValorDef_gfp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ValorDef_gfp, "ValorDef_gfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' IntExtCons_gfp is a Byte column and part of the primary key.
    ''' </summary>
    Public Overridable Property IntExtCons_gfp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IntExtCons_gfp, "IntExtCons_gfp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IntExtCons_gfp, "IntExtCons_gfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' IntExtEstrut_gfp is the other Byte column in the primary key, alongside IntExtCons_gfp.
    ''' </summary>
    Public Overridable Property IntExtEstrut_gfp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IntExtEstrut_gfp, "IntExtEstrut_gfp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IntExtEstrut_gfp, "IntExtEstrut_gfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ConsParam_gfp is a non-key Byte column read with GetByte and written with SetByte.
    ''' </summary>
    Public Overridable Property ConsParam_gfp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ConsParam_gfp, "ConsParam_gfp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ConsParam_gfp, "ConsParam_gfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Restrito_gfp and MultiSelecao_gfp are the two Boolean columns, converted with GetBoolean and
    ''' SetBoolean.
    ''' </summary>
    Public Overridable Property Restrito_gfp() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Restrito_gfp, "Restrito_gfp"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Restrito_gfp, "Restrito_gfp"), Value)
        End Set
    End Property

    Public Overridable Property MultiSelecao_gfp() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.MultiSelecao_gfp, "MultiSelecao_gfp"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.MultiSelecao_gfp, "MultiSelecao_gfp"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' Text twins of the typed properties. A null column reads as String.Empty, and assigning
    ''' String.Empty writes a null instead of a value, so text cannot tell a stored null from an
    ''' empty string.
    ''' </summary>
    Public Overridable Property s_Parametro_gfp() As String
        Get
            If MyBase.IsColumnNull("Parametro_gfp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Parametro_gfp, "Parametro_gfp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic a Nothing string compares equal to String.Empty, so assigning
            ' Nothing also nulls the column.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Parametro_gfp")
            Else
                ' Non-empty text is converted by SetStringAsString and then stored through the
                ' typed Parametro_gfp setter.
                Me.Parametro_gfp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: assigning "" to s_NumEtc_gfp sets the column to null, and reading it back then
    ''' gives "". Other text goes through SetIntegerAsString, and its result is stored through
    ''' NumEtc_gfp.
    ''' </summary>
    Public Overridable Property s_NumEtc_gfp() As String
        Get
            If MyBase.IsColumnNull("NumEtc_gfp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEtc_gfp, "NumEtc_gfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumEtc_gfp")
            Else
                Me.NumEtc_gfp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty mapping for NumCons_gfp, with integer conversion through
    ''' GetIntegerAsString and SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumCons_gfp() As String
        Get
            If MyBase.IsColumnNull("NumCons_gfp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCons_gfp, "NumCons_gfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumCons_gfp")
            Else
                Me.NumCons_gfp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text access to the NumEcg_gfp key column. Assigning "" nulls a key column of the current
    ''' row.
    ''' </summary>
    Public Overridable Property s_NumEcg_gfp() As String
        Get
            If MyBase.IsColumnNull("NumEcg_gfp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEcg_gfp, "NumEcg_gfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumEcg_gfp")
            Else
                Me.NumEcg_gfp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte columns use GetByteAsString and SetByteAsString. The converted value is then stored
    ''' through the Byte-typed Tipo_gfp setter.
    ''' </summary>
    Public Overridable Property s_Tipo_gfp() As String
        Get
            If MyBase.IsColumnNull("Tipo_gfp") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_gfp, "Tipo_gfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Tipo_gfp")
            Else
                Me.Tipo_gfp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning "" here nulls Descr_gfp, which ValidaDadosNotNull does not catch: it checks info
    ''' objects, not the row.
    ''' </summary>
    Public Overridable Property s_Descr_gfp() As String
        Get
            If MyBase.IsColumnNull("Descr_gfp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_gfp, "Descr_gfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Descr_gfp")
            Else
                Me.Descr_gfp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For ValorDef_gfp this is the text route to a column null, the same state AddNew copies over
    ''' with SetColumnNull.
    ''' </summary>
    Public Overridable Property s_ValorDef_gfp() As String
        Get
            If MyBase.IsColumnNull("ValorDef_gfp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ValorDef_gfp, "ValorDef_gfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorDef_gfp")
            Else
                Me.ValorDef_gfp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text access to the IntExtCons_gfp key column, converted as a Byte.
    ''' </summary>
    Public Overridable Property s_IntExtCons_gfp() As String
        Get
            If MyBase.IsColumnNull("IntExtCons_gfp") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtCons_gfp, "IntExtCons_gfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("IntExtCons_gfp")
            Else
                Me.IntExtCons_gfp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text access to the IntExtEstrut_gfp key column, converted as a Byte.
    ''' </summary>
    Public Overridable Property s_IntExtEstrut_gfp() As String
        Get
            If MyBase.IsColumnNull("IntExtEstrut_gfp") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtEstrut_gfp, "IntExtEstrut_gfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("IntExtEstrut_gfp")
            Else
                Me.IntExtEstrut_gfp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text access to ConsParam_gfp. Empty text becomes null, other text is converted to Byte.
    ''' </summary>
    Public Overridable Property s_ConsParam_gfp() As String
        Get
            If MyBase.IsColumnNull("ConsParam_gfp") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.ConsParam_gfp, "ConsParam_gfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ConsParam_gfp")
            Else
                Me.ConsParam_gfp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean text goes through GetBooleanAsString and SetBooleanAsString. Empty text means null,
    ''' not False.
    ''' </summary>
    Public Overridable Property s_Restrito_gfp() As String
        Get
            If MyBase.IsColumnNull("Restrito_gfp") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Restrito_gfp, "Restrito_gfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Restrito_gfp")
            Else
                Me.Restrito_gfp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Boolean text mapping for MultiSelecao_gfp. Reading a null column gives "", never a
    ''' False text value.
    ''' </summary>
    Public Overridable Property s_MultiSelecao_gfp() As String
        Get
            If MyBase.IsColumnNull("MultiSelecao_gfp") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.MultiSelecao_gfp, "MultiSelecao_gfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("MultiSelecao_gfp")
            Else
                Me.MultiSelecao_gfp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Fields"
    ''' <summary>
    ''' Holds one ADO Field reference per column, with plain get and set only. The entity's instance
    ''' is the fields member that the typed properties pass to GetField.
    ''' </summary>
    Private Class MyFields

        Private _Parametro_gfp As UAUADODB.Field
        Private _NumEtc_gfp As UAUADODB.Field
        Private _NumCons_gfp As UAUADODB.Field
        Private _NumEcg_gfp As UAUADODB.Field
        Private _Tipo_gfp As UAUADODB.Field
        Private _Descr_gfp As UAUADODB.Field
        Private _ValorDef_gfp As UAUADODB.Field
        Private _IntExtCons_gfp As UAUADODB.Field
        Private _IntExtEstrut_gfp As UAUADODB.Field
        Private _ConsParam_gfp As UAUADODB.Field
        Private _Restrito_gfp As UAUADODB.Field
        Private _MultiSelecao_gfp As UAUADODB.Field

        Public Property Parametro_gfp() As UAUADODB.Field
            Get
                Return _Parametro_gfp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Parametro_gfp = Value
            End Set
        End Property

        Public Property NumEtc_gfp() As UAUADODB.Field
            Get
                Return _NumEtc_gfp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumEtc_gfp = Value
            End Set
        End Property

        Public Property NumCons_gfp() As UAUADODB.Field
            Get
                Return _NumCons_gfp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCons_gfp = Value
            End Set
        End Property

        Public Property NumEcg_gfp() As UAUADODB.Field
            Get
                Return _NumEcg_gfp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumEcg_gfp = Value
            End Set
        End Property

        Public Property Tipo_gfp() As UAUADODB.Field
            Get
                Return _Tipo_gfp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Tipo_gfp = Value
            End Set
        End Property

        Public Property Descr_gfp() As UAUADODB.Field
            Get
                Return _Descr_gfp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Descr_gfp = Value
            End Set
        End Property

        Public Property ValorDef_gfp() As UAUADODB.Field
            Get
                Return _ValorDef_gfp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorDef_gfp = Value
            End Set
        End Property

        Public Property IntExtCons_gfp() As UAUADODB.Field
            Get
                Return _IntExtCons_gfp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IntExtCons_gfp = Value
            End Set
        End Property

        Public Property IntExtEstrut_gfp() As UAUADODB.Field
            Get
                Return _IntExtEstrut_gfp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IntExtEstrut_gfp = Value
            End Set
        End Property

        Public Property ConsParam_gfp() As UAUADODB.Field
            Get
                Return _ConsParam_gfp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ConsParam_gfp = Value
            End Set
        End Property

        Public Property Restrito_gfp() As UAUADODB.Field
            Get
                Return _Restrito_gfp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Restrito_gfp = Value
            End Set
        End Property

        Public Property MultiSelecao_gfp() As UAUADODB.Field
            Get
                Return _MultiSelecao_gfp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _MultiSelecao_gfp = Value
            End Set
        End Property

    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on the entity's Query, one property per column. Each column
    ''' property reads its TearOff counterpart once and caches the result. Reading Where.NumEtc_gfp
    ''' twice therefore registers one condition and returns the same WhereParameter both times.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity so the tear-offs can reach its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is created on first read and reused afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Each property read here builds a new WhereParameter and adds it to the query, so two
        ''' reads of one property register two conditions on that column.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
	
        ''' <summary>
        ''' Starts the condition with Operand.Equal and registers it under QuerySource before
        ''' returning it. Later changes to the returned object therefore act on the registered
        ''' condition.
        ''' </summary>
        Public ReadOnly Property Parametro_gfp() As WhereParameter
            Get
                Dim where As WhereParameter = new WhereParameter(ColumnNames.Parametro_gfp, Parameters.Parametro_gfp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Registers an equality condition on the NumEtc_gfp key column each time it is read.
        ''' </summary>
        Public ReadOnly Property NumEtc_gfp() As WhereParameter
            Get
                Dim where As WhereParameter = new WhereParameter(ColumnNames.NumEtc_gfp, Parameters.NumEtc_gfp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumCons_gfp() As WhereParameter
            Get
                Dim where As WhereParameter = new WhereParameter(ColumnNames.NumCons_gfp, Parameters.NumCons_gfp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumEcg_gfp() As WhereParameter
            Get
                Dim where As WhereParameter = new WhereParameter(ColumnNames.NumEcg_gfp, Parameters.NumEcg_gfp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Tipo_gfp is a non-key column, but registration works exactly as for the key columns.
        ''' </summary>
        Public ReadOnly Property Tipo_gfp() As WhereParameter
            Get
                Dim where As WhereParameter = new WhereParameter(ColumnNames.Tipo_gfp, Parameters.Tipo_gfp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Descr_gfp() As WhereParameter
            Get
                Dim where As WhereParameter = new WhereParameter(ColumnNames.Descr_gfp, Parameters.Descr_gfp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' A condition on ValorDef_gfp is registered the same way even though that column may be
        ''' null in rows.
        ''' </summary>
        Public ReadOnly Property ValorDef_gfp() As WhereParameter
            Get
                Dim where As WhereParameter = new WhereParameter(ColumnNames.ValorDef_gfp, Parameters.ValorDef_gfp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property IntExtCons_gfp() As WhereParameter
            Get
                Dim where As WhereParameter = new WhereParameter(ColumnNames.IntExtCons_gfp, Parameters.IntExtCons_gfp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property IntExtEstrut_gfp() As WhereParameter
            Get
                Dim where As WhereParameter = new WhereParameter(ColumnNames.IntExtEstrut_gfp, Parameters.IntExtEstrut_gfp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ConsParam_gfp() As WhereParameter
            Get
                Dim where As WhereParameter = new WhereParameter(ColumnNames.ConsParam_gfp, Parameters.ConsParam_gfp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Restrito_gfp() As WhereParameter
            Get
                Dim where As WhereParameter = new WhereParameter(ColumnNames.Restrito_gfp, Parameters.Restrito_gfp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' The last of the twelve column tear-offs, registered with Operand.Equal like the rest.
        ''' </summary>
        Public ReadOnly Property MultiSelecao_gfp() As WhereParameter
            Get
                Dim where As WhereParameter = new WhereParameter(ColumnNames.MultiSelecao_gfp, Parameters.MultiSelecao_gfp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


            ''' <summary>
            ''' Nested classes in Visual Basic can read private members of their containing class.
            ''' This reference gives access to the WhereClause's private _entity.
            ''' </summary>
            Private _clause as WhereClause
        End Class

#End Region	

        ''' <summary>
        ''' Cached on first read. WhereClauseReset sets the cache back to Nothing, so the next read
        ''' registers a new condition.
        ''' </summary>
        Public ReadOnly Property Parametro_gfp() As WhereParameter 
            Get
                If _Parametro_gfp_W Is Nothing Then
                    _Parametro_gfp_W = TearOff.Parametro_gfp
                End If
                Return _Parametro_gfp_W
            End Get
        End Property

        ''' <summary>
        ''' First read registers the NumEtc_gfp condition, and later reads return that same object
        ''' until the next reset.
        ''' </summary>
        Public ReadOnly Property NumEtc_gfp() As WhereParameter 
            Get
                If _NumEtc_gfp_W Is Nothing Then
                    _NumEtc_gfp_W = TearOff.NumEtc_gfp
                End If
                Return _NumEtc_gfp_W
            End Get
        End Property

        Public ReadOnly Property NumCons_gfp() As WhereParameter 
            Get
                If _NumCons_gfp_W Is Nothing Then
                    _NumCons_gfp_W = TearOff.NumCons_gfp
                End If
                Return _NumCons_gfp_W
            End Get
        End Property

        Public ReadOnly Property NumEcg_gfp() As WhereParameter 
            Get
                If _NumEcg_gfp_W Is Nothing Then
                    _NumEcg_gfp_W = TearOff.NumEcg_gfp
                End If
                Return _NumEcg_gfp_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Tipo_gfp condition with the same first-read registration.
        ''' </summary>
        Public ReadOnly Property Tipo_gfp() As WhereParameter 
            Get
                If _Tipo_gfp_W Is Nothing Then
                    _Tipo_gfp_W = TearOff.Tipo_gfp
                End If
                Return _Tipo_gfp_W
            End Get
        End Property

        Public ReadOnly Property Descr_gfp() As WhereParameter 
            Get
                If _Descr_gfp_W Is Nothing Then
                    _Descr_gfp_W = TearOff.Descr_gfp
                End If
                Return _Descr_gfp_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorDef_gfp condition. It is registered only when this property is first read.
        ''' </summary>
        Public ReadOnly Property ValorDef_gfp() As WhereParameter 
            Get
                If _ValorDef_gfp_W Is Nothing Then
                    _ValorDef_gfp_W = TearOff.ValorDef_gfp
                End If
                Return _ValorDef_gfp_W
            End Get
        End Property

        Public ReadOnly Property IntExtCons_gfp() As WhereParameter 
            Get
                If _IntExtCons_gfp_W Is Nothing Then
                    _IntExtCons_gfp_W = TearOff.IntExtCons_gfp
                End If
                Return _IntExtCons_gfp_W
            End Get
        End Property

        Public ReadOnly Property IntExtEstrut_gfp() As WhereParameter 
            Get
                If _IntExtEstrut_gfp_W Is Nothing Then
                    _IntExtEstrut_gfp_W = TearOff.IntExtEstrut_gfp
                End If
                Return _IntExtEstrut_gfp_W
            End Get
        End Property

        Public ReadOnly Property ConsParam_gfp() As WhereParameter 
            Get
                If _ConsParam_gfp_W Is Nothing Then
                    _ConsParam_gfp_W = TearOff.ConsParam_gfp
                End If
                Return _ConsParam_gfp_W
            End Get
        End Property

        Public ReadOnly Property Restrito_gfp() As WhereParameter 
            Get
                If _Restrito_gfp_W Is Nothing Then
                    _Restrito_gfp_W = TearOff.Restrito_gfp
                End If
                Return _Restrito_gfp_W
            End Get
        End Property

        ''' <summary>
        ''' Cached MultiSelecao_gfp condition, cleared by WhereClauseReset like the other eleven.
        ''' </summary>
        Public ReadOnly Property MultiSelecao_gfp() As WhereParameter 
            Get
                If _MultiSelecao_gfp_W Is Nothing Then
                    _MultiSelecao_gfp_W = TearOff.MultiSelecao_gfp
                End If
                Return _MultiSelecao_gfp_W
            End Get
        End Property

        ''' <summary>
        ''' Caches behind the column properties. Nothing means the column's condition has not been
        ''' registered through the cached path since the last reset.
        ''' </summary>
        Private _Parametro_gfp_W As WhereParameter = Nothing
        Private _NumEtc_gfp_W As WhereParameter = Nothing
        Private _NumCons_gfp_W As WhereParameter = Nothing
        Private _NumEcg_gfp_W As WhereParameter = Nothing
        Private _Tipo_gfp_W As WhereParameter = Nothing
        Private _Descr_gfp_W As WhereParameter = Nothing
        Private _ValorDef_gfp_W As WhereParameter = Nothing
        Private _IntExtCons_gfp_W As WhereParameter = Nothing
        Private _IntExtEstrut_gfp_W As WhereParameter = Nothing
        Private _ConsParam_gfp_W As WhereParameter = Nothing
        Private _Restrito_gfp_W As WhereParameter = Nothing
        Private _MultiSelecao_gfp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears all twelve caches and calls FlushWhereParameters together. This way a cached
        ''' parameter is not handed back for a condition that was just flushed from the query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Parametro_gfp_W = Nothing
        _NumEtc_gfp_W = Nothing
        _NumCons_gfp_W = Nothing
        _NumEcg_gfp_W = Nothing
        _Tipo_gfp_W = Nothing
        _Descr_gfp_W = Nothing
        _ValorDef_gfp_W = Nothing
        _IntExtCons_gfp_W = Nothing
        _IntExtEstrut_gfp_W = Nothing
        _ConsParam_gfp_W = Nothing
        _Restrito_gfp_W = Nothing
        _MultiSelecao_gfp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
	
    ''' <summary>
    ''' Created once per entity and kept for its lifetime, so its caches persist across queries
    ''' until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property
	
    Private _whereClause As WhereClause = Nothing	
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. Column properties cache the AggregateParameter
    ''' from TearOff, which registers it through AddAggregateParameter without a QuerySource
    ''' argument.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Created on first read and reused afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' First read registers the aggregate parameter for Parametro_gfp. Later reads return the
        ''' cached one until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Parametro_gfp() As AggregateParameter
            Get
                If _Parametro_gfp_W Is Nothing Then
                    _Parametro_gfp_W = TearOff.Parametro_gfp
                End If
                Return _Parametro_gfp_W
            End Get
        End Property

        Public ReadOnly Property NumEtc_gfp() As AggregateParameter
            Get
                If _NumEtc_gfp_W Is Nothing Then
                    _NumEtc_gfp_W = TearOff.NumEtc_gfp
                End If
                Return _NumEtc_gfp_W
            End Get
        End Property

        Public ReadOnly Property NumCons_gfp() As AggregateParameter
            Get
                If _NumCons_gfp_W Is Nothing Then
                    _NumCons_gfp_W = TearOff.NumCons_gfp
                End If
                Return _NumCons_gfp_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for NumEcg_gfp, following the same first-read rule.
        ''' </summary>
        Public ReadOnly Property NumEcg_gfp() As AggregateParameter
            Get
                If _NumEcg_gfp_W Is Nothing Then
                    _NumEcg_gfp_W = TearOff.NumEcg_gfp
                End If
                Return _NumEcg_gfp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_gfp() As AggregateParameter
            Get
                If _Tipo_gfp_W Is Nothing Then
                    _Tipo_gfp_W = TearOff.Tipo_gfp
                End If
                Return _Tipo_gfp_W
            End Get
        End Property

        Public ReadOnly Property Descr_gfp() As AggregateParameter
            Get
                If _Descr_gfp_W Is Nothing Then
                    _Descr_gfp_W = TearOff.Descr_gfp
                End If
                Return _Descr_gfp_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for ValorDef_gfp.
        ''' </summary>
        Public ReadOnly Property ValorDef_gfp() As AggregateParameter
            Get
                If _ValorDef_gfp_W Is Nothing Then
                    _ValorDef_gfp_W = TearOff.ValorDef_gfp
                End If
                Return _ValorDef_gfp_W
            End Get
        End Property

        Public ReadOnly Property IntExtCons_gfp() As AggregateParameter
            Get
                If _IntExtCons_gfp_W Is Nothing Then
                    _IntExtCons_gfp_W = TearOff.IntExtCons_gfp
                End If
                Return _IntExtCons_gfp_W
            End Get
        End Property

        Public ReadOnly Property IntExtEstrut_gfp() As AggregateParameter
            Get
                If _IntExtEstrut_gfp_W Is Nothing Then
                    _IntExtEstrut_gfp_W = TearOff.IntExtEstrut_gfp
                End If
                Return _IntExtEstrut_gfp_W
            End Get
        End Property

        Public ReadOnly Property ConsParam_gfp() As AggregateParameter
            Get
                If _ConsParam_gfp_W Is Nothing Then
                    _ConsParam_gfp_W = TearOff.ConsParam_gfp
                End If
                Return _ConsParam_gfp_W
            End Get
        End Property

        Public ReadOnly Property Restrito_gfp() As AggregateParameter
            Get
                If _Restrito_gfp_W Is Nothing Then
                    _Restrito_gfp_W = TearOff.Restrito_gfp
                End If
                Return _Restrito_gfp_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate parameter for MultiSelecao_gfp, the last of the twelve.
        ''' </summary>
        Public ReadOnly Property MultiSelecao_gfp() As AggregateParameter
            Get
                If _MultiSelecao_gfp_W Is Nothing Then
                    _MultiSelecao_gfp_W = TearOff.MultiSelecao_gfp
                End If
                Return _MultiSelecao_gfp_W
            End Get
        End Property

        ''' <summary>
        ''' Caches behind the aggregate column properties. Nothing means the column's aggregate has
        ''' not been registered since the last reset.
        ''' </summary>
        Private _Parametro_gfp_W As AggregateParameter = Nothing
        Private _NumEtc_gfp_W As AggregateParameter = Nothing
        Private _NumCons_gfp_W As AggregateParameter = Nothing
        Private _NumEcg_gfp_W As AggregateParameter = Nothing
        Private _Tipo_gfp_W As AggregateParameter = Nothing
        Private _Descr_gfp_W As AggregateParameter = Nothing
        Private _ValorDef_gfp_W As AggregateParameter = Nothing
        Private _IntExtCons_gfp_W As AggregateParameter = Nothing
        Private _IntExtEstrut_gfp_W As AggregateParameter = Nothing
        Private _ConsParam_gfp_W As AggregateParameter = Nothing
        Private _Restrito_gfp_W As AggregateParameter = Nothing
        Private _MultiSelecao_gfp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the twelve caches and calls FlushAggregateParameters. Where conditions are left
        ''' as they are.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Parametro_gfp_W = Nothing
        _NumEtc_gfp_W = Nothing
        _NumCons_gfp_W = Nothing
        _NumEcg_gfp_W = Nothing
        _Tipo_gfp_W = Nothing
        _Descr_gfp_W = Nothing
        _ValorDef_gfp_W = Nothing
        _IntExtCons_gfp_W = Nothing
        _IntExtEstrut_gfp_W = Nothing
        _ConsParam_gfp_W = Nothing
        _Restrito_gfp_W = Nothing
        _MultiSelecao_gfp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
    ''' <summary>
    ''' These fields belong to AggregateClause itself, not to the nested tear-off class declared
    ''' below them.
    ''' </summary>
    Private _entity As BusinessEntity
    Private _tearOff As TearOffAggregateParameter
	
#Region "AggregateParameter TearOff's"
    ''' <summary>
    ''' Each property read creates and registers a new AggregateParameter, so reading one property
    ''' twice adds the column twice.
    ''' </summary>
    <ComVisible(False)> _
    Public class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
		
    Public ReadOnly Property Parametro_gfp() As AggregateParameter
        Get
            ' Pairs the column name with its parameter object and adds it to the entity's Query
            ' before returning it.
            Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Parametro_gfp, Parameters.Parametro_gfp)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

    Public ReadOnly Property NumEtc_gfp() As AggregateParameter
        Get
            Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumEtc_gfp, Parameters.NumEtc_gfp)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

    Public ReadOnly Property NumCons_gfp() As AggregateParameter
        Get
            Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumCons_gfp, Parameters.NumCons_gfp)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

    Public ReadOnly Property NumEcg_gfp() As AggregateParameter
        Get
            Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumEcg_gfp, Parameters.NumEcg_gfp)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

    Public ReadOnly Property Tipo_gfp() As AggregateParameter
        Get
            ' Registers a new aggregate entry for Tipo_gfp on each read.
            Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Tipo_gfp, Parameters.Tipo_gfp)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

    Public ReadOnly Property Descr_gfp() As AggregateParameter
        Get
            Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Descr_gfp, Parameters.Descr_gfp)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

    Public ReadOnly Property ValorDef_gfp() As AggregateParameter
        Get
            Dim where As AggregateParameter = new AggregateParameter(ColumnNames.ValorDef_gfp, Parameters.ValorDef_gfp)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

    Public ReadOnly Property IntExtCons_gfp() As AggregateParameter
        Get
            Dim where As AggregateParameter = new AggregateParameter(ColumnNames.IntExtCons_gfp, Parameters.IntExtCons_gfp)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

    Public ReadOnly Property IntExtEstrut_gfp() As AggregateParameter
        Get
            Dim where As AggregateParameter = new AggregateParameter(ColumnNames.IntExtEstrut_gfp, Parameters.IntExtEstrut_gfp)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

    Public ReadOnly Property ConsParam_gfp() As AggregateParameter
        Get
            Dim where As AggregateParameter = new AggregateParameter(ColumnNames.ConsParam_gfp, Parameters.ConsParam_gfp)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

    Public ReadOnly Property Restrito_gfp() As AggregateParameter
        Get
            Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Restrito_gfp, Parameters.Restrito_gfp)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property

    Public ReadOnly Property MultiSelecao_gfp() As AggregateParameter
        Get
            ' Registers a new aggregate entry for MultiSelecao_gfp on each read.
            Dim where As AggregateParameter = new AggregateParameter(ColumnNames.MultiSelecao_gfp, Parameters.MultiSelecao_gfp)
            Me._clause._entity.Query.AddAggregateParameter(where)
            Return where
        End Get
    End Property


        ''' <summary>
        ''' Gives access to the AggregateClause's private _entity.
        ''' </summary>
        Private _clause as AggregateClause
    End Class
#End Region	

    End Class
	
    ''' <summary>
    ''' Created once per entity. AggregateClauseReset clears its state between queries.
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
    ''' Builds a text INSERT with one positional placeholder per parameter from CreateParameters, in
    ''' the same order. ADO binds "?" placeholders by position.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()

        Dim strColumns As StringBuilder = New StringBuilder()
        Dim strValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        'Insert, não passar a coluna identity no insert.
        Dim p As Parameter
        For Each p In cmd.Parameters
            strColumns.Append("[")
            ' Column names come from the parameter names with "@" removed, so each parameter name
            ' must equal its column name apart from that prefix.
            strColumns.Append(p.Name.Replace("@", ""))
            strColumns.Append("],")

            strValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
        ' appends twelve parameters, so the lists are never empty here. Example: with two
        ' parameters named "@A" and "@B", the text would be "INSERT INTO [GraficoParametro]
        ' ([A],[B]) VALUES (?,?)".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same twelve parameters as the insert. The statement text comes from the base
    ''' GetSQLUpdate, which receives the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Appends only the six key parameters, in the same order LoadByPrimaryKey adds them to its
    ''' dictionary.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlWhere As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Where
            cmd.Parameters.Append(Parameters.Parametro_gfp)
            cmd.Parameters.Append(Parameters.NumEtc_gfp)
            cmd.Parameters.Append(Parameters.NumCons_gfp)
            cmd.Parameters.Append(Parameters.NumEcg_gfp)
            cmd.Parameters.Append(Parameters.IntExtCons_gfp)
            cmd.Parameters.Append(Parameters.IntExtEstrut_gfp)

        ' CommandText starts as the declaration text built from the command's parameters, and the
        ' DELETE statement is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' Delete Statement
        With cmd
        ' The base class supplies the primary-key condition, and QuerySource names the table.
        .CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        End With

        Return cmd

    End Function

    ''' <summary>
    ''' Sets the column order for insert and update. Reordering these lines reorders the INSERT
    ''' column list and its placeholders together, since both are read from this collection.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
            cmd.Parameters.Append(Parameters.Parametro_gfp)
            cmd.Parameters.Append(Parameters.NumEtc_gfp)
            cmd.Parameters.Append(Parameters.NumCons_gfp)
            cmd.Parameters.Append(Parameters.NumEcg_gfp)
            cmd.Parameters.Append(Parameters.Tipo_gfp)
            cmd.Parameters.Append(Parameters.Descr_gfp)
            cmd.Parameters.Append(Parameters.ValorDef_gfp)
            cmd.Parameters.Append(Parameters.IntExtCons_gfp)
            cmd.Parameters.Append(Parameters.IntExtEstrut_gfp)
            cmd.Parameters.Append(Parameters.ConsParam_gfp)
            cmd.Parameters.Append(Parameters.Restrito_gfp)
            cmd.Parameters.Append(Parameters.MultiSelecao_gfp)
    End Sub
	
    ''' <summary>
    ''' Lists the six key columns in alphabetical order. They are the same six columns that
    ''' LoadByPrimaryKey and GetDeleteCommand use as parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {ColumnNames.IntExtCons_gfp, ColumnNames.IntExtEstrut_gfp, ColumnNames.NumCons_gfp, ColumnNames.NumEcg_gfp, ColumnNames.NumEtc_gfp, ColumnNames.Parametro_gfp}

    End Function
	
    ''' <summary>
    ''' Puts the cursor on zero-based row Index by rewinding and stepping forward, so every call
    ''' walks from the start. Index &lt;= 0 stops on the first row. Index &gt;= RowCount steps
    ''' RowCount - 1 times, to the last row. Example: with RowCount 5, Index 2 moves twice to
    ''' the third row, and Index 9 moves four times.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0 this branch runs for any Index of 0 or more: Rewind, then the loop from
        ' 0 to -2, which runs no steps.
        If Index >= RowCount Then
            Rewind()
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next
            Return
        ElseIf (Index <= 0) Then
            Rewind()
            Return
        End If

        Rewind()
        For i As Integer = 0 To Index - 1
            MoveNext()
        Next
    End Sub

#Region "Joins"

    ''' <summary>
    ''' Indexer over the base list of join parameters, keyed by alias. An unknown alias returns
    ''' Nothing; a known one is wrapped in a new JoinClause on every read. The JoinClause caches are
    ''' therefore not shared between reads, while the underlying JoinParameter and its conditions
    ''' are.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Public Shadows Default ReadOnly Property Item (ByVal JoinedAlias As String) As JoinClause

            Get
                Dim selectClause As JoinClause

                If MyBase.Contains(JoinedAlias) Then
                    selectClause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    selectClause = Nothing
                End If

                Return selectClause
            End Get
        End Property
    End Class
	
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on first read and handed to Query.SetJoins once, so joins added through this proxy
    ''' belong to the entity's query.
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
    ''' Wraps one JoinParameter. Column properties look up or create a join condition keyed by the
    ''' bare column name and cache it; TearOff does the same look-up without caching.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
	
        ''' <summary>
        ''' Built on first read around the same JoinParameter this clause wraps.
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
        ''' Result columns are added to and cleared on the wrapped JoinParameter, not on this
        ''' wrapper.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
	
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
	
        ''' <summary>
        ''' Clears the underlying conditions and the twelve caches together. Without the cache
        ''' reset, the properties would keep returning conditions that are no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Parametro_gfp_J = Nothing
            _NumEtc_gfp_J = Nothing
            _NumCons_gfp_J = Nothing
            _NumEcg_gfp_J = Nothing
            _Tipo_gfp_J = Nothing
            _Descr_gfp_J = Nothing
            _ValorDef_gfp_J = Nothing
            _IntExtCons_gfp_J = Nothing
            _IntExtEstrut_gfp_J = Nothing
            _ConsParam_gfp_J = Nothing
            _Restrito_gfp_J = Nothing
            _MultiSelecao_gfp_J = Nothing
        End Sub
	
        Public Function AddJoinCondition(ByVal FromJoinClause as _GraficoParametro.JoinClause,  ByVal ColumnParameter As Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
            Dim jc As JoinCondition
            Dim OriginColumn As String
            If FromJoinClause Is Nothing then
                OriginColumn = ColumnParameter.Name.Replace("@","")
            Else
                OriginColumn = "[" + FromJoinClause._joinparameter.JoinedAlias +"].["+ColumnParameter.Name.Replace("@","")+"]"
            End If
	
            ' An existing condition under the same key is returned unchanged, so Operand only
            ' takes effect when the condition is created here.
            If _joinparameter.JoinConditions.ContainsKey(OriginColumn) Then
                jc = _joinparameter.JoinConditions(OriginColumn)
            Else
                ' Conditions created here pass Nothing as the last argument, where the tear-off
                ' properties pass "GraficoParametro".
                jc = New JoinCondition(OriginColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If
	
            return jc
        End Function
	
        ''' <summary>
        ''' Cached after the first read. ClearJoinConditions resets the cache to Nothing.
        ''' </summary>
        Public ReadOnly Property Parametro_gfp() As JoinCondition
            Get
                If _Parametro_gfp_J Is Nothing Then
                    _Parametro_gfp_J = TearOff.Parametro_gfp
                End If
                Return _Parametro_gfp_J
            End Get
        End Property

        Public ReadOnly Property NumEtc_gfp() As JoinCondition
            Get
                If _NumEtc_gfp_J Is Nothing Then
                    _NumEtc_gfp_J = TearOff.NumEtc_gfp
                End If
                Return _NumEtc_gfp_J
            End Get
        End Property

        Public ReadOnly Property NumCons_gfp() As JoinCondition
            Get
                If _NumCons_gfp_J Is Nothing Then
                    _NumCons_gfp_J = TearOff.NumCons_gfp
                End If
                Return _NumCons_gfp_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join condition for the NumEcg_gfp key column.
        ''' </summary>
        Public ReadOnly Property NumEcg_gfp() As JoinCondition
            Get
                If _NumEcg_gfp_J Is Nothing Then
                    _NumEcg_gfp_J = TearOff.NumEcg_gfp
                End If
                Return _NumEcg_gfp_J
            End Get
        End Property

        Public ReadOnly Property Tipo_gfp() As JoinCondition
            Get
                If _Tipo_gfp_J Is Nothing Then
                    _Tipo_gfp_J = TearOff.Tipo_gfp
                End If
                Return _Tipo_gfp_J
            End Get
        End Property

        Public ReadOnly Property Descr_gfp() As JoinCondition
            Get
                If _Descr_gfp_J Is Nothing Then
                    _Descr_gfp_J = TearOff.Descr_gfp
                End If
                Return _Descr_gfp_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join condition for ValorDef_gfp.
        ''' </summary>
        Public ReadOnly Property ValorDef_gfp() As JoinCondition
            Get
                If _ValorDef_gfp_J Is Nothing Then
                    _ValorDef_gfp_J = TearOff.ValorDef_gfp
                End If
                Return _ValorDef_gfp_J
            End Get
        End Property

        Public ReadOnly Property IntExtCons_gfp() As JoinCondition
            Get
                If _IntExtCons_gfp_J Is Nothing Then
                    _IntExtCons_gfp_J = TearOff.IntExtCons_gfp
                End If
                Return _IntExtCons_gfp_J
            End Get
        End Property

        Public ReadOnly Property IntExtEstrut_gfp() As JoinCondition
            Get
                If _IntExtEstrut_gfp_J Is Nothing Then
                    _IntExtEstrut_gfp_J = TearOff.IntExtEstrut_gfp
                End If
                Return _IntExtEstrut_gfp_J
            End Get
        End Property

        Public ReadOnly Property ConsParam_gfp() As JoinCondition
            Get
                If _ConsParam_gfp_J Is Nothing Then
                    _ConsParam_gfp_J = TearOff.ConsParam_gfp
                End If
                Return _ConsParam_gfp_J
            End Get
        End Property

        Public ReadOnly Property Restrito_gfp() As JoinCondition
            Get
                If _Restrito_gfp_J Is Nothing Then
                    _Restrito_gfp_J = TearOff.Restrito_gfp
                End If
                Return _Restrito_gfp_J
            End Get
        End Property

        ''' <summary>
        ''' Cached join condition for MultiSelecao_gfp, the last of the twelve.
        ''' </summary>
        Public ReadOnly Property MultiSelecao_gfp() As JoinCondition
            Get
                If _MultiSelecao_gfp_J Is Nothing Then
                    _MultiSelecao_gfp_J = TearOff.MultiSelecao_gfp
                End If
                Return _MultiSelecao_gfp_J
            End Get
        End Property

        ''' <summary>
        ''' Caches behind the join column properties. Nothing means the condition has not been read
        ''' through this JoinClause since it was built or cleared.
        ''' </summary>
        Private _Parametro_gfp_J As JoinCondition = Nothing
        Private _NumEtc_gfp_J As JoinCondition = Nothing
        Private _NumCons_gfp_J As JoinCondition = Nothing
        Private _NumEcg_gfp_J As JoinCondition = Nothing
        Private _Tipo_gfp_J As JoinCondition = Nothing
        Private _Descr_gfp_J As JoinCondition = Nothing
        Private _ValorDef_gfp_J As JoinCondition = Nothing
        Private _IntExtCons_gfp_J As JoinCondition = Nothing
        Private _IntExtEstrut_gfp_J As JoinCondition = Nothing
        Private _ConsParam_gfp_J As JoinCondition = Nothing
        Private _Restrito_gfp_J As JoinCondition = Nothing
        Private _MultiSelecao_gfp_J As JoinCondition = Nothing
	
        ''' <summary>
        ''' The shared join state. Several JoinClause wrappers from JoinsProxy can point at the same
        ''' JoinParameter.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
		
#Region "JoinParameter TearOff's"

        ''' <summary>
        ''' Reads or creates a condition on the wrapped JoinParameter, keyed by the bare column
        ''' name. Unlike the Where and Aggregate tear-offs, a second read returns the existing
        ''' condition instead of adding another.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
            Public ReadOnly Property Parametro_gfp() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Parametro_gfp) Then
                        jc = _clause.JoinConditions(ColumnNames.Parametro_gfp)
                    Else
                        ' A new condition compares with Operand.Equal against the matching
                        ' _GraficoParametro parameter and passes "GraficoParametro" as the last
                        ' argument.
                        jc = New JoinCondition(ColumnNames.Parametro_gfp, _GraficoParametro.Parameters.Parametro_gfp, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoParametro")
                        _clause.AddJoinCondition(jc)
                    End If
			
                    return jc
                End Get
            End Property

            Public ReadOnly Property NumEtc_gfp() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumEtc_gfp) Then
                        jc = _clause.JoinConditions(ColumnNames.NumEtc_gfp)
                    Else
                        jc = New JoinCondition(ColumnNames.NumEtc_gfp, _GraficoParametro.Parameters.NumEtc_gfp, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoParametro")
                        _clause.AddJoinCondition(jc)
                    End If
			
                    return jc
                End Get
            End Property

            Public ReadOnly Property NumCons_gfp() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCons_gfp) Then
                        jc = _clause.JoinConditions(ColumnNames.NumCons_gfp)
                    Else
                        ' Same find-or-create rule for NumCons_gfp. A condition already added
                        ' under that key, even through AddJoinCondition, is reused.
                        jc = New JoinCondition(ColumnNames.NumCons_gfp, _GraficoParametro.Parameters.NumCons_gfp, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoParametro")
                        _clause.AddJoinCondition(jc)
                    End If
			
                    return jc
                End Get
            End Property

            Public ReadOnly Property NumEcg_gfp() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumEcg_gfp) Then
                        jc = _clause.JoinConditions(ColumnNames.NumEcg_gfp)
                    Else
                        jc = New JoinCondition(ColumnNames.NumEcg_gfp, _GraficoParametro.Parameters.NumEcg_gfp, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoParametro")
                        _clause.AddJoinCondition(jc)
                    End If
			
                    return jc
                End Get
            End Property

            Public ReadOnly Property Tipo_gfp() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_gfp) Then
                        jc = _clause.JoinConditions(ColumnNames.Tipo_gfp)
                    Else
                        jc = New JoinCondition(ColumnNames.Tipo_gfp, _GraficoParametro.Parameters.Tipo_gfp, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoParametro")
                        _clause.AddJoinCondition(jc)
                    End If
			
                    return jc
                End Get
            End Property

            Public ReadOnly Property Descr_gfp() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_gfp) Then
                        jc = _clause.JoinConditions(ColumnNames.Descr_gfp)
                    Else
                        jc = New JoinCondition(ColumnNames.Descr_gfp, _GraficoParametro.Parameters.Descr_gfp, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoParametro")
                        _clause.AddJoinCondition(jc)
                    End If
			
                    return jc
                End Get
            End Property

            Public ReadOnly Property ValorDef_gfp() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorDef_gfp) Then
                        jc = _clause.JoinConditions(ColumnNames.ValorDef_gfp)
                    Else
                        ' Same find-or-create rule for ValorDef_gfp.
                        jc = New JoinCondition(ColumnNames.ValorDef_gfp, _GraficoParametro.Parameters.ValorDef_gfp, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoParametro")
                        _clause.AddJoinCondition(jc)
                    End If
			
                    return jc
                End Get
            End Property

            Public ReadOnly Property IntExtCons_gfp() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtCons_gfp) Then
                        jc = _clause.JoinConditions(ColumnNames.IntExtCons_gfp)
                    Else
                        jc = New JoinCondition(ColumnNames.IntExtCons_gfp, _GraficoParametro.Parameters.IntExtCons_gfp, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoParametro")
                        _clause.AddJoinCondition(jc)
                    End If
			
                    return jc
                End Get
            End Property

            Public ReadOnly Property IntExtEstrut_gfp() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtEstrut_gfp) Then
                        jc = _clause.JoinConditions(ColumnNames.IntExtEstrut_gfp)
                    Else
                        jc = New JoinCondition(ColumnNames.IntExtEstrut_gfp, _GraficoParametro.Parameters.IntExtEstrut_gfp, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoParametro")
                        _clause.AddJoinCondition(jc)
                    End If
			
                    return jc
                End Get
            End Property

            Public ReadOnly Property ConsParam_gfp() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.ConsParam_gfp) Then
                        jc = _clause.JoinConditions(ColumnNames.ConsParam_gfp)
                    Else
                        jc = New JoinCondition(ColumnNames.ConsParam_gfp, _GraficoParametro.Parameters.ConsParam_gfp, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoParametro")
                        _clause.AddJoinCondition(jc)
                    End If
			
                    return jc
                End Get
            End Property

            Public ReadOnly Property Restrito_gfp() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Restrito_gfp) Then
                        jc = _clause.JoinConditions(ColumnNames.Restrito_gfp)
                    Else
                        jc = New JoinCondition(ColumnNames.Restrito_gfp, _GraficoParametro.Parameters.Restrito_gfp, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoParametro")
                        _clause.AddJoinCondition(jc)
                    End If
			
                    return jc
                End Get
            End Property

            Public ReadOnly Property MultiSelecao_gfp() As JoinCondition
                Get
                    Dim jc As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.MultiSelecao_gfp) Then
                        jc = _clause.JoinConditions(ColumnNames.MultiSelecao_gfp)
                    Else
                        ' Same find-or-create rule for MultiSelecao_gfp, creating the condition
                        ' only when the key is absent.
                        jc = New JoinCondition(ColumnNames.MultiSelecao_gfp, _GraficoParametro.Parameters.MultiSelecao_gfp, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoParametro")
                        _clause.AddJoinCondition(jc)
                    End If
			
                    return jc
                End Get
            End Property


                ''' <summary>
                ''' The JoinParameter whose JoinConditions dictionary every property here reads and
                ''' adds to.
                ''' </summary>
                Private _clause as JoinParameter
            End Class
#End Region

    End Class

#End Region

End Class
