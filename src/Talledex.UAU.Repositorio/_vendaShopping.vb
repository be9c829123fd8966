' Maps rows of the vendaShopping table onto a recordset-backed entity. Typed and string properties
' read and write the columns of the current row, and the load, insert, update and delete commands
' are all built from one shared set of parameter factories. AddNew, Insert, Alter and Delete take
' vendaShoppingInfo objects, check the two required text fields, and then hand the row to the base
' entity. The nested Where, Aggregate and Join classes add conditions to the entity's shared Query
' and cache the handles they create, so each reset has to clear both the cache and the Query. A
' new column needs matching entries in the typed and string properties, Parameters, ColumnNames,
' MyFields, CreateParameters and every helper class.
Option Strict On
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Every typed property and GetInfoData read whatever row the base entity's cursor is on, so
''' callers position the cursor first with LoadByPrimaryKey, FindByPrimaryKey or Item. MustInherit
''' means only a derived type can be created.
''' </summary>
Public MustInherit Class _vendaShopping
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column, held for this entity instance. Each typed property passes its
    ''' slot to the base GetField together with the column name, and the code here only ever reads
    ''' these slots.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' The where clause is built on first access through the Where property. Until then it stays
    ''' Nothing, so an entity that never filters creates no where helper.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' The aggregate clause is created lazily by the Aggregate property. Once created it is kept
    ''' for the life of the entity.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' The joins list is created lazily by the Joins property, which also registers it with the
    ''' Query at the moment it is created.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' QuerySource is the table name used in every statement built here. LoadByPrimaryKey,
        ' insert and delete wrap it in brackets, while LoadAll uses it bare.
        Me.QuerySource = "vendaShopping"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base entity without any validation. The overload that takes a
    ''' vendaShoppingInfo validates its input and also fills in the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

        ''' <summary>
        ''' Loads every row of the table with no filter. The Boolean result is returned unchanged
        ''' from the base LoadFromSql.
        ''' </summary>
        Public Function LoadAll() As Boolean

            ' The parameter dictionary stays Nothing because the SELECT has no placeholders to
            ' bind.
            Dim parametros As ListDictionary = Nothing

            Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    
        End Function
    
        ''' <summary>
        ''' Loads the row matching the three-part key. The statement text is the output of
        ''' CriaDeclaracaoParametros, then the SELECT, then the WHERE text from the base
        ''' GetWherePrimaryKey.
        ''' </summary>
        Public Overridable Function LoadByPrimaryKey(ByVal  Empresa_vsh As Int16, ByVal  NumVend_vsh As Integer, ByVal  Obra_vsh As String) As Boolean
    
            Dim parametros As ListDictionary = New ListDictionary
    
            Dim sqlLoadByPrimaryKey As String = ""
        
            ' The dictionary is keyed by parameter object, and values are added in the order
            ' Empresa, Obra, NumVend. GetPrimaryKeyFields lists the same names in a different
            ' order, so anything that pairs the two must go by name rather than by position.
            parametros.Add(Parameters.Empresa_vsh, Empresa_vsh)
            parametros.Add(Parameters.Obra_vsh, Obra_vsh)
            parametros.Add(Parameters.NumVend_vsh, NumVend_vsh)
    
            Dim sql As String
        
            ' The helper's output begins the statement text, and the SELECT is appended after it.
            sql = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
            ' sqlLoadByPrimaryKey is still empty at this point, so the text ends at WHERE. The key
            ' condition is only appended in the LoadFromSql call below, after GetWherePrimaryKey
            ' has filled the variable.
            sql = sql & "SELECT * FROM [" & QuerySource & "] WHERE " & sqlLoadByPrimaryKey
            sqlLoadByPrimaryKey = Me.GetWherePrimaryKey()
            ' Passes the same dictionary whose values were filled above, together with the text
            ' command type.
            Return MyBase.LoadFromSql(sql & sqlLoadByPrimaryKey, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    
        End Function

        ''' <summary>
        ''' Caches the COM column-name object. It is filled on the first call to ColumnNamesCOM and
        ''' reused after that.
        ''' </summary>
        Private avv As vendaShoppingColumnNames	

        ''' <summary>
        ''' Returns the same vendaShoppingColumnNames instance on every call for this entity,
        ''' creating it only on the first call.
        ''' </summary>
        Public Function ColumnNamesCOM() As vendaShoppingColumnNames
            If avv Is Nothing Then
                avv = New vendaShoppingColumnNames()
            End If
    
            Return avv
        End Function

#Region "Properties"
    ''' <summary>
    ''' First part of the key, held as a Short to match the SmallInt parameter. The getter and
    ''' setter both go through GetField with the MyFields slot and the column name, then read or
    ''' write the current row.
    ''' </summary>
    Public Overridable Property Empresa_vsh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vsh, "Empresa_vsh"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_vsh, "Empresa_vsh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Part of the key. Its parameter is VarChar with size 5, and ValidaDadosNotNull rejects an
    ''' info object whose Obra_vsh is Nothing.
    ''' </summary>
    Public Overridable Property Obra_vsh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_vsh, "Obra_vsh"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_vsh, "Obra_vsh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Third part of the key, an Integer bound as an Int parameter.
    ''' </summary>
    Public Overridable Property NumVend_vsh() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_vsh, "NumVend_vsh"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVend_vsh, "NumVend_vsh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' VarChar with size 10, and the second field that ValidaDadosNotNull requires to be
    ''' non-Nothing on an info object.
    ''' </summary>
    Public Overridable Property CodAtividade_vsh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodAtividade_vsh, "CodAtividade_vsh"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodAtividade_vsh, "CodAtividade_vsh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte properties here map to TinyInt parameters, so only values from 0 to 255 can be held.
    ''' </summary>
    Public Overridable Property ContratoCto_vsh() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ContratoCto_vsh, "ContratoCto_vsh"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ContratoCto_vsh, "ContratoCto_vsh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Another TinyInt column, read and written as a Byte in the same way as ContratoCto_vsh.
    ''' </summary>
    Public Overridable Property BaseAluguelPercentual_vsh() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.BaseAluguelPercentual_vsh, "BaseAluguelPercentual_vsh"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.BaseAluguelPercentual_vsh, "BaseAluguelPercentual_vsh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column whose parameter uses adDouble with precision 10 and scale 2. Frente_vsh and
    ''' Profundidade_vsh below use the same pair.
    ''' </summary>
    Public Overridable Property Area_vsh() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Area_vsh, "Area_vsh"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Area_vsh, "Area_vsh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same Double handling and 10,2 parameter shape as Area_vsh.
    ''' </summary>
    Public Overridable Property Frente_vsh() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Frente_vsh, "Frente_vsh"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Frente_vsh, "Frente_vsh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Last of the three Double columns that use precision 10 and scale 2.
    ''' </summary>
    Public Overridable Property Profundidade_vsh() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Profundidade_vsh, "Profundidade_vsh"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Profundidade_vsh, "Profundidade_vsh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column bound as an Int parameter with size 0, like NumVend_vsh.
    ''' </summary>
    Public Overridable Property NumLocal_vsh() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumLocal_vsh, "NumLocal_vsh"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumLocal_vsh, "NumLocal_vsh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column whose parameter uses precision 18 and scale 6, the same shape as the three Val
    ''' columns below.
    ''' </summary>
    Public Overridable Property AluguelPercent_vsh() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.AluguelPercent_vsh, "AluguelPercent_vsh"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.AluguelPercent_vsh, "AluguelPercent_vsh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' TinyInt column read and written as a Byte.
    ''' </summary>
    Public Overridable Property TipoReceitaInformada_vsh() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoReceitaInformada_vsh, "TipoReceitaInformada_vsh"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoReceitaInformada_vsh, "TipoReceitaInformada_vsh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column with an 18,6 parameter. Its conversion to and from the row goes through
    ''' GetDouble and SetDouble in the base class.
    ''' </summary>
    Public Overridable Property ValBaseFPP_vsh() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseFPP_vsh, "ValBaseFPP_vsh"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValBaseFPP_vsh, "ValBaseFPP_vsh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same 18,6 Double handling as ValBaseFPP_vsh.
    ''' </summary>
    Public Overridable Property ValBaseCRD_vsh() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseCRD_vsh, "ValBaseCRD_vsh"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValBaseCRD_vsh, "ValBaseCRD_vsh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Last Double column with an 18,6 parameter. It is also the last column that CreateParameters
    ''' appends.
    ''' </summary>
    Public Overridable Property ValPercenFPP_vsh() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValPercenFPP_vsh, "ValPercenFPP_vsh"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValPercenFPP_vsh, "ValPercenFPP_vsh"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' String view of the column. A null column reads back as an empty string, and assigning an
    ''' empty string stores null. Assigning Nothing behaves the same way, because VB's = treats a
    ''' Nothing string as equal to String.Empty.
    ''' </summary>
    Public Overridable Property s_Empresa_vsh() As String
        Get
            ' The null check comes first, so the base conversion below never sees a null value.
            If MyBase.IsColumnNull("Empresa_vsh") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vsh, "Empresa_vsh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_vsh")
            Else
                ' SetShortAsString parses the text before anything is assigned. If parsing throws,
                ' the column keeps its previous value.
                Me.Empresa_vsh = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a text column this means an empty string can never be stored through this property:
    ''' clearing the text always writes null.
    ''' </summary>
    Public Overridable Property s_Obra_vsh() As String
        Get
            If MyBase.IsColumnNull("Obra_vsh") Then
                Return String.Empty
            Else
                ' Runs only for a non-null column, and returns the stored text after the base
                ' GetStringAsString conversion.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vsh, "Obra_vsh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_vsh")
            Else
                ' The converted text is written through the typed Obra_vsh property, so it reaches
                ' the row the same way a direct assignment would.
                Me.Obra_vsh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty mapping for the Integer key part. Here the conversion uses
    ''' GetIntegerAsString and SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_NumVend_vsh() As String
        Get
            If MyBase.IsColumnNull("NumVend_vsh") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_vsh, "NumVend_vsh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumVend_vsh")
            Else
                ' The parsed value must fit an Integer, because it is stored through the typed
                ' NumVend_vsh property.
                Me.NumVend_vsh = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Clearing this text writes null to a column whose info-object field ValidaDadosNotNull
    ''' requires. That check applies only to info objects, not to this property.
    ''' </summary>
    Public Overridable Property s_CodAtividade_vsh() As String
        Get
            If MyBase.IsColumnNull("CodAtividade_vsh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodAtividade_vsh, "CodAtividade_vsh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodAtividade_vsh")
            Else
                Me.CodAtividade_vsh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column shown as text. The value parsed by SetByteAsString has to fit a Byte before it
    ''' is stored.
    ''' </summary>
    Public Overridable Property s_ContratoCto_vsh() As String
        Get
            If MyBase.IsColumnNull("ContratoCto_vsh") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.ContratoCto_vsh, "ContratoCto_vsh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ContratoCto_vsh")
            Else
                Me.ContratoCto_vsh = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Byte handling as s_ContratoCto_vsh.
    ''' </summary>
    Public Overridable Property s_BaseAluguelPercentual_vsh() As String
        Get
            If MyBase.IsColumnNull("BaseAluguelPercentual_vsh") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.BaseAluguelPercentual_vsh, "BaseAluguelPercentual_vsh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("BaseAluguelPercentual_vsh")
            Else
                Me.BaseAluguelPercentual_vsh = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text form of a Double comes from GetDoubleAsString and is parsed back by
    ''' SetDoubleAsString, so the base class decides the formatting and parsing rules.
    ''' </summary>
    Public Overridable Property s_Area_vsh() As String
        Get
            If MyBase.IsColumnNull("Area_vsh") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Area_vsh, "Area_vsh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Area_vsh")
            Else
                Me.Area_vsh = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Double text handling as s_Area_vsh.
    ''' </summary>
    Public Overridable Property s_Frente_vsh() As String
        Get
            If MyBase.IsColumnNull("Frente_vsh") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Frente_vsh, "Frente_vsh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Frente_vsh")
            Else
                Me.Frente_vsh = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Double text handling as s_Area_vsh.
    ''' </summary>
    Public Overridable Property s_Profundidade_vsh() As String
        Get
            If MyBase.IsColumnNull("Profundidade_vsh") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Profundidade_vsh, "Profundidade_vsh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Profundidade_vsh")
            Else
                Me.Profundidade_vsh = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column shown as text. An empty string maps to null, exactly as for NumVend_vsh.
    ''' </summary>
    Public Overridable Property s_NumLocal_vsh() As String
        Get
            If MyBase.IsColumnNull("NumLocal_vsh") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumLocal_vsh, "NumLocal_vsh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumLocal_vsh")
            Else
                Me.NumLocal_vsh = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column shown as text. An empty string clears it to null instead of storing zero.
    ''' </summary>
    Public Overridable Property s_AluguelPercent_vsh() As String
        Get
            If MyBase.IsColumnNull("AluguelPercent_vsh") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.AluguelPercent_vsh, "AluguelPercent_vsh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AluguelPercent_vsh")
            Else
                Me.AluguelPercent_vsh = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column shown as text, with the same empty-to-null rule as the other columns.
    ''' </summary>
    Public Overridable Property s_TipoReceitaInformada_vsh() As String
        Get
            If MyBase.IsColumnNull("TipoReceitaInformada_vsh") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoReceitaInformada_vsh, "TipoReceitaInformada_vsh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoReceitaInformada_vsh")
            Else
                Me.TipoReceitaInformada_vsh = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column shown as text. Reading a null column gives an empty string, not "0".
    ''' </summary>
    Public Overridable Property s_ValBaseFPP_vsh() As String
        Get
            If MyBase.IsColumnNull("ValBaseFPP_vsh") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValBaseFPP_vsh, "ValBaseFPP_vsh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValBaseFPP_vsh")
            Else
                Me.ValBaseFPP_vsh = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Double text handling as s_ValBaseFPP_vsh.
    ''' </summary>
    Public Overridable Property s_ValBaseCRD_vsh() As String
        Get
            If MyBase.IsColumnNull("ValBaseCRD_vsh") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValBaseCRD_vsh, "ValBaseCRD_vsh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValBaseCRD_vsh")
            Else
                Me.ValBaseCRD_vsh = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last string property, following the same pattern as the ones above.
    ''' </summary>
    Public Overridable Property s_ValPercenFPP_vsh() As String
        Get
            If MyBase.IsColumnNull("ValPercenFPP_vsh") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValPercenFPP_vsh, "ValPercenFPP_vsh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValPercenFPP_vsh")
            Else
                Me.ValPercenFPP_vsh = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Where and Aggregate"
    ''' <summary>
    ''' Created on first use and kept for the life of the entity. Conditions built through it
    ''' therefore keep accumulating in the same Query until WhereClauseReset is called.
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
    ''' Created on first use and kept, like Where. AggregateClauseReset clears what it has
    ''' registered.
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

        ''' <summary>
        ''' Builds a positional INSERT over all fifteen parameters from CreateParameters. The column
        ''' list and the placeholders come from the same loop, so the nth column lines up with the
        ''' nth ? and the nth parameter.
        ''' </summary>
        Protected Overrides Function GetInsertCommand() As UAUADODB.Command
            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
            Dim col_sql As StringBuilder = New StringBuilder
            ' Gets one ? per parameter. Values bind by position, not by name.
            Dim par_sql As StringBuilder = New StringBuilder
    
            cmd.CommandType= UAUADODB.CommandTypeEnum.adCmdText
            CreateParameters(cmd)
    
            Dim parameter As UAUADODB.Parameter
            For Each parameter In cmd.Parameters
                col_sql.Append("[")
                ' Parameter names start with @, and removing it gives the column name: @Obra_vsh
                ' becomes [Obra_vsh].
                col_sql.Append(parameter.Name.Replace("@",""))
                col_sql.Append("],")
                par_sql.Append("?,")
            Next 
    
            ' ToString(0, Length - 1) drops the trailing comma from each list. With only
            ' Empresa_vsh and Obra_vsh, the text would read ([Empresa_vsh],[Obra_vsh]) VALUES
            ' (?,?).
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, col_sql.ToString(0, col_sql.Length - 1), par_sql.ToString(0, par_sql.Length - 1))
    
            Return cmd
    
        End Function
        
        ''' <summary>
        ''' The update text comes from the base GetSQLUpdate, which receives the same fifteen
        ''' parameters in CreateParameters order, just as the insert does.
        ''' </summary>
        Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
            
            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
            CreateParameters(cmd)
    
            cmd.CommandText = GetSQLUpdate(cmd.Parameters) 
    
            Return cmd
        
        End Function
        
        ''' <summary>
        ''' A delete needs only the three key parameters. The declaration text comes first, and the
        ''' WHERE condition comes from the same GetWherePrimaryKey that LoadByPrimaryKey uses.
        ''' </summary>
        Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
            Dim sql As StringBuilder = New StringBuilder
            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
            cmd.CommandType= UAUADODB.CommandTypeEnum.adCmdText
            
            ' Appended in the order Empresa, Obra, NumVend, matching the order LoadByPrimaryKey
            ' uses to fill its dictionary.
            cmd.Parameters.Append(Parameters.Empresa_vsh)
            cmd.Parameters.Append(Parameters.Obra_vsh)
            cmd.Parameters.Append(Parameters.NumVend_vsh)
            ' Calls the overload of CriaDeclaracaoParametros that takes a command, while
            ' LoadByPrimaryKey passes its dictionary to the same helper.
            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
            cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
            Return cmd
    
        End Function
    
        ''' <summary>
        ''' Fixes the column order for insert and update: the three key columns first, then the
        ''' other twelve. Insert placeholders bind by position, so changing this order changes which
        ''' value lands in which column.
        ''' </summary>
        Private Sub CreateParameters(Byval cmd As UAUADODB.Command)
        
            cmd.Parameters.Append(Parameters.Empresa_vsh)
            cmd.Parameters.Append(Parameters.Obra_vsh)
            cmd.Parameters.Append(Parameters.NumVend_vsh)
            cmd.Parameters.Append(Parameters.CodAtividade_vsh)
            cmd.Parameters.Append(Parameters.ContratoCto_vsh)
            cmd.Parameters.Append(Parameters.BaseAluguelPercentual_vsh)
            cmd.Parameters.Append(Parameters.Area_vsh)
            cmd.Parameters.Append(Parameters.Frente_vsh)
            cmd.Parameters.Append(Parameters.Profundidade_vsh)
            cmd.Parameters.Append(Parameters.NumLocal_vsh)
            cmd.Parameters.Append(Parameters.AluguelPercent_vsh)
            cmd.Parameters.Append(Parameters.TipoReceitaInformada_vsh)
            cmd.Parameters.Append(Parameters.ValBaseFPP_vsh)
            cmd.Parameters.Append(Parameters.ValBaseCRD_vsh)
            cmd.Parameters.Append(Parameters.ValPercenFPP_vsh)
    
        End Sub
    
        ''' <summary>
        ''' Key column names handed to the base class, in the order Empresa, NumVend, Obra.
        ''' </summary>
        Protected Overrides Function GetPrimaryKeyFields() As String()
            Return New [String]() {"Empresa_vsh", "NumVend_vsh", "Obra_vsh"}
        End Function
    
		''' <summary>
		''' Moves the cursor to a zero-based row by rewinding and stepping forward, so the cost
		''' grows with Index. For example, Index 2 on a five-row set rewinds and calls MoveNext
		''' twice, landing on the third row. Zero and negative values land on the first row. Any
		''' value at or past RowCount steps RowCount - 1 times and leaves the cursor on the last
		''' row. With no rows loaded, Index 0 takes that first branch and does only the rewind.
		''' </summary>
		Public Sub Item(Index As Integer)
	
			If Index >= Me.RowCount Then
				Rewind()
				For i As Integer = 0 To Me.RowCount-2
					MoveNext()
				Next
				Return
			End If
			If Index <= 0 Then
				Rewind()
				Return
			End If
			Rewind()
			For i As Integer = 0 To Index-1
				MoveNext()
			Next
			Return			
		End Sub 

#Region "Initialize Query Object"

    ''' <summary>
    ''' The proxy is created once and passed to Query.SetJoins at that moment. Later accesses return
    ''' the same list, so joins added through it reach the query without calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins is Nothing Then
                Me._joins = new JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Shared check run by AddNew, Insert and Alter before they change anything.
    ''' </summary>
    Private Sub ValidaDados(objvendaShoppingInfo As vendaShoppingInfo)    
        
        Try     
            
            'CAMPOS NOT NULL
            ValidaDadosNotNull(objvendaShoppingInfo)
            
        Catch ex as Exception    
            
            ' A bare Throw rethrows the original exception with its stack trace, so callers see
            ' the ExceptionValoresInvalidos raised below.
            Throw 
            
        End Try
        
    End Sub
    
    Private Sub ValidaDELETE(ByVal  Empresa_vsh As Int16, ByVal  NumVend_vsh As Integer, ByVal  Obra_vsh As String)
        
    End Sub        

    ''' <summary>
    ''' Collects every missing required field before throwing, so a single exception names all of
    ''' them. Only Obra_vsh and CodAtividade_vsh are checked, and only against Nothing, so an empty
    ''' string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objvendaShoppingInfo As vendaShoppingInfo)    
        
        ' Starts empty. The test before the throw relies on it staying empty when nothing is
        ' missing.
        Dim StrFaltantes As String = ""
        
        Try
        
			If objvendaShoppingInfo.Obra_vsh Is Nothing Then
				' Each name is followed by a comma. With both fields missing the list reads
				' "Obra_vsh,CodAtividade_vsh,".
				StrFaltantes = StrFaltantes + "Obra_vsh,"
			End If
						
			If objvendaShoppingInfo.CodAtividade_vsh Is Nothing Then
				StrFaltantes = StrFaltantes + "CodAtividade_vsh,"
			End If
						
			If Not StrFaltantes = "" Then
               ' The exception gets an empty first argument and the comma-terminated list of
               ' missing names.
               Throw New ExceptionValoresInvalidos("",StrFaltantes)
            End If                        
            
        Catch ex As Exception
            
            Throw 
                                    
        End Try
        
    End Sub

    ''' <summary>
    ''' Adds or overwrites a row in the loaded recordset from an info object. If a loaded row has
    ''' the same key it is edited in place; otherwise a new row is appended. Validation runs first,
    ''' so an invalid info object leaves the recordset untouched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objvendaShoppingInfo As vendaShoppingInfo)
            
        Try
        
            ' Throws before any row is added or moved if either required text field is Nothing.
            ValidaDados(objvendaShoppingInfo)

            'SE NAO EXISTIR REGISTRO ENTAO CRIA SENAO EXISTIR FAZ EDIT
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor using the key fields of the info object. EOF
                ' afterwards means no loaded row has that key.
                Me.FindByPrimaryKey(objvendaShoppingInfo)

                ' When a match is found, no row is added, and the assignments below overwrite the
                ' matched row, key columns included.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            '
            ' Não existe registro
            '
            Else
                ' With no rows loaded there is nothing to search, so a new row is added directly.
                MyBase.AddNew()
            End If

			' All fifteen columns are copied from the info object. Its default values, such as
			' zero or Nothing, therefore replace whatever the matched row held.
			Me.Empresa_vsh = objvendaShoppingInfo.Empresa_vsh
			Me.Obra_vsh = objvendaShoppingInfo.Obra_vsh
			Me.NumVend_vsh = objvendaShoppingInfo.NumVend_vsh
			Me.CodAtividade_vsh = objvendaShoppingInfo.CodAtividade_vsh
			Me.ContratoCto_vsh = objvendaShoppingInfo.ContratoCto_vsh
			Me.BaseAluguelPercentual_vsh = objvendaShoppingInfo.BaseAluguelPercentual_vsh
			Me.Area_vsh = objvendaShoppingInfo.Area_vsh
			Me.Frente_vsh = objvendaShoppingInfo.Frente_vsh
			Me.Profundidade_vsh = objvendaShoppingInfo.Profundidade_vsh
			Me.NumLocal_vsh = objvendaShoppingInfo.NumLocal_vsh
			Me.AluguelPercent_vsh = objvendaShoppingInfo.AluguelPercent_vsh
			Me.TipoReceitaInformada_vsh = objvendaShoppingInfo.TipoReceitaInformada_vsh
			Me.ValBaseFPP_vsh = objvendaShoppingInfo.ValBaseFPP_vsh
			Me.ValBaseCRD_vsh = objvendaShoppingInfo.ValBaseCRD_vsh
			Me.ValPercenFPP_vsh = objvendaShoppingInfo.ValPercenFPP_vsh
			
        Catch ex as Exception            
            Throw
        End Try
        
    End Sub

    ''' <summary>
    ''' Validates the info object and then hands it whole to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objvendaShoppingInfo As vendaShoppingInfo)
        
        Try
        
            ValidaDados(objvendaShoppingInfo)
            
            MyBase.Insert(objvendaShoppingInfo)
            
        Catch ex as Exception
            
            Throw            
            
        End Try
        
    End Sub
    
    ''' <summary>
    ''' Validates the info object and then hands it whole to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objvendaShoppingInfo As vendaShoppingInfo)
    
        Try
        
            ValidaDados(objvendaShoppingInfo)
                                
            MyBase.Alter(objvendaShoppingInfo)
            
        Catch ex as Exception
        
            Throw                        
            
        End Try
        
    End Sub
 
    ''' <summary>
    ''' Builds an info object that holds only the three key values and passes it to the other
    ''' overload. That overload reads only these key fields from it.
    ''' </summary>
    Public Sub Delete(ByVal  Empresa_vsh As Int16, ByVal  NumVend_vsh As Integer, ByVal  Obra_vsh As String)
    
        Try
        
            ValidaDELETE( Empresa_vsh,   NumVend_vsh,   Obra_vsh)
            
            Dim objvendaShoppingInfo As vendaShoppingInfo = New vendaShoppingInfo
            
			objvendaShoppingInfo.Empresa_vsh = Empresa_vsh
			objvendaShoppingInfo.Obra_vsh = Obra_vsh
			objvendaShoppingInfo.NumVend_vsh = NumVend_vsh
			
            Delete(objvendaShoppingInfo)            
            
        Catch ex as Exception
        
            Throw 
            
        End Try
        
    End Sub
    
    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded recordset if it is
    ''' there, so the in-memory rows stay in step with the table.
    ''' </summary>
    Public Sub Delete(ByVal objvendaShoppingInfo As vendaShoppingInfo)
    
        Dim objContasPagarControl As vendaShopping = New vendaShopping()

        Try    
			
            ValidaDELETE(objvendaShoppingInfo.Empresa_vsh, objvendaShoppingInfo.NumVend_vsh, objvendaShoppingInfo.Obra_vsh)
			                        
            ' The base delete runs first. The recordset clean-up below happens only if it returns
            ' without throwing.
            MyBase.Delete(objvendaShoppingInfo)
                        
            ' Skipped when no rows are loaded, because there is nothing local to remove.
            If Me.RowCount <> 0 Then
                
                ' Saves the cursor position and filter, because FindByPrimaryKey below moves the
                ' cursor.
                Me.ArmazenarPosicaoEFiltro()
                
                ' A fresh info object that carries only the key is used as the search target.
                Dim _filtro As vendaShoppingInfo = New vendaShoppingInfo

			   _filtro.Empresa_vsh = objvendaShoppingInfo.Empresa_vsh
			   _filtro.Obra_vsh = objvendaShoppingInfo.Obra_vsh
			   _filtro.NumVend_vsh = objvendaShoppingInfo.NumVend_vsh
			
                Me.FindByPrimaryKey(_filtro)

                ' A cursor that is not at EOF after the search means the deleted key was among the
                ' loaded rows.
                If Not (Me.DefaultView.EOF)  Then
                    ' Acts only on the current record, which is the match just found.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Puts back the position and filter saved before the search.
                Me.RestaurarPosicaoFiltro()
            End If
                                                
        Catch ex as Exception
        
            Throw            
            
        End Try
        
    End Sub   
	
	''' <summary>
	''' Copies the current row into a new info object. The condition is false when BOF or EOF is
	''' true, which means there is no current row. In that case the object comes back with every
	''' field at its default.
	''' </summary>
	Public Function GetInfoData() As vendaShoppingInfo
    
        Dim objInfoData As vendaShoppingInfo = New vendaShoppingInfo()
        
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
		
			objInfoData.Empresa_vsh = Me.Empresa_vsh
			objInfoData.Obra_vsh = Me.Obra_vsh
			objInfoData.NumVend_vsh = Me.NumVend_vsh
			objInfoData.CodAtividade_vsh = Me.CodAtividade_vsh
			objInfoData.ContratoCto_vsh = Me.ContratoCto_vsh
			objInfoData.BaseAluguelPercentual_vsh = Me.BaseAluguelPercentual_vsh
			objInfoData.Area_vsh = Me.Area_vsh
			objInfoData.Frente_vsh = Me.Frente_vsh
			objInfoData.Profundidade_vsh = Me.Profundidade_vsh
			objInfoData.NumLocal_vsh = Me.NumLocal_vsh
			objInfoData.AluguelPercent_vsh = Me.AluguelPercent_vsh
			objInfoData.TipoReceitaInformada_vsh = Me.TipoReceitaInformada_vsh
			objInfoData.ValBaseFPP_vsh = Me.ValBaseFPP_vsh
			objInfoData.ValBaseCRD_vsh = Me.ValBaseCRD_vsh
			objInfoData.ValPercenFPP_vsh = Me.ValPercenFPP_vsh
			
        End If

        Return objInfoData
        
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Parameter factories, one per column. Each property call runs CriaADODBAParameter again
    ''' rather than returning a stored object. Every name carries the @ prefix that GetInsertCommand
    ''' and AddJoinCondition strip off.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

	 	Public Shared ReadOnly Property Empresa_vsh As UAUADODB.Parameter
            Get
                ' Numeric SqlDbType parameters pass size 0, while the two VarChar parameters pass
                ' their lengths.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vsh" , SqlDbType.SmallInt , 0)
            End Get
        End Property

	 	Public Shared ReadOnly Property Obra_vsh As UAUADODB.Parameter
            Get
                ' VarChar of length 5. The same factory feeds the insert, the key lookups, and the
                ' where, aggregate and join helpers.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_vsh" , SqlDbType.VarChar , 5)
            End Get
        End Property

	 	Public Shared ReadOnly Property NumVend_vsh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVend_vsh" , SqlDbType.Int , 0)
            End Get
        End Property

	 	Public Shared ReadOnly Property CodAtividade_vsh As UAUADODB.Parameter
            Get
                ' VarChar of length 10.
                Return UAUADODBUtil.CriaADODBAParameter("@CodAtividade_vsh" , SqlDbType.VarChar , 10)
            End Get
        End Property

	 	Public Shared ReadOnly Property ContratoCto_vsh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContratoCto_vsh" , SqlDbType.TinyInt , 0)
            End Get
        End Property

	 	Public Shared ReadOnly Property BaseAluguelPercentual_vsh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BaseAluguelPercentual_vsh" , SqlDbType.TinyInt , 0)
            End Get
        End Property

	 	Public Shared ReadOnly Property Area_vsh As UAUADODB.Parameter
            Get
                ' Double columns use the adDouble type with a precision and scale instead of a
                ' SqlDbType. Here the values are 10 and 2.
                Return UAUADODBUtil.CriaADODBAParameter("@Area_vsh" , UAUADODB.DataTypeEnum.adDouble , 10 , 2)
            End Get
        End Property

	 	Public Shared ReadOnly Property Frente_vsh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Frente_vsh" , UAUADODB.DataTypeEnum.adDouble , 10 , 2)
            End Get
        End Property

	 	Public Shared ReadOnly Property Profundidade_vsh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Profundidade_vsh" , UAUADODB.DataTypeEnum.adDouble , 10 , 2)
            End Get
        End Property

	 	Public Shared ReadOnly Property NumLocal_vsh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumLocal_vsh" , SqlDbType.Int , 0)
            End Get
        End Property

	 	Public Shared ReadOnly Property AluguelPercent_vsh As UAUADODB.Parameter
            Get
                ' Uses precision 18 and scale 6, the same as the three Val columns.
                Return UAUADODBUtil.CriaADODBAParameter("@AluguelPercent_vsh" , UAUADODB.DataTypeEnum.adDouble , 18 , 6)
            End Get
        End Property

	 	Public Shared ReadOnly Property TipoReceitaInformada_vsh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoReceitaInformada_vsh" , SqlDbType.TinyInt , 0)
            End Get
        End Property

	 	Public Shared ReadOnly Property ValBaseFPP_vsh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseFPP_vsh" , UAUADODB.DataTypeEnum.adDouble , 18 , 6)
            End Get
        End Property

	 	Public Shared ReadOnly Property ValBaseCRD_vsh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCRD_vsh" , UAUADODB.DataTypeEnum.adDouble , 18 , 6)
            End Get
        End Property

	 	Public Shared ReadOnly Property ValPercenFPP_vsh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValPercenFPP_vsh" , UAUADODB.DataTypeEnum.adDouble , 18 , 6)
            End Get
        End Property

    End Class	
#End Region	

#Region "COM Column Names"
    ''' <summary>
    ''' COM-creatable wrapper that returns the ColumnNames constants through instance properties.
    ''' ColumnNamesCOM hands out one cached instance of it per entity.
    ''' </summary>
    <ComClass()> Public class vendaShoppingColumnNames

        ''' <summary>
        ''' Public and parameterless, as ComClass requires so that COM clients can create the class.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Every property here returns the constant of the same name from ColumnNames, so both
        ''' classes always report identical names.
        ''' </summary>
        Public ReadOnly Property Empresa_vsh() As String
            Get
                Return ColumnNames.Empresa_vsh
            End Get
        End Property

        Public ReadOnly Property Obra_vsh() As String
            Get
                Return ColumnNames.Obra_vsh
            End Get
        End Property

        Public ReadOnly Property NumVend_vsh() As String
            Get
                Return ColumnNames.NumVend_vsh
            End Get
        End Property

        Public ReadOnly Property CodAtividade_vsh() As String
            Get
                Return ColumnNames.CodAtividade_vsh
            End Get
        End Property

        Public ReadOnly Property ContratoCto_vsh() As String
            Get
                Return ColumnNames.ContratoCto_vsh
            End Get
        End Property

        Public ReadOnly Property BaseAluguelPercentual_vsh() As String
            Get
                Return ColumnNames.BaseAluguelPercentual_vsh
            End Get
        End Property

        Public ReadOnly Property Area_vsh() As String
            Get
                Return ColumnNames.Area_vsh
            End Get
        End Property

        Public ReadOnly Property Frente_vsh() As String
            Get
                Return ColumnNames.Frente_vsh
            End Get
        End Property

        Public ReadOnly Property Profundidade_vsh() As String
            Get
                Return ColumnNames.Profundidade_vsh
            End Get
        End Property

        Public ReadOnly Property NumLocal_vsh() As String
            Get
                Return ColumnNames.NumLocal_vsh
            End Get
        End Property

        Public ReadOnly Property AluguelPercent_vsh() As String
            Get
                Return ColumnNames.AluguelPercent_vsh
            End Get
        End Property

        Public ReadOnly Property TipoReceitaInformada_vsh() As String
            Get
                Return ColumnNames.TipoReceitaInformada_vsh
            End Get
        End Property

        Public ReadOnly Property ValBaseFPP_vsh() As String
            Get
                Return ColumnNames.ValBaseFPP_vsh
            End Get
        End Property

        Public ReadOnly Property ValBaseCRD_vsh() As String
            Get
                Return ColumnNames.ValBaseCRD_vsh
            End Get
        End Property

        Public ReadOnly Property ValPercenFPP_vsh() As String
            Get
                Return ColumnNames.ValPercenFPP_vsh
            End Get
        End Property

    End Class
#End Region

#Region "String Property Names"
    ''' <summary>
    ''' Each constant equals its column name. The where, aggregate and join helpers pass these
    ''' strings as column names, and join conditions are looked up by them.
    ''' </summary>
    <ComVisible(False)> Public class ColumnNames	
        Public Const Empresa_vsh As String = "Empresa_vsh"
        Public Const Obra_vsh As String = "Obra_vsh"
        Public Const NumVend_vsh As String = "NumVend_vsh"
        Public Const CodAtividade_vsh As String = "CodAtividade_vsh"
        Public Const ContratoCto_vsh As String = "ContratoCto_vsh"
        Public Const BaseAluguelPercentual_vsh As String = "BaseAluguelPercentual_vsh"
        Public Const Area_vsh As String = "Area_vsh"
        Public Const Frente_vsh As String = "Frente_vsh"
        Public Const Profundidade_vsh As String = "Profundidade_vsh"
        Public Const NumLocal_vsh As String = "NumLocal_vsh"
        Public Const AluguelPercent_vsh As String = "AluguelPercent_vsh"
        Public Const TipoReceitaInformada_vsh As String = "TipoReceitaInformada_vsh"
        Public Const ValBaseFPP_vsh As String = "ValBaseFPP_vsh"
        Public Const ValBaseCRD_vsh As String = "ValBaseCRD_vsh"
        Public Const ValPercenFPP_vsh As String = "ValPercenFPP_vsh"	

    End Class
#End Region		

#Region "Fields Collection Class"
    ''' <summary>
    ''' Holds one Field slot per column. This class only reads the slots, passing them as the first
    ''' argument to GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_vsh() As UAUADODB.Field
            Get
                Return _Empresa_vsh
            End Get
            Set(value As UAUADODB.Field)
                _Empresa_vsh = value
            End Set
        End Property

        Public Property Obra_vsh() As UAUADODB.Field
            Get
                Return _Obra_vsh
            End Get
            Set(value As UAUADODB.Field)
                _Obra_vsh = value
            End Set
        End Property

        Public Property NumVend_vsh() As UAUADODB.Field
            Get
                Return _NumVend_vsh
            End Get
            Set(value As UAUADODB.Field)
                _NumVend_vsh = value
            End Set
        End Property

        Public Property CodAtividade_vsh() As UAUADODB.Field
            Get
                Return _CodAtividade_vsh
            End Get
            Set(value As UAUADODB.Field)
                _CodAtividade_vsh = value
            End Set
        End Property

        Public Property ContratoCto_vsh() As UAUADODB.Field
            Get
                Return _ContratoCto_vsh
            End Get
            Set(value As UAUADODB.Field)
                _ContratoCto_vsh = value
            End Set
        End Property

        Public Property BaseAluguelPercentual_vsh() As UAUADODB.Field
            Get
                Return _BaseAluguelPercentual_vsh
            End Get
            Set(value As UAUADODB.Field)
                _BaseAluguelPercentual_vsh = value
            End Set
        End Property

        Public Property Area_vsh() As UAUADODB.Field
            Get
                Return _Area_vsh
            End Get
            Set(value As UAUADODB.Field)
                _Area_vsh = value
            End Set
        End Property

        Public Property Frente_vsh() As UAUADODB.Field
            Get
                Return _Frente_vsh
            End Get
            Set(value As UAUADODB.Field)
                _Frente_vsh = value
            End Set
        End Property

        Public Property Profundidade_vsh() As UAUADODB.Field
            Get
                Return _Profundidade_vsh
            End Get
            Set(value As UAUADODB.Field)
                _Profundidade_vsh = value
            End Set
        End Property

        Public Property NumLocal_vsh() As UAUADODB.Field
            Get
                Return _NumLocal_vsh
            End Get
            Set(value As UAUADODB.Field)
                _NumLocal_vsh = value
            End Set
        End Property

        Public Property AluguelPercent_vsh() As UAUADODB.Field
            Get
                Return _AluguelPercent_vsh
            End Get
            Set(value As UAUADODB.Field)
                _AluguelPercent_vsh = value
            End Set
        End Property

        Public Property TipoReceitaInformada_vsh() As UAUADODB.Field
            Get
                Return _TipoReceitaInformada_vsh
            End Get
            Set(value As UAUADODB.Field)
                _TipoReceitaInformada_vsh = value
            End Set
        End Property

        Public Property ValBaseFPP_vsh() As UAUADODB.Field
            Get
                Return _ValBaseFPP_vsh
            End Get
            Set(value As UAUADODB.Field)
                _ValBaseFPP_vsh = value
            End Set
        End Property

        Public Property ValBaseCRD_vsh() As UAUADODB.Field
            Get
                Return _ValBaseCRD_vsh
            End Get
            Set(value As UAUADODB.Field)
                _ValBaseCRD_vsh = value
            End Set
        End Property

        Public Property ValPercenFPP_vsh() As UAUADODB.Field
            Get
                Return _ValPercenFPP_vsh
            End Get
            Set(value As UAUADODB.Field)
                _ValPercenFPP_vsh = value
            End Set
        End Property

        ''' <summary>
        ''' Backing fields for the slots above, all starting as Nothing.
        ''' </summary>
        Private _Empresa_vsh As UAUADODB.Field
        Private _Obra_vsh As UAUADODB.Field
        Private _NumVend_vsh As UAUADODB.Field
        Private _CodAtividade_vsh As UAUADODB.Field
        Private _ContratoCto_vsh As UAUADODB.Field
        Private _BaseAluguelPercentual_vsh As UAUADODB.Field
        Private _Area_vsh As UAUADODB.Field
        Private _Frente_vsh As UAUADODB.Field
        Private _Profundidade_vsh As UAUADODB.Field
        Private _NumLocal_vsh As UAUADODB.Field
        Private _AluguelPercent_vsh As UAUADODB.Field
        Private _TipoReceitaInformada_vsh As UAUADODB.Field
        Private _ValBaseFPP_vsh As UAUADODB.Field
        Private _ValBaseCRD_vsh As UAUADODB.Field
        Private _ValPercenFPP_vsh As UAUADODB.Field

    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the owning entity's Query. The column properties on this class
    ''' hand back one cached WhereParameter per column, while the TearOff properties create and
    ''' register a new one on every read.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' Stores the owning entity. The nested tear-off class reads this private field to reach
        ''' the entity's Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use. Each of its properties adds a new condition whenever it is read.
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
        ''' Each property creates a fresh WhereParameter with the Equal operand and registers it
        ''' with the Query under QuerySource. Reading the same property twice therefore adds two
        ''' conditions on that column.
        ''' </summary>
        <ComVisible(False)> Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
	Public ReadOnly Property Empresa_vsh() As WhereParameter
            Get
                ' Pairs the column name Empresa_vsh with a new @Empresa_vsh SmallInt parameter.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vsh, Parameters.Empresa_vsh, WhereParameter.Operand.Equal)
                ' Registration happens inside the getter, so merely reading the property adds a
                ' condition to the Query.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

	Public ReadOnly Property Obra_vsh() As WhereParameter
            Get
                ' Pairs Obra_vsh with a new VarChar(5) parameter.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vsh, Parameters.Obra_vsh, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

	Public ReadOnly Property NumVend_vsh() As WhereParameter
            Get
                ' Pairs NumVend_vsh with a new Int parameter.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_vsh, Parameters.NumVend_vsh, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

	Public ReadOnly Property CodAtividade_vsh() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAtividade_vsh, Parameters.CodAtividade_vsh, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

	Public ReadOnly Property ContratoCto_vsh() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ContratoCto_vsh, Parameters.ContratoCto_vsh, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

	Public ReadOnly Property BaseAluguelPercentual_vsh() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.BaseAluguelPercentual_vsh, Parameters.BaseAluguelPercentual_vsh, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

	''' <summary>
	''' Pairs Area_vsh with a new adDouble 10,2 parameter. Its Equal operand compares the stored
	''' Double exactly.
	''' </summary>
	Public ReadOnly Property Area_vsh() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Area_vsh, Parameters.Area_vsh, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

	Public ReadOnly Property Frente_vsh() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Frente_vsh, Parameters.Frente_vsh, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

	Public ReadOnly Property Profundidade_vsh() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Profundidade_vsh, Parameters.Profundidade_vsh, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

	Public ReadOnly Property NumLocal_vsh() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLocal_vsh, Parameters.NumLocal_vsh, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

	Public ReadOnly Property AluguelPercent_vsh() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.AluguelPercent_vsh, Parameters.AluguelPercent_vsh, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

	Public ReadOnly Property TipoReceitaInformada_vsh() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoReceitaInformada_vsh, Parameters.TipoReceitaInformada_vsh, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

	Public ReadOnly Property ValBaseFPP_vsh() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseFPP_vsh, Parameters.ValBaseFPP_vsh, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

	Public ReadOnly Property ValBaseCRD_vsh() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseCRD_vsh, Parameters.ValBaseCRD_vsh, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

	Public ReadOnly Property ValPercenFPP_vsh() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ValPercenFPP_vsh, Parameters.ValPercenFPP_vsh, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

            ''' <summary>
            ''' The clause whose entity receives every condition created here.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

		''' <summary>
		''' The first read registers a condition through TearOff. Later reads return the same object
		''' without adding another, until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Empresa_vsh() As WhereParameter 
			Get
				If _Empresa_vsh_W Is Nothing Then
					_Empresa_vsh_W = TearOff.Empresa_vsh
				End If
				Return _Empresa_vsh_W
			End Get
		End Property

		''' <summary>
		''' Same caching as Empresa_vsh, keyed to Obra_vsh.
		''' </summary>
		Public ReadOnly Property Obra_vsh() As WhereParameter 
			Get
				If _Obra_vsh_W Is Nothing Then
					_Obra_vsh_W = TearOff.Obra_vsh
				End If
				Return _Obra_vsh_W
			End Get
		End Property

		''' <summary>
		''' Same caching as Empresa_vsh, keyed to NumVend_vsh.
		''' </summary>
		Public ReadOnly Property NumVend_vsh() As WhereParameter 
			Get
				If _NumVend_vsh_W Is Nothing Then
					_NumVend_vsh_W = TearOff.NumVend_vsh
				End If
				Return _NumVend_vsh_W
			End Get
		End Property

		Public ReadOnly Property CodAtividade_vsh() As WhereParameter 
			Get
				If _CodAtividade_vsh_W Is Nothing Then
					_CodAtividade_vsh_W = TearOff.CodAtividade_vsh
				End If
				Return _CodAtividade_vsh_W
			End Get
		End Property

		Public ReadOnly Property ContratoCto_vsh() As WhereParameter 
			Get
				If _ContratoCto_vsh_W Is Nothing Then
					_ContratoCto_vsh_W = TearOff.ContratoCto_vsh
				End If
				Return _ContratoCto_vsh_W
			End Get
		End Property

		Public ReadOnly Property BaseAluguelPercentual_vsh() As WhereParameter 
			Get
				If _BaseAluguelPercentual_vsh_W Is Nothing Then
					_BaseAluguelPercentual_vsh_W = TearOff.BaseAluguelPercentual_vsh
				End If
				Return _BaseAluguelPercentual_vsh_W
			End Get
		End Property

		Public ReadOnly Property Area_vsh() As WhereParameter 
			Get
				If _Area_vsh_W Is Nothing Then
					_Area_vsh_W = TearOff.Area_vsh
				End If
				Return _Area_vsh_W
			End Get
		End Property

		Public ReadOnly Property Frente_vsh() As WhereParameter 
			Get
				If _Frente_vsh_W Is Nothing Then
					_Frente_vsh_W = TearOff.Frente_vsh
				End If
				Return _Frente_vsh_W
			End Get
		End Property

		Public ReadOnly Property Profundidade_vsh() As WhereParameter 
			Get
				If _Profundidade_vsh_W Is Nothing Then
					_Profundidade_vsh_W = TearOff.Profundidade_vsh
				End If
				Return _Profundidade_vsh_W
			End Get
		End Property

		Public ReadOnly Property NumLocal_vsh() As WhereParameter 
			Get
				If _NumLocal_vsh_W Is Nothing Then
					_NumLocal_vsh_W = TearOff.NumLocal_vsh
				End If
				Return _NumLocal_vsh_W
			End Get
		End Property

		Public ReadOnly Property AluguelPercent_vsh() As WhereParameter 
			Get
				If _AluguelPercent_vsh_W Is Nothing Then
					_AluguelPercent_vsh_W = TearOff.AluguelPercent_vsh
				End If
				Return _AluguelPercent_vsh_W
			End Get
		End Property

		Public ReadOnly Property TipoReceitaInformada_vsh() As WhereParameter 
			Get
				If _TipoReceitaInformada_vsh_W Is Nothing Then
					_TipoReceitaInformada_vsh_W = TearOff.TipoReceitaInformada_vsh
				End If
				Return _TipoReceitaInformada_vsh_W
			End Get
		End Property

		Public ReadOnly Property ValBaseFPP_vsh() As WhereParameter 
			Get
				If _ValBaseFPP_vsh_W Is Nothing Then
					_ValBaseFPP_vsh_W = TearOff.ValBaseFPP_vsh
				End If
				Return _ValBaseFPP_vsh_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCRD_vsh() As WhereParameter 
			Get
				If _ValBaseCRD_vsh_W Is Nothing Then
					_ValBaseCRD_vsh_W = TearOff.ValBaseCRD_vsh
				End If
				Return _ValBaseCRD_vsh_W
			End Get
		End Property

		Public ReadOnly Property ValPercenFPP_vsh() As WhereParameter 
			Get
				If _ValPercenFPP_vsh_W Is Nothing Then
					_ValPercenFPP_vsh_W = TearOff.ValPercenFPP_vsh
				End If
				Return _ValPercenFPP_vsh_W
			End Get
		End Property

		''' <summary>
		''' Cached condition for each column. It is Nothing until the first read and again after
		''' WhereClauseReset.
		''' </summary>
		Private _Empresa_vsh_W As WhereParameter = Nothing
		Private _Obra_vsh_W As WhereParameter = Nothing
		Private _NumVend_vsh_W As WhereParameter = Nothing
		Private _CodAtividade_vsh_W As WhereParameter = Nothing
		Private _ContratoCto_vsh_W As WhereParameter = Nothing
		Private _BaseAluguelPercentual_vsh_W As WhereParameter = Nothing
		Private _Area_vsh_W As WhereParameter = Nothing
		Private _Frente_vsh_W As WhereParameter = Nothing
		Private _Profundidade_vsh_W As WhereParameter = Nothing
		Private _NumLocal_vsh_W As WhereParameter = Nothing
		Private _AluguelPercent_vsh_W As WhereParameter = Nothing
		Private _TipoReceitaInformada_vsh_W As WhereParameter = Nothing
		Private _ValBaseFPP_vsh_W As WhereParameter = Nothing
		Private _ValBaseCRD_vsh_W As WhereParameter = Nothing
		Private _ValPercenFPP_vsh_W As WhereParameter = Nothing

        ''' <summary>
        ''' Entity whose Query receives the where parameters. It is set once by the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

    ''' <summary>
    ''' Clears both halves of the filter state: the cached handles here and the parameters
    ''' registered on the Query. Clearing only the Query would leave cached handles that later reads
    ''' return without registering them again.
    ''' </summary>
    Public Sub WhereClauseReset()		

		_Empresa_vsh_W = Nothing
		_Obra_vsh_W = Nothing
		_NumVend_vsh_W = Nothing
		_CodAtividade_vsh_W = Nothing
		_ContratoCto_vsh_W = Nothing
		_BaseAluguelPercentual_vsh_W = Nothing
		_Area_vsh_W = Nothing
		_Frente_vsh_W = Nothing
		_Profundidade_vsh_W = Nothing
		_NumLocal_vsh_W = Nothing
		_AluguelPercent_vsh_W = Nothing
		_TipoReceitaInformada_vsh_W = Nothing
		_ValBaseFPP_vsh_W = Nothing
		_ValBaseCRD_vsh_W = Nothing
		_ValPercenFPP_vsh_W = Nothing
	
        ' Flushes the Query after the cache is cleared, so the next read of a column property
        ' registers a fresh condition.
        Me._entity.Query.FlushWhereParameters()

    End Sub
	
    End Class

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Counterpart of WhereClause for aggregates. The column properties cache one
    ''' AggregateParameter per column, and TearOff registers a new one with the Query on every read.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first use over this clause.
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
		''' Each property creates an AggregateParameter from the column name and its parameter
		''' factory and adds it to the Query. Unlike the where tear-off, no operand or QuerySource
		''' is passed.
		''' </summary>
		<ComVisible(False)> public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
        Public ReadOnly Property Empresa_vsh() As AggregateParameter
            Get
                ' Reading the property is enough to add the aggregate to the Query.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vsh, Parameters.Empresa_vsh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Obra_vsh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vsh, Parameters.Obra_vsh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumVend_vsh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_vsh, Parameters.NumVend_vsh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodAtividade_vsh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAtividade_vsh, Parameters.CodAtividade_vsh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ContratoCto_vsh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContratoCto_vsh, Parameters.ContratoCto_vsh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property BaseAluguelPercentual_vsh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BaseAluguelPercentual_vsh, Parameters.BaseAluguelPercentual_vsh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Area_vsh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Area_vsh, Parameters.Area_vsh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Frente_vsh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Frente_vsh, Parameters.Frente_vsh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Profundidade_vsh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Profundidade_vsh, Parameters.Profundidade_vsh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumLocal_vsh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLocal_vsh, Parameters.NumLocal_vsh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property AluguelPercent_vsh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AluguelPercent_vsh, Parameters.AluguelPercent_vsh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoReceitaInformada_vsh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoReceitaInformada_vsh, Parameters.TipoReceitaInformada_vsh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValBaseFPP_vsh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseFPP_vsh, Parameters.ValBaseFPP_vsh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValBaseCRD_vsh() As AggregateParameter
            Get
                ' Pairs ValBaseCRD_vsh with a new adDouble 18,6 parameter.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseCRD_vsh, Parameters.ValBaseCRD_vsh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValPercenFPP_vsh() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValPercenFPP_vsh, Parameters.ValPercenFPP_vsh)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

			''' <summary>
			''' The clause whose entity's Query receives these aggregates.
			''' </summary>
			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' Registers on the first read and returns the same cached parameter afterwards, until
		''' AggregateClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Empresa_vsh() As AggregateParameter 
			Get
				If _Empresa_vsh_W Is Nothing Then
					_Empresa_vsh_W = TearOff.Empresa_vsh
				End If
				Return _Empresa_vsh_W
			End Get
		End Property

		Public ReadOnly Property Obra_vsh() As AggregateParameter 
			Get
				If _Obra_vsh_W Is Nothing Then
					_Obra_vsh_W = TearOff.Obra_vsh
				End If
				Return _Obra_vsh_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vsh() As AggregateParameter 
			Get
				If _NumVend_vsh_W Is Nothing Then
					_NumVend_vsh_W = TearOff.NumVend_vsh
				End If
				Return _NumVend_vsh_W
			End Get
		End Property

		Public ReadOnly Property CodAtividade_vsh() As AggregateParameter 
			Get
				If _CodAtividade_vsh_W Is Nothing Then
					_CodAtividade_vsh_W = TearOff.CodAtividade_vsh
				End If
				Return _CodAtividade_vsh_W
			End Get
		End Property

		Public ReadOnly Property ContratoCto_vsh() As AggregateParameter 
			Get
				If _ContratoCto_vsh_W Is Nothing Then
					_ContratoCto_vsh_W = TearOff.ContratoCto_vsh
				End If
				Return _ContratoCto_vsh_W
			End Get
		End Property

		Public ReadOnly Property BaseAluguelPercentual_vsh() As AggregateParameter 
			Get
				If _BaseAluguelPercentual_vsh_W Is Nothing Then
					_BaseAluguelPercentual_vsh_W = TearOff.BaseAluguelPercentual_vsh
				End If
				Return _BaseAluguelPercentual_vsh_W
			End Get
		End Property

		Public ReadOnly Property Area_vsh() As AggregateParameter 
			Get
				If _Area_vsh_W Is Nothing Then
					_Area_vsh_W = TearOff.Area_vsh
				End If
				Return _Area_vsh_W
			End Get
		End Property

		Public ReadOnly Property Frente_vsh() As AggregateParameter 
			Get
				If _Frente_vsh_W Is Nothing Then
					_Frente_vsh_W = TearOff.Frente_vsh
				End If
				Return _Frente_vsh_W
			End Get
		End Property

		Public ReadOnly Property Profundidade_vsh() As AggregateParameter 
			Get
				If _Profundidade_vsh_W Is Nothing Then
					_Profundidade_vsh_W = TearOff.Profundidade_vsh
				End If
				Return _Profundidade_vsh_W
			End Get
		End Property

		Public ReadOnly Property NumLocal_vsh() As AggregateParameter 
			Get
				If _NumLocal_vsh_W Is Nothing Then
					_NumLocal_vsh_W = TearOff.NumLocal_vsh
				End If
				Return _NumLocal_vsh_W
			End Get
		End Property

		Public ReadOnly Property AluguelPercent_vsh() As AggregateParameter 
			Get
				If _AluguelPercent_vsh_W Is Nothing Then
					_AluguelPercent_vsh_W = TearOff.AluguelPercent_vsh
				End If
				Return _AluguelPercent_vsh_W
			End Get
		End Property

		Public ReadOnly Property TipoReceitaInformada_vsh() As AggregateParameter 
			Get
				If _TipoReceitaInformada_vsh_W Is Nothing Then
					_TipoReceitaInformada_vsh_W = TearOff.TipoReceitaInformada_vsh
				End If
				Return _TipoReceitaInformada_vsh_W
			End Get
		End Property

		Public ReadOnly Property ValBaseFPP_vsh() As AggregateParameter 
			Get
				If _ValBaseFPP_vsh_W Is Nothing Then
					_ValBaseFPP_vsh_W = TearOff.ValBaseFPP_vsh
				End If
				Return _ValBaseFPP_vsh_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCRD_vsh() As AggregateParameter 
			Get
				If _ValBaseCRD_vsh_W Is Nothing Then
					_ValBaseCRD_vsh_W = TearOff.ValBaseCRD_vsh
				End If
				Return _ValBaseCRD_vsh_W
			End Get
		End Property

		Public ReadOnly Property ValPercenFPP_vsh() As AggregateParameter 
			Get
				If _ValPercenFPP_vsh_W Is Nothing Then
					_ValPercenFPP_vsh_W = TearOff.ValPercenFPP_vsh
				End If
				Return _ValPercenFPP_vsh_W
			End Get
		End Property

		''' <summary>
		''' Cached aggregate handles. Each is Nothing until its property is first read.
		''' </summary>
		Private _Empresa_vsh_W As AggregateParameter = Nothing
		Private _Obra_vsh_W As AggregateParameter = Nothing
		Private _NumVend_vsh_W As AggregateParameter = Nothing
		Private _CodAtividade_vsh_W As AggregateParameter = Nothing
		Private _ContratoCto_vsh_W As AggregateParameter = Nothing
		Private _BaseAluguelPercentual_vsh_W As AggregateParameter = Nothing
		Private _Area_vsh_W As AggregateParameter = Nothing
		Private _Frente_vsh_W As AggregateParameter = Nothing
		Private _Profundidade_vsh_W As AggregateParameter = Nothing
		Private _NumLocal_vsh_W As AggregateParameter = Nothing
		Private _AluguelPercent_vsh_W As AggregateParameter = Nothing
		Private _TipoReceitaInformada_vsh_W As AggregateParameter = Nothing
		Private _ValBaseFPP_vsh_W As AggregateParameter = Nothing
		Private _ValBaseCRD_vsh_W As AggregateParameter = Nothing
		Private _ValPercenFPP_vsh_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

    ''' <summary>
    ''' Clears the cached handles and then the Query's aggregate list, for the same reason as
    ''' WhereClauseReset.
    ''' </summary>
    Public Sub AggregateClauseReset()

		_Empresa_vsh_W = Nothing
		_Obra_vsh_W = Nothing
		_NumVend_vsh_W = Nothing
		_CodAtividade_vsh_W = Nothing
		_ContratoCto_vsh_W = Nothing
		_BaseAluguelPercentual_vsh_W = Nothing
		_Area_vsh_W = Nothing
		_Frente_vsh_W = Nothing
		_Profundidade_vsh_W = Nothing
		_NumLocal_vsh_W = Nothing
		_AluguelPercent_vsh_W = Nothing
		_TipoReceitaInformada_vsh_W = Nothing
		_ValBaseFPP_vsh_W = Nothing
		_ValBaseCRD_vsh_W = Nothing
		_ValPercenFPP_vsh_W = Nothing
        Me._entity.Query.FlushAggregateParameters()

    End Sub
	
    End Class
#End Region	

#Region "JoinClause Inner Class"
    ''' <summary>
    ''' Wraps one JoinParameter taken from the JoinsProxy list, so callers can add join conditions
    ''' and result columns by column name.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

		''' <summary>
		''' The tear-off receives the JoinParameter itself, not this clause, so it works directly on
		''' the shared condition dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				return _tearOff
			End Get
		End Property

        ''' <summary>
        ''' Asks the JoinParameter to include ColumnName from the joined table in the result
        ''' columns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
		
        ''' <summary>
        ''' Protected, so only derived classes can call it. It empties the JoinParameter's
        ''' conditions and the cached handles together, so that no handle points at a condition that
        ''' has been removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_vsh_J = Nothing
            Me._Obra_vsh_J = Nothing
            Me._NumVend_vsh_J = Nothing
            Me._CodAtividade_vsh_J = Nothing
            Me._ContratoCto_vsh_J = Nothing
            Me._BaseAluguelPercentual_vsh_J = Nothing
            Me._Area_vsh_J = Nothing
            Me._Frente_vsh_J = Nothing
            Me._Profundidade_vsh_J = Nothing
            Me._NumLocal_vsh_J = Nothing
            Me._AluguelPercent_vsh_J = Nothing
            Me._TipoReceitaInformada_vsh_J = Nothing
            Me._ValBaseFPP_vsh_J = Nothing
            Me._ValBaseCRD_vsh_J = Nothing
            Me._ValPercenFPP_vsh_J = Nothing
        End Sub

		''' <summary>
		''' Returns the join condition for ColumnParameter, creating one only when none exists under
		''' the same left-hand text. The left side is the bare column name, or, when another
		''' JoinClause is given, that clause's alias plus the column.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim joincond As JoinCondition        
			Dim leftValue As String = ""

			If FromJoinClause Is Nothing Then
				' With no source clause, @NumVend_vsh gives NumVend_vsh. This is the same key that
				' the tear-off properties use.
				leftValue = String.Format("{0}",ColumnParameter.Name.Replace("@",""))
			Else
				' With a source clause aliased v, @Obra_vsh gives [v].[Obra_vsh].
				leftValue = String.Format("[{0}].[{1}]",FromJoinClause._joinparameter.JoinedAlias, ColumnParameter.Name.Replace("@",""))
			End If

			' Reusing the existing entry keeps a repeated call from adding a second condition. The
			' Operand argument is then ignored, because it is only used when a new condition is
			' created.
			If Me._joinparameter.JoinConditions.ContainsKey(leftValue) Then
				joincond = Me._joinparameter.JoinConditions(leftValue)    
			Else
				' The last constructor argument is Nothing here, while TearOffJoinParameter passes
				' vendaShopping.
				joincond = New JoinCondition(leftValue, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(joincond)
			End If

			Return joincond
		End Function

		''' <summary>
		''' Caches the tear-off result. Both the cache and the dictionary lookup in TearOff return
		''' the same stored condition.
		''' </summary>
		Public ReadOnly Property Empresa_vsh() As JoinCondition 
			Get
				If _Empresa_vsh_J is Nothing Then       
					_Empresa_vsh_J = TearOff.Empresa_vsh
				End If
				Return _Empresa_vsh_J
			End Get
		End Property

		Public ReadOnly Property Obra_vsh() As JoinCondition 
			Get
				If _Obra_vsh_J is Nothing Then       
					_Obra_vsh_J = TearOff.Obra_vsh
				End If
				Return _Obra_vsh_J
			End Get
		End Property

		Public ReadOnly Property NumVend_vsh() As JoinCondition 
			Get
				If _NumVend_vsh_J is Nothing Then       
					_NumVend_vsh_J = TearOff.NumVend_vsh
				End If
				Return _NumVend_vsh_J
			End Get
		End Property

		Public ReadOnly Property CodAtividade_vsh() As JoinCondition 
			Get
				If _CodAtividade_vsh_J is Nothing Then       
					_CodAtividade_vsh_J = TearOff.CodAtividade_vsh
				End If
				Return _CodAtividade_vsh_J
			End Get
		End Property

		Public ReadOnly Property ContratoCto_vsh() As JoinCondition 
			Get
				If _ContratoCto_vsh_J is Nothing Then       
					_ContratoCto_vsh_J = TearOff.ContratoCto_vsh
				End If
				Return _ContratoCto_vsh_J
			End Get
		End Property

		Public ReadOnly Property BaseAluguelPercentual_vsh() As JoinCondition 
			Get
				If _BaseAluguelPercentual_vsh_J is Nothing Then       
					_BaseAluguelPercentual_vsh_J = TearOff.BaseAluguelPercentual_vsh
				End If
				Return _BaseAluguelPercentual_vsh_J
			End Get
		End Property

		Public ReadOnly Property Area_vsh() As JoinCondition 
			Get
				If _Area_vsh_J is Nothing Then       
					_Area_vsh_J = TearOff.Area_vsh
				End If
				Return _Area_vsh_J
			End Get
		End Property

		Public ReadOnly Property Frente_vsh() As JoinCondition 
			Get
				If _Frente_vsh_J is Nothing Then       
					_Frente_vsh_J = TearOff.Frente_vsh
				End If
				Return _Frente_vsh_J
			End Get
		End Property

		Public ReadOnly Property Profundidade_vsh() As JoinCondition 
			Get
				If _Profundidade_vsh_J is Nothing Then       
					_Profundidade_vsh_J = TearOff.Profundidade_vsh
				End If
				Return _Profundidade_vsh_J
			End Get
		End Property

		Public ReadOnly Property NumLocal_vsh() As JoinCondition 
			Get
				If _NumLocal_vsh_J is Nothing Then       
					_NumLocal_vsh_J = TearOff.NumLocal_vsh
				End If
				Return _NumLocal_vsh_J
			End Get
		End Property

		Public ReadOnly Property AluguelPercent_vsh() As JoinCondition 
			Get
				If _AluguelPercent_vsh_J is Nothing Then       
					_AluguelPercent_vsh_J = TearOff.AluguelPercent_vsh
				End If
				Return _AluguelPercent_vsh_J
			End Get
		End Property

		Public ReadOnly Property TipoReceitaInformada_vsh() As JoinCondition 
			Get
				If _TipoReceitaInformada_vsh_J is Nothing Then       
					_TipoReceitaInformada_vsh_J = TearOff.TipoReceitaInformada_vsh
				End If
				Return _TipoReceitaInformada_vsh_J
			End Get
		End Property

		Public ReadOnly Property ValBaseFPP_vsh() As JoinCondition 
			Get
				If _ValBaseFPP_vsh_J is Nothing Then       
					_ValBaseFPP_vsh_J = TearOff.ValBaseFPP_vsh
				End If
				Return _ValBaseFPP_vsh_J
			End Get
		End Property

		Public ReadOnly Property ValBaseCRD_vsh() As JoinCondition 
			Get
				If _ValBaseCRD_vsh_J is Nothing Then       
					_ValBaseCRD_vsh_J = TearOff.ValBaseCRD_vsh
				End If
				Return _ValBaseCRD_vsh_J
			End Get
		End Property

		Public ReadOnly Property ValPercenFPP_vsh() As JoinCondition 
			Get
				If _ValPercenFPP_vsh_J is Nothing Then       
					_ValPercenFPP_vsh_J = TearOff.ValPercenFPP_vsh
				End If
				Return _ValPercenFPP_vsh_J
			End Get
		End Property

		''' <summary>
		''' Cached join conditions. They are Nothing until first read and again after
		''' ClearJoinConditions.
		''' </summary>
		Private _Empresa_vsh_J As JoinCondition = Nothing
		Private _Obra_vsh_J As JoinCondition = Nothing
		Private _NumVend_vsh_J As JoinCondition = Nothing
		Private _CodAtividade_vsh_J As JoinCondition = Nothing
		Private _ContratoCto_vsh_J As JoinCondition = Nothing
		Private _BaseAluguelPercentual_vsh_J As JoinCondition = Nothing
		Private _Area_vsh_J As JoinCondition = Nothing
		Private _Frente_vsh_J As JoinCondition = Nothing
		Private _Profundidade_vsh_J As JoinCondition = Nothing
		Private _NumLocal_vsh_J As JoinCondition = Nothing
		Private _AluguelPercent_vsh_J As JoinCondition = Nothing
		Private _TipoReceitaInformada_vsh_J As JoinCondition = Nothing
		Private _ValBaseFPP_vsh_J As JoinCondition = Nothing
		Private _ValBaseCRD_vsh_J As JoinCondition = Nothing
		Private _ValPercenFPP_vsh_J As JoinCondition = Nothing

        ''' <summary>
        ''' JoinParameter handed in by JoinsProxy. Every condition and result column is stored
        ''' there, not in this wrapper.
        ''' </summary>
        Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Each property looks up the condition stored under the bare column name and reuses it,
		''' creating and adding one only when none exists. Repeated reads therefore never add
		''' duplicates, unlike the where tear-off.
		''' </summary>
		<ComVisible(False)> Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_vsh() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vsh) Then
					where = Me._clause.JoinConditions(ColumnNames.Empresa_vsh)
				Else
					' New conditions use the Equal operand and pass vendaShopping as the last
					' argument.
					where = new JoinCondition(ColumnNames.Empresa_vsh, Parameters.Empresa_vsh, "",WhereParameter.Operand.Equal, false, Nothing, "vendaShopping")
					Me._clause.AddJoinCondition(where)
				End If
					Return where
			End Get
		End Property

		Public ReadOnly Property Obra_vsh() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_vsh) Then
					where = Me._clause.JoinConditions(ColumnNames.Obra_vsh)
				Else
					where = new JoinCondition(ColumnNames.Obra_vsh, Parameters.Obra_vsh, "",WhereParameter.Operand.Equal, false, Nothing, "vendaShopping")
					Me._clause.AddJoinCondition(where)
				End If
					Return where
			End Get
		End Property

		Public ReadOnly Property NumVend_vsh() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVend_vsh) Then
					where = Me._clause.JoinConditions(ColumnNames.NumVend_vsh)
				Else
					where = new JoinCondition(ColumnNames.NumVend_vsh, Parameters.NumVend_vsh, "",WhereParameter.Operand.Equal, false, Nothing, "vendaShopping")
					Me._clause.AddJoinCondition(where)
				End If
					Return where
			End Get
		End Property

		Public ReadOnly Property CodAtividade_vsh() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodAtividade_vsh) Then
					where = Me._clause.JoinConditions(ColumnNames.CodAtividade_vsh)
				Else
					where = new JoinCondition(ColumnNames.CodAtividade_vsh, Parameters.CodAtividade_vsh, "",WhereParameter.Operand.Equal, false, Nothing, "vendaShopping")
					Me._clause.AddJoinCondition(where)
				End If
					Return where
			End Get
		End Property

		Public ReadOnly Property ContratoCto_vsh() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContratoCto_vsh) Then
					where = Me._clause.JoinConditions(ColumnNames.ContratoCto_vsh)
				Else
					where = new JoinCondition(ColumnNames.ContratoCto_vsh, Parameters.ContratoCto_vsh, "",WhereParameter.Operand.Equal, false, Nothing, "vendaShopping")
					Me._clause.AddJoinCondition(where)
				End If
					Return where
			End Get
		End Property

		Public ReadOnly Property BaseAluguelPercentual_vsh() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.BaseAluguelPercentual_vsh) Then
					where = Me._clause.JoinConditions(ColumnNames.BaseAluguelPercentual_vsh)
				Else
					where = new JoinCondition(ColumnNames.BaseAluguelPercentual_vsh, Parameters.BaseAluguelPercentual_vsh, "",WhereParameter.Operand.Equal, false, Nothing, "vendaShopping")
					Me._clause.AddJoinCondition(where)
				End If
					Return where
			End Get
		End Property

		Public ReadOnly Property Area_vsh() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Area_vsh) Then
					where = Me._clause.JoinConditions(ColumnNames.Area_vsh)
				Else
					where = new JoinCondition(ColumnNames.Area_vsh, Parameters.Area_vsh, "",WhereParameter.Operand.Equal, false, Nothing, "vendaShopping")
					Me._clause.AddJoinCondition(where)
				End If
					Return where
			End Get
		End Property

		Public ReadOnly Property Frente_vsh() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Frente_vsh) Then
					where = Me._clause.JoinConditions(ColumnNames.Frente_vsh)
				Else
					where = new JoinCondition(ColumnNames.Frente_vsh, Parameters.Frente_vsh, "",WhereParameter.Operand.Equal, false, Nothing, "vendaShopping")
					Me._clause.AddJoinCondition(where)
				End If
					Return where
			End Get
		End Property

		Public ReadOnly Property Profundidade_vsh() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Profundidade_vsh) Then
					where = Me._clause.JoinConditions(ColumnNames.Profundidade_vsh)
				Else
					where = new JoinCondition(ColumnNames.Profundidade_vsh, Parameters.Profundidade_vsh, "",WhereParameter.Operand.Equal, false, Nothing, "vendaShopping")
					Me._clause.AddJoinCondition(where)
				End If
					Return where
			End Get
		End Property

		Public ReadOnly Property NumLocal_vsh() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumLocal_vsh) Then
					where = Me._clause.JoinConditions(ColumnNames.NumLocal_vsh)
				Else
					where = new JoinCondition(ColumnNames.NumLocal_vsh, Parameters.NumLocal_vsh, "",WhereParameter.Operand.Equal, false, Nothing, "vendaShopping")
					Me._clause.AddJoinCondition(where)
				End If
					Return where
			End Get
		End Property

		Public ReadOnly Property AluguelPercent_vsh() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.AluguelPercent_vsh) Then
					where = Me._clause.JoinConditions(ColumnNames.AluguelPercent_vsh)
				Else
					where = new JoinCondition(ColumnNames.AluguelPercent_vsh, Parameters.AluguelPercent_vsh, "",WhereParameter.Operand.Equal, false, Nothing, "vendaShopping")
					Me._clause.AddJoinCondition(where)
				End If
					Return where
			End Get
		End Property

		Public ReadOnly Property TipoReceitaInformada_vsh() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoReceitaInformada_vsh) Then
					where = Me._clause.JoinConditions(ColumnNames.TipoReceitaInformada_vsh)
				Else
					where = new JoinCondition(ColumnNames.TipoReceitaInformada_vsh, Parameters.TipoReceitaInformada_vsh, "",WhereParameter.Operand.Equal, false, Nothing, "vendaShopping")
					Me._clause.AddJoinCondition(where)
				End If
					Return where
			End Get
		End Property

		Public ReadOnly Property ValBaseFPP_vsh() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBaseFPP_vsh) Then
					where = Me._clause.JoinConditions(ColumnNames.ValBaseFPP_vsh)
				Else
					where = new JoinCondition(ColumnNames.ValBaseFPP_vsh, Parameters.ValBaseFPP_vsh, "",WhereParameter.Operand.Equal, false, Nothing, "vendaShopping")
					Me._clause.AddJoinCondition(where)
				End If
					Return where
			End Get
		End Property

		Public ReadOnly Property ValBaseCRD_vsh() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBaseCRD_vsh) Then
					where = Me._clause.JoinConditions(ColumnNames.ValBaseCRD_vsh)
				Else
					where = new JoinCondition(ColumnNames.ValBaseCRD_vsh, Parameters.ValBaseCRD_vsh, "",WhereParameter.Operand.Equal, false, Nothing, "vendaShopping")
					Me._clause.AddJoinCondition(where)
				End If
					Return where
			End Get
		End Property

		Public ReadOnly Property ValPercenFPP_vsh() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValPercenFPP_vsh) Then
					where = Me._clause.JoinConditions(ColumnNames.ValPercenFPP_vsh)
				Else
					where = new JoinCondition(ColumnNames.ValPercenFPP_vsh, Parameters.ValPercenFPP_vsh, "",WhereParameter.Operand.Equal, false, Nothing, "vendaShopping")
					Me._clause.AddJoinCondition(where)
				End If
					Return where
			End Get
		End Property

			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary these properties read and fill.
			''' </summary>
			Private _clause as JoinParameter
		End Class
    End Class
    #End Region

#Region "JoinsProxy"
    ''' <summary>
    ''' Join list that Joins registers with the Query. Indexing by alias returns a JoinClause over
    ''' the stored JoinParameter, or Nothing when the alias is absent.
    ''' </summary>
    <ComVisible(False)> Public class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(Byval JoinedAlias as String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is built on every lookup, so the cached condition fields in
                    ' JoinClause start empty each time. The conditions themselves persist in the
                    ' JoinParameter and are found again by key.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region	

End Class
