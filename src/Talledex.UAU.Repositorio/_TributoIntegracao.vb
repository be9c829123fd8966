' Maps the TributoIntegracao table onto an abstract SqlClientEntity: typed and text properties
' read and write the current row, LoadAll and LoadByPrimaryKey fill the row set, and
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand build ADO commands from the Parameters
' definitions. QuerySource is set in the constructor and names the table in every statement. The
' key order Empresa_tri, Num_tri, Tipo_tri must agree across LoadByPrimaryKey, GetDeleteCommand,
' CreateParameters and GetPrimaryKeyFields. AddNew, Insert and Alter validate a
' TributoIntegracaoInfo before touching rows, and Delete removes the database row before the
' loaded copy. Nested WhereClause, AggregateClause and JoinClause register conditions with the
' base Query.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Encapsulates data for 'TributoIntegracao' table
''' 
''' </summary>

Public MustInherit Class _TributoIntegracao
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource holds the table name used by every statement and where parameter built in
    ''' this class.
    ''' </summary>
    Public Sub New() 
        ' The constructor assigns this before any other member of the entity can run. LoadAll,
        ' LoadByPrimaryKey, the three command builders and every where parameter registered
        ' through WhereClause therefore all read the same table name. Nothing else in this class
        ' assigns QuerySource, so the statements and the where conditions always name the table
        ' given here.
        Me.QuerySource = "TributoIntegracao"
    End Sub
    
    ''' <summary>
    ''' This overload adds a blank row with no checks. AddNew(info) validates first.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' This override only calls the base. The overload AddNew(info) below calls MyBase.AddNew
        ' directly, not this override. Any code added here would therefore run for blank rows
        ' added by callers, but not for rows added through the info overload.
        MyBase.AddNew()
    End Sub
	
    ''' <summary>
    ''' Loads every row of the table without parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' No declaration text and no parameter list are built here, unlike LoadByPrimaryKey,
        ' because the statement has no WHERE and nothing to bind. The Boolean returned is whatever
        ' LoadFromSql reports for the unfiltered SELECT.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Loads the rows whose three key columns equal the arguments. The argument types follow
    ''' the parameter types declared in Parameters: Empresa_tri is SmallInt (-32768 to 32767),
    ''' Num_tri is Int and Tipo_tri is TinyInt (0 to 255).
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_tri As Short, ByVal Num_tri As Integer, ByVal Tipo_tri As Byte) As Boolean

        ' ListDictionary keeps its entries in insertion order, which is how the key order reaches
        ' CriaDeclaracaoParametros and LoadFromSql unchanged. Each key is the Parameter returned
        ' by the Parameters class for that column, and each value is the matching method argument.
        Dim parameters As ListDictionary = New ListDictionary()            
        ' _Where stays empty until after the SELECT text is built. The SELECT on the lines below
        ' therefore ends in "WHERE " with nothing after it until the final concatenation in the
        ' return statement.
        Dim _Where As String = ""

        ' Entries go in key order, Empresa_tri, Num_tri, Tipo_tri, which is the order
        ' GetPrimaryKeyFields lists.
        parameters.Add(_TributoIntegracao.Parameters.Empresa_tri, Empresa_tri)
        parameters.Add(_TributoIntegracao.Parameters.Num_tri, Num_tri)
        parameters.Add(_TributoIntegracao.Parameters.Tipo_tri, Tipo_tri)
	

        ' The text returned for the three key parameters goes ahead of the SELECT, so it has
        ' to be the first thing in _sql.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' Traced: with D as the declaration text from the previous line, _sql becomes D followed
        ' by SELECT * FROM [TributoIntegracao] WHERE and a trailing space. _Where is still empty
        ' at this point, so it adds nothing yet.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _Where
        ' The key condition text comes from the base class and is joined only in the return
        ' statement. Assigning it after the line above still puts the condition at the very end of
        ' the final SQL, after "WHERE ".
        _Where = MyBase.GetWherePrimaryKey()

        ' The full text and the same dictionary both go to LoadFromSql. The three argument values
        ' are never written into the SQL string in this method; they travel only as parameter
        ' values. The Boolean result comes straight from the base call.
        Return MyBase.LoadFromSql(_sql + _Where, parameters)

    End Function

    ''' <summary>
    ''' Cache for ColumnNamesCOM, filled on the first call and returned on every later call.
    ''' </summary>
    Private atn As _TributoIntegracao.TributoIntegracaoColumnNames        
    ''' <summary>
    ''' Each entity keeps its own instance, created by the first call. TributoIntegracaoColumnNames
    ''' has no fields, only properties that return fixed strings, so handing the same instance to
    ''' every caller shares no changeable state.
    ''' </summary>
    Public Function ColumnNamesCOM() As _TributoIntegracao.TributoIntegracaoColumnNames
        If (atn Is Nothing) Then
            atn = new _TributoIntegracao.TributoIntegracaoColumnNames
        End If
        Return atn
    End Function

    ''' <summary>
    ''' Nothing is cached here, and each read calls CriaADODBAParameter again. The third
    ''' argument is 0 for the numeric and date columns and the declared character length for the
    ''' VarChar columns.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters		
        
        ''' <summary>
        ''' The name is "@" followed by the exact column name. GetInsertCommand and AddJoinCondition
        ''' both remove the "@" to recover the column. Renaming a parameter here without renaming
        ''' the column would change the INSERT column list and the join text built from it.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_tri() As UAUADODB.Parameter
            Get
                ' SmallInt lines up with the Short type of the Empresa_tri property, the Short
                ' argument of LoadByPrimaryKey and Delete, and the Short conversion in
                ' s_Empresa_tri.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_tri", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Num_tri() As UAUADODB.Parameter
            Get
                ' Int lines up with the Integer type of the Num_tri property and of the Num_tri
                ' arguments, so any 32-bit key value passes through without narrowing.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_tri", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Tipo_tri() As UAUADODB.Parameter
            Get
                ' TinyInt lines up with the Byte type of Tipo_tri. For example, a Tipo_tri of 255
                ' is the largest key value the Byte arguments of LoadByPrimaryKey and Delete can
                ' carry.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_tri", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar lengths declared here: LoteRegistros_tri 50, Obs_tri 255, CodPgto_tri 10,
        ''' CodPgtoVariacao_tri 3, Ident_tri 14, LacreParcela_tri 15 and Referencia_tri 50.
        ''' </summary>
        Public Shared ReadOnly Property LoteRegistros_tri() As UAUADODB.Parameter
            Get
                ' No code in this class shortens a string before it is bound. Callers must
                ' therefore keep LoteRegistros_tri within the 50 characters declared for this
                ' parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@LoteRegistros_tri", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property
        
        Public Shared ReadOnly Property Obs_tri() As UAUADODB.Parameter
            Get
                ' Obs_tri has the largest declared length among the seven VarChar columns, 255.
                ' The others range from 3 to 50.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_tri", System.Data.SqlDbType.VarChar, 255)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodPgto_tri() As UAUADODB.Parameter
            Get
                ' CodPgto_tri is the one column ValidaDadosNotNull requires to be set. A non-empty
                ' value must also fit the 10 characters declared here.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPgto_tri", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodPgtoVariacao_tri() As UAUADODB.Parameter
            Get
                ' CodPgtoVariacao_tri has the smallest declared length, 3. For example, a
                ' four-character value is longer than the size this parameter declares.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPgtoVariacao_tri", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property
        
        Public Shared ReadOnly Property Status_tri() As UAUADODB.Parameter
            Get
                ' Status_tri is TinyInt, matching its Byte property. Both AddNew(info) and
                ' GetInfoData copy it without a null check.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_tri", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataComp_tri() As UAUADODB.Parameter
            Get
                ' DateTime parameters pass 0 as the size, as the numeric ones do; DataVenc_tri
                ' below follows the same rule.
                Return UAUADODBUtil.CriaADODBAParameter("@DataComp_tri", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property TipoIdent_tri() As UAUADODB.Parameter
            Get
                ' TipoIdent_tri is TinyInt like Status_tri. It is also one of the columns that
                ' AddNew(info) and GetInfoData copy without a null check.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoIdent_tri", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Ident_tri() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ident_tri", System.Data.SqlDbType.VarChar, 14)
            End Get
        End Property
        
        Public Shared ReadOnly Property ValJuro_tri() As UAUADODB.Parameter
            Get
                ' The three adDouble parameters use ADO's DataTypeEnum instead of SqlDbType
                ' and pass an extra Short argument of 6 beside the size 18.
                Return UAUADODBUtil.CriaADODBAParameter("@ValJuro_tri", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property ValMulta_tri() As UAUADODB.Parameter
            Get
                ' Identical to ValJuro_tri apart from the name: adDouble, size 18 and the Short
                ' argument 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValMulta_tri", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property ValCorrecao_tri() As UAUADODB.Parameter
            Get
                ' ValCorrecao_tri is the last of the three adDouble parameters. All three map to
                ' Double properties and use the Double text conversions in their s_ properties.
                Return UAUADODBUtil.CriaADODBAParameter("@ValCorrecao_tri", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Short))
            End Get
        End Property
        
        Public Shared ReadOnly Property LacreParcela_tri() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@LacreParcela_tri", System.Data.SqlDbType.VarChar, 15)
            End Get
        End Property
        
        Public Shared ReadOnly Property Referencia_tri() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Referencia_tri", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataVenc_tri() As UAUADODB.Parameter
            Get
                ' DataVenc_tri is the second DateTime column. Like DataComp_tri, its s_ property
                ' converts text through SetDateTimeAsString.
                Return UAUADODBUtil.CriaADODBAParameter("@DataVenc_tri", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property TipoImposto_tri() As UAUADODB.Parameter
            Get
                ' TipoImposto_tri is the last TinyInt column. Unlike Status_tri and TipoIdent_tri,
                ' both AddNew(info) and GetInfoData test it for null before copying.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoImposto_tri", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodPes_tri() As UAUADODB.Parameter
            Get
                ' CodPes_tri is the second Int column besides Num_tri. It is the last parameter
                ' CreateParameters appends, so it becomes the last column and the last placeholder
                ' of the INSERT.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_tri", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
                    
    End Class
    
    ''' <summary>
    ''' These typed accessors work on the current row. A Short cannot hold null, so use
    ''' IsColumnNull or the s_ properties where a column may be null.
    ''' </summary>
    Public Overridable Property Empresa_tri As Short
        Get
            ' Reads the current row, so the result depends on where the cursor was left by a load,
            ' by Item or by FindByPrimaryKey. GetInfoData reads this key column without testing it
            ' for null.
            Return MyBase.GetShort(MyBase.GetField(_fields.Empresa_tri, "Empresa_tri"))
        End Get
        Set(ByVal Value As Short)
            ' Empresa_tri is the first key column. AddNew(info) writes it either on the row
            ' FindByPrimaryKey found or on a newly added one. Changing it on a found row changes
            ' the key that row carries in the loaded set.
            MyBase.SetShort(MyBase.GetField(_fields.Empresa_tri, "Empresa_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property Num_tri As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(_fields.Num_tri, "Num_tri"))
        End Get
        Set(ByVal Value As Integer)
            ' Num_tri is the second key column. AddNew(info) assigns it right after Empresa_tri
            ' and before Tipo_tri, with no null test.
            MyBase.SetInteger(MyBase.GetField(_fields.Num_tri, "Num_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property Tipo_tri As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(_fields.Tipo_tri, "Tipo_tri"))
        End Get
        Set(ByVal Value As Byte)
            ' Tipo_tri is the third key column. The Byte type means only values from 0 to 255 can
            ' be assigned through this property.
            MyBase.SetByte(MyBase.GetField(_fields.Tipo_tri, "Tipo_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property LoteRegistros_tri As String
        Get
            Return MyBase.GetString(MyBase.GetField(_fields.LoteRegistros_tri, "LoteRegistros_tri"))
        End Get
        Set(ByVal Value As String)
            ' This setter always goes through SetString. To make the column null instead, assign
            ' an empty string to s_LoteRegistros_tri or call SetColumnNull with the column name.
            MyBase.SetString(MyBase.GetField(_fields.LoteRegistros_tri, "LoteRegistros_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property Obs_tri As String
        Get
            Return MyBase.GetString(MyBase.GetField(_fields.Obs_tri, "Obs_tri"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(_fields.Obs_tri, "Obs_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property CodPgto_tri As String
        Get
            Return MyBase.GetString(MyBase.GetField(_fields.CodPgto_tri, "CodPgto_tri"))
        End Get
        Set(ByVal Value As String)
            ' CodPgto_tri is assigned here without any null test. The Nothing check in
            ' ValidaDadosNotNull applies only to info objects passed to AddNew, Insert and Alter.
            MyBase.SetString(MyBase.GetField(_fields.CodPgto_tri, "CodPgto_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property CodPgtoVariacao_tri As String
        Get
            Return MyBase.GetString(MyBase.GetField(_fields.CodPgtoVariacao_tri, "CodPgtoVariacao_tri"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(_fields.CodPgtoVariacao_tri, "CodPgtoVariacao_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property Status_tri As Byte
        Get
            ' GetInfoData reads Status_tri through this getter without calling IsColumnNull first.
            ' A null in the row therefore reaches GetByte when an info object is built.
            Return MyBase.GetByte(MyBase.GetField(_fields.Status_tri, "Status_tri"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(_fields.Status_tri, "Status_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property DataComp_tri As DateTime
        Get
            ' DataComp_tri reads as a DateTime. Where the column may be null, test IsColumnNull
            ' first, as GetInfoData does before calling this getter.
            Return MyBase.GetDateTime(MyBase.GetField(_fields.DataComp_tri, "DataComp_tri"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(_fields.DataComp_tri, "DataComp_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property TipoIdent_tri As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(_fields.TipoIdent_tri, "TipoIdent_tri"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(_fields.TipoIdent_tri, "TipoIdent_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property Ident_tri As String
        Get
            Return MyBase.GetString(MyBase.GetField(_fields.Ident_tri, "Ident_tri"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(_fields.Ident_tri, "Ident_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property ValJuro_tri As Double
        Get
            ' The three Double columns read through GetDouble. GetInfoData calls this getter only
            ' after IsColumnNull returns False for ValJuro_tri.
            Return MyBase.GetDouble(MyBase.GetField(_fields.ValJuro_tri, "ValJuro_tri"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(_fields.ValJuro_tri, "ValJuro_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property ValMulta_tri As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(_fields.ValMulta_tri, "ValMulta_tri"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(_fields.ValMulta_tri, "ValMulta_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property ValCorrecao_tri As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(_fields.ValCorrecao_tri, "ValCorrecao_tri"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(_fields.ValCorrecao_tri, "ValCorrecao_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property LacreParcela_tri As String
        Get
            Return MyBase.GetString(MyBase.GetField(_fields.LacreParcela_tri, "LacreParcela_tri"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(_fields.LacreParcela_tri, "LacreParcela_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property Referencia_tri As String
        Get
            Return MyBase.GetString(MyBase.GetField(_fields.Referencia_tri, "Referencia_tri"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(_fields.Referencia_tri, "Referencia_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property DataVenc_tri As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(_fields.DataVenc_tri, "DataVenc_tri"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(_fields.DataVenc_tri, "DataVenc_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property TipoImposto_tri As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(_fields.TipoImposto_tri, "TipoImposto_tri"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(_fields.TipoImposto_tri, "TipoImposto_tri"), Value)
        End Set
    End Property 
    
    Public Overridable Property CodPes_tri As Integer
        Get
            ' CodPes_tri is the last typed accessor. The typed properties follow the same column
            ' order as CreateParameters, MyFields and ColumnNames.
            Return MyBase.GetInteger(MyBase.GetField(_fields.CodPes_tri, "CodPes_tri"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(_fields.CodPes_tri, "CodPes_tri"), Value)
        End Set
    End Property 
    
    ''' <summary>
    ''' In the text form, a null column reads as String.Empty and String.Empty writes a null, so
    ''' a round trip of "" keeps the column null. Other text goes through SetShortAsString and
    ''' then the typed setter, so it must fit SmallInt, -32768 to 32767.
    ''' </summary>
    Public Overridable Property s_Empresa_tri As String
        Get
            ' The null test uses the column name string, while the read below goes through the
            ' MyFields slot. Both must refer to the same column, Empresa_tri.
            If IsColumnNull("Empresa_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(_fields.Empresa_tri, "Empresa_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, = on strings treats Nothing as equal to an empty string. Assigning
            ' Nothing here therefore also makes the column null and never reaches
            ' SetShortAsString.
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_tri")
            Else
                ' The converted value is written through the Empresa_tri property. The text form
                ' and the typed form therefore end in the same SetShort call on the current row.
                Me.Empresa_tri = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null rule. Other text must fit a 32-bit Integer.
    ''' </summary>
    Public Overridable Property s_Num_tri As String
        Get
            If IsColumnNull("Num_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(_fields.Num_tri, "Num_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Num_tri")
            Else
                ' The converted Integer goes through the Num_tri property, so it is written by the
                ' same SetInteger call as a typed assignment.
                Me.Num_tri = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null rule. Other text must fit a Byte, 0 to 255.
    ''' </summary>
    Public Overridable Property s_Tipo_tri As String
        Get
            If IsColumnNull("Tipo_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(_fields.Tipo_tri, "Tipo_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Tipo_tri")
            Else
                ' An empty string here makes this key column null. GetInfoData later reads
                ' Tipo_tri through the Byte property without a null test.
                Me.Tipo_tri = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns an empty string can never be stored through this property, because it
    ''' always becomes null.
    ''' </summary>
    Public Overridable Property s_LoteRegistros_tri As String
        Get
            If IsColumnNull("LoteRegistros_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(_fields.LoteRegistros_tri, "LoteRegistros_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only an exact empty string, or Nothing, takes the null branch. For example, a value
            ' of one space differs from String.Empty and goes through SetStringAsString.
            If String.Empty = Value Then
                Me.SetColumnNull("LoteRegistros_tri")
            Else
                Me.LoteRegistros_tri = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_Obs_tri As String
        Get
            If IsColumnNull("Obs_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(_fields.Obs_tri, "Obs_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Obs_tri")
            Else
                Me.Obs_tri = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPgto_tri As String
        Get
            If IsColumnNull("CodPgto_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(_fields.CodPgto_tri, "CodPgto_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodPgto_tri")
            Else
                ' CodPgto_tri can be made null here, even though ValidaDadosNotNull rejects an
                ' info object whose CodPgto_tri is Nothing. That check covers only info objects,
                ' not these row properties.
                Me.CodPgto_tri = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_CodPgtoVariacao_tri As String
        Get
            If IsColumnNull("CodPgtoVariacao_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(_fields.CodPgtoVariacao_tri, "CodPgtoVariacao_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodPgtoVariacao_tri")
            Else
                Me.CodPgtoVariacao_tri = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_tri As String
        Get
            If IsColumnNull("Status_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(_fields.Status_tri, "Status_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Status_tri")
            Else
                ' Text for Status_tri goes through the Byte conversion and then the Byte property,
                ' so it must stand for a value from 0 to 255.
                Me.Status_tri = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null rule for a date column. Other text is converted with
    ''' SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataComp_tri As String
        Get
            If IsColumnNull("DataComp_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(_fields.DataComp_tri, "DataComp_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataComp_tri")
            Else
                ' The converted DateTime is written through DataComp_tri, so the text form and the
                ' typed form end in the same SetDateTime call.
                Me.DataComp_tri = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoIdent_tri As String
        Get
            If IsColumnNull("TipoIdent_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(_fields.TipoIdent_tri, "TipoIdent_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoIdent_tri")
            Else
                Me.TipoIdent_tri = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_Ident_tri As String
        Get
            If IsColumnNull("Ident_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(_fields.Ident_tri, "Ident_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Ident_tri")
            Else
                Me.Ident_tri = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null rule for a Double column. Other text is converted with
    ''' SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ValJuro_tri As String
        Get
            If IsColumnNull("ValJuro_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(_fields.ValJuro_tri, "ValJuro_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValJuro_tri")
            Else
                ' The converted Double is written through the ValJuro_tri property. Reading back
                ' uses GetDoubleAsString on the same column.
                Me.ValJuro_tri = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValMulta_tri As String
        Get
            If IsColumnNull("ValMulta_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(_fields.ValMulta_tri, "ValMulta_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValMulta_tri")
            Else
                Me.ValMulta_tri = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValCorrecao_tri As String
        Get
            If IsColumnNull("ValCorrecao_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(_fields.ValCorrecao_tri, "ValCorrecao_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValCorrecao_tri")
            Else
                Me.ValCorrecao_tri = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_LacreParcela_tri As String
        Get
            If IsColumnNull("LacreParcela_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(_fields.LacreParcela_tri, "LacreParcela_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("LacreParcela_tri")
            Else
                Me.LacreParcela_tri = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_Referencia_tri As String
        Get
            If IsColumnNull("Referencia_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(_fields.Referencia_tri, "Referencia_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Referencia_tri")
            Else
                Me.Referencia_tri = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataVenc_tri As String
        Get
            If IsColumnNull("DataVenc_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(_fields.DataVenc_tri, "DataVenc_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataVenc_tri")
            Else
                ' DataVenc_tri follows the same empty-means-null rule and the same date conversion
                ' as DataComp_tri.
                Me.DataVenc_tri = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoImposto_tri As String
        Get
            If IsColumnNull("TipoImposto_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(_fields.TipoImposto_tri, "TipoImposto_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoImposto_tri")
            Else
                ' TipoImposto_tri text must stand for a Byte, like Status_tri and TipoIdent_tri,
                ' because it ends in the Byte setter.
                Me.TipoImposto_tri = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null rule. Other text must fit a 32-bit Integer.
    ''' </summary>
    Public Overridable Property s_CodPes_tri As String
        Get
            If IsColumnNull("CodPes_tri") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(_fields.CodPes_tri, "CodPes_tri"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodPes_tri")
            Else
                Me.CodPes_tri = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created on first use. The one WhereClause keeps its cached parameters until
            ' WhereClauseReset.
            If _whereClause Is Nothing Then
                ' The WhereClause holds Me as a BusinessEntity and reaches Query and QuerySource
                ' through it. Every where parameter it registers therefore lands on this entity's
                ' query.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created on first use. The one AggregateClause keeps its cached parameters until
            ' AggregateClauseReset.
            If _aggregateClause Is Nothing Then
                ' AggregateClause keeps Me the same way. Its parameters go to Query without the
                ' table name that where parameters carry.
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
    
    ''' <summary>
    ''' The INSERT lists all 19 columns, key columns included, so key values come from the row
    ''' and not from the database.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
Dim _SqlInInsert As StringBuilder = new StringBuilder
Dim _SqlParameters As StringBuilder = new StringBuilder
        
        ' adCmdText makes ADO treat CommandText as SQL text, not as the name of a stored procedure
        ' or table.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' After this call cmd.Parameters holds the 19 parameters. The loop below turns each one
        ' into a bracketed column name and a placeholder.
        Me.CreateParameters(cmd)
  
' The column list and the "?" placeholders come from one pass over cmd.Parameters, so
' the n-th column always lines up with the n-th placeholder. ADO binds "?" by
' position, not by name.
For Each p as UAUADODB.Parameter In cmd.Parameters
   ' The brackets quote each column name in the INSERT, matching the bracketed table name in the
   ' format string below.
   _SqlInInsert.Append("[")
   ' The column name is the parameter name with "@" removed, so every parameter name
   ' must be "@" followed by the exact column name.
   _SqlInInsert.Append(p.Name.Replace("@",""))
   _SqlInInsert.Append("],")
' The placeholder is appended in the same pass as its column name, so the two builders always hold
' the same number of entries.
_SqlParameters.Append("?,")
Next

        ' With two parameters, the builders would hold "[Empresa_tri],[Num_tri]," and "?,?,".
        ' Dropping the last character of each gives INSERT INTO [TributoIntegracao]
        ' ([Empresa_tri],[Num_tri]) VALUES (?,?). With no parameters the length argument would
        ' be -1 and ToString would throw. CreateParameters always appends 19, so that case
        ' does not arise.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " , Me.QuerySource, _SqlInInsert.ToString(0, _SqlInInsert.Length -1), _SqlParameters.ToString( 0 , _SqlParameters.Length -1))

        ' No parameter value is assigned in this method. It supplies only the command text and the
        ' parameter list.
        Return cmd
    End Function
    
    ''' <summary>
    ''' The UPDATE text comes from GetSQLUpdate over the same 19 parameters, in the order
    ''' CreateParameters appends them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' Same command type and parameter list as the INSERT, so the UPDATE binds the same 19
        ' parameters in the same order, key columns included.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
  
  dim _sql as String
' GetSQLUpdate receives the collection after CreateParameters has filled it. The UPDATE text is
' therefore built from all 19 parameters.
_sql = Me.GetSQLUpdate(cmd.Parameters)

        cmd.CommandText = _sql

Return cmd

    End Function
        
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim whereBuilder As StringBuilder = new StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        
        ' The DELETE is plain text like the other commands, with the declaration prefix placed
        ' ahead of the statement.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the three key parameters are appended, in the order Empresa_tri, Num_tri,
        ' Tipo_tri, which matches GetPrimaryKeyFields.
        cmd.Parameters.Append(_TributoIntegracao.Parameters.Empresa_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.Num_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.Tipo_tri)
        ' CommandText starts with the text built from these three parameters, and the DELETE
        ' is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

         ' "+=" keeps the text set on the line above. A plain "=" would drop it.
         cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        ' The returned command carries only the three key parameters; none of the other 16 columns
        ' takes part in a delete.
        Return cmd

    End Function
    
    ''' <summary>
    ''' This order sets the column order of the INSERT and the positional binding of its "?"
    ''' placeholders. A new column needs an entry here and a matching property in Parameters.
    ''' The three key columns come first.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_TributoIntegracao.Parameters.Empresa_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.Num_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.Tipo_tri)
        ' After the three key columns, the other 16 follow in the same order as the typed
        ' properties, MyFields and ColumnNames.
        cmd.Parameters.Append(_TributoIntegracao.Parameters.LoteRegistros_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.Obs_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.CodPgto_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.CodPgtoVariacao_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.Status_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.DataComp_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.TipoIdent_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.Ident_tri)
        ' ValJuro_tri, ValMulta_tri and ValCorrecao_tri are the three adDouble parameters. They
        ' are built with ADO's DataTypeEnum rather than SqlDbType.
        cmd.Parameters.Append(_TributoIntegracao.Parameters.ValJuro_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.ValMulta_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.ValCorrecao_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.LacreParcela_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.Referencia_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.DataVenc_tri)
        cmd.Parameters.Append(_TributoIntegracao.Parameters.TipoImposto_tri)
        ' Last entry. With it the collection holds 19 parameters, so the INSERT builders are never
        ' empty when their last character is trimmed.
        cmd.Parameters.Append(_TributoIntegracao.Parameters.CodPes_tri)
    End Sub
    
 ''' <summary>
 ''' The names and their order here match the key parameters appended in LoadByPrimaryKey and
 ''' GetDeleteCommand. Changing one without the others breaks that match.
 ''' </summary>
 Protected Overrides function GetPrimaryKeyFields() As String()			

Dim campos() As String = {"Empresa_tri", "Num_tri", "Tipo_tri"}
		
' The array is built fresh on each call, so a caller that changes the returned array cannot alter
' the key names seen by later calls.
Return campos			
    End Function

 ''' <summary>
 ''' Item only moves the cursor and returns nothing. Callers read the selected row through the typed
 ''' or s_ properties afterwards.
 ''' </summary>
 Public Sub Item(Index As Integer)

  ' An index at or past RowCount moves to the last row. For example, with 3 rows and
  ' Index 5, Rewind is followed by 2 MoveNext calls, which leaves the cursor on the
  ' last row.
  If Index >= Me.RowCount Then
   Me.Rewind()
   ' Using RowCount - 2 as the upper bound gives RowCount - 1 moves. With one row the loop runs
   ' zero times and the cursor stays on that row. With no rows it also runs zero times after
   ' Rewind.
   For i As Integer = 0 To Me.RowCount - 2
    Me.MoveNext() 
   Next
Exit Sub
  end if

        ' A zero or negative index selects the first row.
        If Index <= 0 Then			
   ' For example, Index -3 and Index 0 both leave the cursor on the first row after Rewind.
   Me.Rewind()
   Exit Sub
  End If

  ' Index n is reached with n MoveNext calls from the first row, so Index 2 selects the
  ' third row. The cost grows with the index.
  Me.Rewind()
  ' Here Index lies between 1 and RowCount - 1, because the two branches above handle every other
  ' case. For example, Index 1 runs the loop once.
  For i As Integer = 0 To Index-1
   Me.MoveNext() 
  Next
    End Sub

    ''' <summary>
    ''' _joins stays Nothing until Joins is read, so Query holds no JoinsProxy from this entity
    ''' before the first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' The proxy is created and registered with Query only on the first read, so Query
            ' keeps the same JoinsProxy that this property returns.
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' This is the validation step used by AddNew, Insert and Alter. Throw rethrows the same
    ''' exception with its original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTributoIntegracaoInfo As TributoIntegracaoInfo)
        Try
            ' ValidaDadosNotNull is the only check run. It throws ExceptionValoresInvalidos when a
            ' required field of the info object is Nothing.
            ValidaDadosNotNull(objTributoIntegracaoInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub

  Private Sub ValidaDELETE(ByVal Empresa_tri as Short,ByVal Num_tri as Integer,ByVal Tipo_tri as Byte)
  End Sub


    ''' <summary>
    ''' Only CodPgto_tri is checked for Nothing. Names of null fields are joined with a trailing
    ''' comma, for example "CodPgto_tri,", and passed as the second argument of
    ''' ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTributoIntegracaoInfo As TributoIntegracaoInfo)

        ' CamposNulos starts empty, and each missing field appends its name followed by a comma.
        Dim CamposNulos As String = ""
        Try

            ' Only Nothing counts as missing. For example, an empty string "" passes this check,
            ' and AddNew(info) then copies it through the CodPgto_tri property.
            If objTributoIntegracaoInfo.CodPgto_tri Is Nothing Then
              CamposNulos = CamposNulos + "CodPgto_tri,"
            End If

            ' An empty list means every checked field was set, and nothing is thrown.
            If (CamposNulos <> "") Then
                ' The exception is thrown inside the Try, then caught and rethrown unchanged by
                ' the Catch below. Callers therefore receive ExceptionValoresInvalidos itself.
                Throw New ExceptionValoresInvalidos("", CamposNulos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Puts the info object's values on a row of the loaded set. The row is either an existing
    ''' row with the same key or a new one.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTributoIntegracaoInfo As TributoIntegracaoInfo)
        Try
            ' Validation runs before any row is added or the cursor is moved, so a missing
            ' CodPgto_tri leaves the loaded rows as they were.
            ValidaDados(objTributoIntegracaoInfo)


            ' When rows are loaded, a row whose key is already among them is overwritten in
            ' place instead of a second one being added. When nothing is loaded, a new row is
            ' always added.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor using the key of the info object. When it
                ' finds a row, the assignments below overwrite that row instead of filling a new
                ' one.
                Me.FindByPrimaryKey(objTributoIntegracaoInfo)
                ' EOF after the search means no loaded row has this key.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded, no search is made. The key of the info object is not
                ' compared with anything before the new row is added.
                MyBase.AddNew()
            End If
                        
      ' The key columns, CodPgto_tri, Status_tri and TipoIdent_tri are copied without a
      ' null check. Every other column copies a null from the info object as a null
      ' column.
      Me.Empresa_tri = objTributoIntegracaoInfo.Empresa_tri            
      Me.Num_tri = objTributoIntegracaoInfo.Num_tri            
      Me.Tipo_tri = objTributoIntegracaoInfo.Tipo_tri            
            ' Null in the info object becomes null on the row, rather than a default value
            ' being written through the typed setter.
            If objTributoIntegracaoInfo.IsColumnNull(objTributoIntegracaoInfo.ColumnNames().LoteRegistros_tri) Then
	' The column name here comes from the info object's ColumnNames. It must be the same text this
	' entity uses for the column, or the wrong column would be made null.
	Me.SetColumnNull(objTributoIntegracaoInfo.ColumnNames().LoteRegistros_tri)
Else		    
      Me.LoteRegistros_tri = objTributoIntegracaoInfo.LoteRegistros_tri            
      End If
            If objTributoIntegracaoInfo.IsColumnNull(objTributoIntegracaoInfo.ColumnNames().Obs_tri) Then
	Me.SetColumnNull(objTributoIntegracaoInfo.ColumnNames().Obs_tri)
Else		    
      Me.Obs_tri = objTributoIntegracaoInfo.Obs_tri            
      End If
      ' ValidaDados has already checked CodPgto_tri, so it is not Nothing when it reaches this
      ' setter.
      Me.CodPgto_tri = objTributoIntegracaoInfo.CodPgto_tri            
            If objTributoIntegracaoInfo.IsColumnNull(objTributoIntegracaoInfo.ColumnNames().CodPgtoVariacao_tri) Then
	Me.SetColumnNull(objTributoIntegracaoInfo.ColumnNames().CodPgtoVariacao_tri)
Else		    
      Me.CodPgtoVariacao_tri = objTributoIntegracaoInfo.CodPgtoVariacao_tri            
      End If
      ' Status_tri has no null branch. Whatever the info object's Status_tri returns is written
      ' through the Byte setter.
      Me.Status_tri = objTributoIntegracaoInfo.Status_tri            
            If objTributoIntegracaoInfo.IsColumnNull(objTributoIntegracaoInfo.ColumnNames().DataComp_tri) Then
	Me.SetColumnNull(objTributoIntegracaoInfo.ColumnNames().DataComp_tri)
Else		    
      Me.DataComp_tri = objTributoIntegracaoInfo.DataComp_tri            
      End If
      Me.TipoIdent_tri = objTributoIntegracaoInfo.TipoIdent_tri            
            If objTributoIntegracaoInfo.IsColumnNull(objTributoIntegracaoInfo.ColumnNames().Ident_tri) Then
	Me.SetColumnNull(objTributoIntegracaoInfo.ColumnNames().Ident_tri)
Else		    
      Me.Ident_tri = objTributoIntegracaoInfo.Ident_tri            
      End If
            If objTributoIntegracaoInfo.IsColumnNull(objTributoIntegracaoInfo.ColumnNames().ValJuro_tri) Then
	Me.SetColumnNull(objTributoIntegracaoInfo.ColumnNames().ValJuro_tri)
Else		    
      Me.ValJuro_tri = objTributoIntegracaoInfo.ValJuro_tri            
      End If
            If objTributoIntegracaoInfo.IsColumnNull(objTributoIntegracaoInfo.ColumnNames().ValMulta_tri) Then
	Me.SetColumnNull(objTributoIntegracaoInfo.ColumnNames().ValMulta_tri)
Else		    
      Me.ValMulta_tri = objTributoIntegracaoInfo.ValMulta_tri            
      End If
            If objTributoIntegracaoInfo.IsColumnNull(objTributoIntegracaoInfo.ColumnNames().ValCorrecao_tri) Then
	Me.SetColumnNull(objTributoIntegracaoInfo.ColumnNames().ValCorrecao_tri)
Else		    
      Me.ValCorrecao_tri = objTributoIntegracaoInfo.ValCorrecao_tri            
      End If
            If objTributoIntegracaoInfo.IsColumnNull(objTributoIntegracaoInfo.ColumnNames().LacreParcela_tri) Then
	Me.SetColumnNull(objTributoIntegracaoInfo.ColumnNames().LacreParcela_tri)
Else		    
      Me.LacreParcela_tri = objTributoIntegracaoInfo.LacreParcela_tri            
      End If
            If objTributoIntegracaoInfo.IsColumnNull(objTributoIntegracaoInfo.ColumnNames().Referencia_tri) Then
	Me.SetColumnNull(objTributoIntegracaoInfo.ColumnNames().Referencia_tri)
Else		    
      Me.Referencia_tri = objTributoIntegracaoInfo.Referencia_tri            
      End If
            If objTributoIntegracaoInfo.IsColumnNull(objTributoIntegracaoInfo.ColumnNames().DataVenc_tri) Then
	Me.SetColumnNull(objTributoIntegracaoInfo.ColumnNames().DataVenc_tri)
Else		    
      Me.DataVenc_tri = objTributoIntegracaoInfo.DataVenc_tri            
      End If
            If objTributoIntegracaoInfo.IsColumnNull(objTributoIntegracaoInfo.ColumnNames().TipoImposto_tri) Then
	Me.SetColumnNull(objTributoIntegracaoInfo.ColumnNames().TipoImposto_tri)
Else		    
      Me.TipoImposto_tri = objTributoIntegracaoInfo.TipoImposto_tri            
      End If
            If objTributoIntegracaoInfo.IsColumnNull(objTributoIntegracaoInfo.ColumnNames().CodPes_tri) Then
	Me.SetColumnNull(objTributoIntegracaoInfo.ColumnNames().CodPes_tri)
Else		    
      ' Last column copied. All 19 columns appended by CreateParameters are set by this method,
      ' either through a setter or through SetColumnNull.
      Me.CodPes_tri = objTributoIntegracaoInfo.CodPes_tri            
      End If
                            
        Catch ex As Exception
            ' An exception from validation, the search or any setter leaves the method here
            ' unchanged. A row already added by MyBase.AddNew stays added, holding only the
            ' columns set before the failure.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so a missing CodPgto_tri fails before the base
    ''' call is made.
    ''' </summary>
    Public Sub Insert(ByVal objTributoIntegracaoInfo As TributoIntegracaoInfo)
        Try
            ValidaDados(objTributoIntegracaoInfo)

            ' The whole info object is handed to the base Insert only after ValidaDados has
            ' returned without throwing.
            MyBase.Insert(objTributoIntegracaoInfo)                            
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base alter, under the same rule as Insert.
    ''' </summary>
    Public Sub Alter(ByVal objTributoIntegracaoInfo As TributoIntegracaoInfo)
        Try
            ValidaDados(objTributoIntegracaoInfo)

            ' The whole info object is handed to the base Alter, after the same validation that
            ' Insert performs.
            MyBase.Alter(objTributoIntegracaoInfo)                            
Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a record from the TributoIntegracao table by a composite primary key.
    ''' 
    ''' </summary>
    Public Sub Delete(ByVal Empresa_tri As Short,ByVal Num_tri As Integer,ByVal Tipo_tri As Byte)
        Try
            ValidaDELETE(Empresa_tri,Num_tri,Tipo_tri)
            

        ' Only the key fields are set and the other members keep their defaults. The overload
        ' below uses only these three for its own search.
        Dim tmp As TributoIntegracaoInfo
        ' A fresh info object carries only the three arguments. The overload below therefore sees
        ' the same key, whether it is reached from here or called directly.
        tmp = New TributoIntegracaoInfo()	
        
      tmp.Empresa_tri = Empresa_tri
      tmp.Num_tri = Num_tri
      tmp.Tipo_tri = Tipo_tri
        ' Calls the info overload, which performs the database delete and then removes any loaded
        ' copy of the row.
        Me.Delete(tmp)
        Catch ex As Exception
            Throw
        End Try
    End Sub
        
    ''' <summary>
    ''' Deletes a record from the TributoIntegracao table by a composite primary key.
    ''' 
    ''' </summary>
    Public Sub Delete(ByVal objTributoIntegracaoInfo As TributoIntegracaoInfo)

        Dim novoTributo As New TributoIntegracao()
        Try
            ValidaDELETE(objTributoIntegracaoInfo.Empresa_tri, objTributoIntegracaoInfo.Num_tri, objTributoIntegracaoInfo.Tipo_tri)

            ' The base delete runs before the loaded copy is touched. If it throws, the lines
            ' below do not run and the loaded rows stay as they were.
            MyBase.Delete(objTributoIntegracaoInfo)
            
            ' With nothing loaded there is no local copy to remove.
            If Me.RowCount = 0 Then
                ' Exiting here skips both ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro,
                ' because there is no loaded row whose cursor or filter must be kept.
                Exit Sub
            End If

' Saves state before FindByPrimaryKey moves the cursor; RestaurarPosicaoFiltro below is its pair.
' If the search or the local delete throws, the Catch rethrows without reaching the restore call.
Me.ArmazenarPosicaoEFiltro()

            ' A separate info object holding only the three key fields is used for the local
            ' search.
            Dim parms As TributoIntegracaoInfo
            parms = New TributoIntegracaoInfo()	
            
      parms.Empresa_tri = objTributoIntegracaoInfo.Empresa_tri
      parms.Num_tri = objTributoIntegracaoInfo.Num_tri
      parms.Tipo_tri = objTributoIntegracaoInfo.Tipo_tri

            ' This is the same search AddNew(info) uses. It leaves the cursor on the matching row,
            ' or at EOF when no loaded row has the key.
            Me.FindByPrimaryKey(parms)
            ' EOF means the deleted key was not among the loaded rows, and nothing local
            ' changes.
            If Not (Me.DefaultView.EOF) Then
                ' Removes the loaded copy of the deleted row and accepts that change, so the
                ' row set no longer shows it.
                Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                ' adAffectCurrent limits both the delete and the accept to the current row, which
                ' is the one FindByPrimaryKey found.
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If

            ' Runs whether or not a row was found, returning the cursor and filter to what
            ' ArmazenarPosicaoEFiltro saved.
            Me.RestaurarPosicaoFiltro()

        Catch ex As Exception
            Throw
        End Try
    End Sub
' Delete

    Public Function GetInfoData() As TributoIntegracaoInfo
        Dim tmp As TributoIntegracaoInfo
        tmp = New TributoIntegracaoInfo()

        ' Fields are read only when neither EOF nor BOF is set, that is, when there is a
        ' current row. Otherwise the returned object keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

    ' The key, CodPgto_tri, Status_tri and TipoIdent_tri are read without a null
    ' check.
    tmp.Empresa_tri = Me.Empresa_tri 
    tmp.Num_tri = Me.Num_tri 
    tmp.Tipo_tri = Me.Tipo_tri 
   ' A null column leaves the matching member of tmp unassigned.
   If Not MyBase.IsColumnNull("LoteRegistros_tri") Then
    tmp.LoteRegistros_tri = Me.LoteRegistros_tri 
End If
   If Not MyBase.IsColumnNull("Obs_tri") Then
    tmp.Obs_tri = Me.Obs_tri 
End If
    ' CodPgto_tri is copied without a null test, in line with the rule in ValidaDadosNotNull that
    ' it must be set.
    tmp.CodPgto_tri = Me.CodPgto_tri 
   If Not MyBase.IsColumnNull("CodPgtoVariacao_tri") Then
    tmp.CodPgtoVariacao_tri = Me.CodPgtoVariacao_tri 
End If
    tmp.Status_tri = Me.Status_tri 
   If Not MyBase.IsColumnNull("DataComp_tri") Then
    tmp.DataComp_tri = Me.DataComp_tri 
End If
    tmp.TipoIdent_tri = Me.TipoIdent_tri 
   If Not MyBase.IsColumnNull("Ident_tri") Then
    tmp.Ident_tri = Me.Ident_tri 
End If
   If Not MyBase.IsColumnNull("ValJuro_tri") Then
    tmp.ValJuro_tri = Me.ValJuro_tri 
End If
   If Not MyBase.IsColumnNull("ValMulta_tri") Then
    tmp.ValMulta_tri = Me.ValMulta_tri 
End If
   If Not MyBase.IsColumnNull("ValCorrecao_tri") Then
    tmp.ValCorrecao_tri = Me.ValCorrecao_tri 
End If
   If Not MyBase.IsColumnNull("LacreParcela_tri") Then
    tmp.LacreParcela_tri = Me.LacreParcela_tri 
End If
   If Not MyBase.IsColumnNull("Referencia_tri") Then
    tmp.Referencia_tri = Me.Referencia_tri 
End If
   If Not MyBase.IsColumnNull("DataVenc_tri") Then
    tmp.DataVenc_tri = Me.DataVenc_tri 
End If
   If Not MyBase.IsColumnNull("TipoImposto_tri") Then
    tmp.TipoImposto_tri = Me.TipoImposto_tri 
End If
   If Not MyBase.IsColumnNull("CodPes_tri") Then
    tmp.CodPes_tri = Me.CodPes_tri 
End If
            End If

        ' Columns that were null here stay unassigned in the returned object. Passing it to Insert
        ' or Alter still passes validation as long as CodPgto_tri was set on the row.
        Return tmp
    End Function


    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column, each Nothing at the start. The accessors above
    ''' pass each slot to GetField together with its column name. The brackets on the property
    ''' names are only escaping.
    ''' </summary>
    Private Class MyFields
        Private _Empresa_tri As UAUADODB.Field
        Private _Num_tri As UAUADODB.Field
        Private _Tipo_tri As UAUADODB.Field
        Private _LoteRegistros_tri As UAUADODB.Field
        Private _Obs_tri As UAUADODB.Field
        Private _CodPgto_tri As UAUADODB.Field
        Private _CodPgtoVariacao_tri As UAUADODB.Field
        Private _Status_tri As UAUADODB.Field
        Private _DataComp_tri As UAUADODB.Field
        Private _TipoIdent_tri As UAUADODB.Field
        Private _Ident_tri As UAUADODB.Field
        Private _ValJuro_tri As UAUADODB.Field
        Private _ValMulta_tri As UAUADODB.Field
        Private _ValCorrecao_tri As UAUADODB.Field
        Private _LacreParcela_tri As UAUADODB.Field
        Private _Referencia_tri As UAUADODB.Field
        Private _DataVenc_tri As UAUADODB.Field
        Private _TipoImposto_tri As UAUADODB.Field
        Private _CodPes_tri As UAUADODB.Field
        
        Public Property [Empresa_tri] As UAUADODB.Field
            Get
                Return Me._Empresa_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._Empresa_tri = Value
            End Set
        End Property            
        Public Property [Num_tri] As UAUADODB.Field
            Get
                Return Me._Num_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._Num_tri = Value
            End Set
        End Property            
        Public Property [Tipo_tri] As UAUADODB.Field
            Get
                Return Me._Tipo_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._Tipo_tri = Value
            End Set
        End Property            
        Public Property [LoteRegistros_tri] As UAUADODB.Field
            Get
                Return Me._LoteRegistros_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._LoteRegistros_tri = Value
            End Set
        End Property            
        Public Property [Obs_tri] As UAUADODB.Field
            Get
                Return Me._Obs_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._Obs_tri = Value
            End Set
        End Property            
        Public Property [CodPgto_tri] As UAUADODB.Field
            Get
                Return Me._CodPgto_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._CodPgto_tri = Value
            End Set
        End Property            
        Public Property [CodPgtoVariacao_tri] As UAUADODB.Field
            Get
                Return Me._CodPgtoVariacao_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._CodPgtoVariacao_tri = Value
            End Set
        End Property            
        Public Property [Status_tri] As UAUADODB.Field
            Get
                Return Me._Status_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._Status_tri = Value
            End Set
        End Property            
        Public Property [DataComp_tri] As UAUADODB.Field
            Get
                Return Me._DataComp_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._DataComp_tri = Value
            End Set
        End Property            
        Public Property [TipoIdent_tri] As UAUADODB.Field
            Get
                Return Me._TipoIdent_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._TipoIdent_tri = Value
            End Set
        End Property            
        Public Property [Ident_tri] As UAUADODB.Field
            Get
                Return Me._Ident_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._Ident_tri = Value
            End Set
        End Property            
        Public Property [ValJuro_tri] As UAUADODB.Field
            Get
                Return Me._ValJuro_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._ValJuro_tri = Value
            End Set
        End Property            
        Public Property [ValMulta_tri] As UAUADODB.Field
            Get
                Return Me._ValMulta_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._ValMulta_tri = Value
            End Set
        End Property            
        Public Property [ValCorrecao_tri] As UAUADODB.Field
            Get
                Return Me._ValCorrecao_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._ValCorrecao_tri = Value
            End Set
        End Property            
        Public Property [LacreParcela_tri] As UAUADODB.Field
            Get
                Return Me._LacreParcela_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._LacreParcela_tri = Value
            End Set
        End Property            
        Public Property [Referencia_tri] As UAUADODB.Field
            Get
                Return Me._Referencia_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._Referencia_tri = Value
            End Set
        End Property            
        Public Property [DataVenc_tri] As UAUADODB.Field
            Get
                Return Me._DataVenc_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._DataVenc_tri = Value
            End Set
        End Property            
        Public Property [TipoImposto_tri] As UAUADODB.Field
            Get
                Return Me._TipoImposto_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._TipoImposto_tri = Value
            End Set
        End Property            
        Public Property [CodPes_tri] As UAUADODB.Field
            Get
                Return Me._CodPes_tri
            End Get
            Set(Value As UAUADODB.Field)
                Me._CodPes_tri = Value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' There is one MyFields per entity, shared by every typed and text accessor.
    ''' </summary>
    Private _fields As New MyFields()

    ''' <summary>
    ''' Maintains a single instance of a class that is used to build the where clause 
    ''' used when querying for data from the database.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' Every TearOff read goes through _entity.Query, so the entity passed here must not be
        ''' Nothing.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity							
        End Sub

        ''' <summary>
        ''' Created on the first read of TearOff and then kept for the life of this WhereClause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter = Nothing
        ''' <summary>
        ''' Each read of a TearOff property adds a new condition to the query. The WhereClause
        ''' properties add one once and return it again afterwards.
        ''' </summary>
        Public ReadOnly Property [TearOff] As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                 ' The tear-off keeps a reference to this WhereClause so it can reach _entity. A
                 ' nested class may read private members of the class that contains it.
                 _tearOff = new TearOffWhereParameter(Me)
	End If
                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property [Empresa_tri] () As WhereParameter
            Get
                ' The first read adds an equality condition on Empresa_tri through TearOff and
                ' caches it. Later reads return that same parameter, so reading
                ' Where.Empresa_tri twice adds only one condition. For a second condition on
                ' the same column, use TearOff.Empresa_tri.
                If _Empresa_tri_W Is Nothing Then
                    _Empresa_tri_W = TearOff.[Empresa_tri]
                End If
                Return _Empresa_tri_W
            End Get
        End Property

        Public ReadOnly Property [Num_tri] () As WhereParameter
            Get
                If _Num_tri_W Is Nothing Then
                    ' Same caching as Empresa_tri: the first read registers one equality condition
                    ' on Num_tri, and later reads return that same parameter.
                    _Num_tri_W = TearOff.[Num_tri]
                End If
                Return _Num_tri_W
            End Get
        End Property

        Public ReadOnly Property [Tipo_tri] () As WhereParameter
            Get
                If _Tipo_tri_W Is Nothing Then
                    _Tipo_tri_W = TearOff.[Tipo_tri]
                End If
                Return _Tipo_tri_W
            End Get
        End Property

        Public ReadOnly Property [LoteRegistros_tri] () As WhereParameter
            Get
                If _LoteRegistros_tri_W Is Nothing Then
                    _LoteRegistros_tri_W = TearOff.[LoteRegistros_tri]
                End If
                Return _LoteRegistros_tri_W
            End Get
        End Property

        Public ReadOnly Property [Obs_tri] () As WhereParameter
            Get
                If _Obs_tri_W Is Nothing Then
                    _Obs_tri_W = TearOff.[Obs_tri]
                End If
                Return _Obs_tri_W
            End Get
        End Property

        Public ReadOnly Property [CodPgto_tri] () As WhereParameter
            Get
                If _CodPgto_tri_W Is Nothing Then
                    _CodPgto_tri_W = TearOff.[CodPgto_tri]
                End If
                Return _CodPgto_tri_W
            End Get
        End Property

        Public ReadOnly Property [CodPgtoVariacao_tri] () As WhereParameter
            Get
                If _CodPgtoVariacao_tri_W Is Nothing Then
                    _CodPgtoVariacao_tri_W = TearOff.[CodPgtoVariacao_tri]
                End If
                Return _CodPgtoVariacao_tri_W
            End Get
        End Property

        Public ReadOnly Property [Status_tri] () As WhereParameter
            Get
                If _Status_tri_W Is Nothing Then
                    _Status_tri_W = TearOff.[Status_tri]
                End If
                Return _Status_tri_W
            End Get
        End Property

        Public ReadOnly Property [DataComp_tri] () As WhereParameter
            Get
                If _DataComp_tri_W Is Nothing Then
                    _DataComp_tri_W = TearOff.[DataComp_tri]
                End If
                Return _DataComp_tri_W
            End Get
        End Property

        Public ReadOnly Property [TipoIdent_tri] () As WhereParameter
            Get
                If _TipoIdent_tri_W Is Nothing Then
                    _TipoIdent_tri_W = TearOff.[TipoIdent_tri]
                End If
                Return _TipoIdent_tri_W
            End Get
        End Property

        Public ReadOnly Property [Ident_tri] () As WhereParameter
            Get
                If _Ident_tri_W Is Nothing Then
                    _Ident_tri_W = TearOff.[Ident_tri]
                End If
                Return _Ident_tri_W
            End Get
        End Property

        Public ReadOnly Property [ValJuro_tri] () As WhereParameter
            Get
                If _ValJuro_tri_W Is Nothing Then
                    _ValJuro_tri_W = TearOff.[ValJuro_tri]
                End If
                Return _ValJuro_tri_W
            End Get
        End Property

        Public ReadOnly Property [ValMulta_tri] () As WhereParameter
            Get
                If _ValMulta_tri_W Is Nothing Then
                    _ValMulta_tri_W = TearOff.[ValMulta_tri]
                End If
                Return _ValMulta_tri_W
            End Get
        End Property

        Public ReadOnly Property [ValCorrecao_tri] () As WhereParameter
            Get
                If _ValCorrecao_tri_W Is Nothing Then
                    _ValCorrecao_tri_W = TearOff.[ValCorrecao_tri]
                End If
                Return _ValCorrecao_tri_W
            End Get
        End Property

        Public ReadOnly Property [LacreParcela_tri] () As WhereParameter
            Get
                If _LacreParcela_tri_W Is Nothing Then
                    _LacreParcela_tri_W = TearOff.[LacreParcela_tri]
                End If
                Return _LacreParcela_tri_W
            End Get
        End Property

        Public ReadOnly Property [Referencia_tri] () As WhereParameter
            Get
                If _Referencia_tri_W Is Nothing Then
                    _Referencia_tri_W = TearOff.[Referencia_tri]
                End If
                Return _Referencia_tri_W
            End Get
        End Property

        Public ReadOnly Property [DataVenc_tri] () As WhereParameter
            Get
                If _DataVenc_tri_W Is Nothing Then
                    _DataVenc_tri_W = TearOff.[DataVenc_tri]
                End If
                Return _DataVenc_tri_W
            End Get
        End Property

        Public ReadOnly Property [TipoImposto_tri] () As WhereParameter
            Get
                If _TipoImposto_tri_W Is Nothing Then
                    _TipoImposto_tri_W = TearOff.[TipoImposto_tri]
                End If
                Return _TipoImposto_tri_W
            End Get
        End Property

        Public ReadOnly Property [CodPes_tri] () As WhereParameter
            Get
                If _CodPes_tri_W Is Nothing Then
                    _CodPes_tri_W = TearOff.[CodPes_tri]
                End If
                Return _CodPes_tri_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both the cached parameters and the query's own list. Clearing only the cache
        ''' would leave the query with conditions the next reads cannot reach. Clearing only the
        ''' query would let a cached parameter stand for a condition the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Each cached parameter is set to Nothing, so the next read of a property registers a
            ' new condition.
            _Empresa_tri_W = Nothing
            _Num_tri_W = Nothing
            _Tipo_tri_W = Nothing
            _LoteRegistros_tri_W = Nothing
            _Obs_tri_W = Nothing
            _CodPgto_tri_W = Nothing
            _CodPgtoVariacao_tri_W = Nothing
            _Status_tri_W = Nothing
            _DataComp_tri_W = Nothing
            _TipoIdent_tri_W = Nothing
            _Ident_tri_W = Nothing
            _ValJuro_tri_W = Nothing
            _ValMulta_tri_W = Nothing
            _ValCorrecao_tri_W = Nothing
            _LacreParcela_tri_W = Nothing
            _Referencia_tri_W = Nothing
            _DataVenc_tri_W = Nothing
            _TipoImposto_tri_W = Nothing
            _CodPes_tri_W = Nothing
            ' FlushWhereParameters acts on the entity's Query. It therefore also removes
            ' conditions added only through TearOff, which are never held in the cache fields.
            Me._entity.Query.FlushWhereParameters()
        End Sub

		''' <summary>
		''' Creates a fresh where parameter on every read, with no caching, for callers that
		''' need more than one condition on a column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

 		Public Sub New(ByVal clause As WhereClause)
  		Me._clause = clause
   End Sub

    Public ReadOnly Property [Empresa_tri]() As WhereParameter
        Get
            ' Every read creates a new equality parameter and adds it to the query under
            ' QuerySource, so two reads give two conditions.
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Empresa_tri, Parameters.Empresa_tri, WhereParameter.Operand.Equal)
            ' Passing QuerySource ties the condition to this entity's table name in the query.
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [Num_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Num_tri, Parameters.Num_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [Tipo_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Tipo_tri, Parameters.Tipo_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [LoteRegistros_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.LoteRegistros_tri, Parameters.LoteRegistros_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [Obs_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Obs_tri, Parameters.Obs_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [CodPgto_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodPgto_tri, Parameters.CodPgto_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [CodPgtoVariacao_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodPgtoVariacao_tri, Parameters.CodPgtoVariacao_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [Status_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Status_tri, Parameters.Status_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [DataComp_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataComp_tri, Parameters.DataComp_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [TipoIdent_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoIdent_tri, Parameters.TipoIdent_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [Ident_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Ident_tri, Parameters.Ident_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [ValJuro_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValJuro_tri, Parameters.ValJuro_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [ValMulta_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValMulta_tri, Parameters.ValMulta_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [ValCorrecao_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValCorrecao_tri, Parameters.ValCorrecao_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [LacreParcela_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.LacreParcela_tri, Parameters.LacreParcela_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [Referencia_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Referencia_tri, Parameters.Referencia_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [DataVenc_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataVenc_tri, Parameters.DataVenc_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [TipoImposto_tri]() As WhereParameter
        Get
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoImposto_tri, Parameters.TipoImposto_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property
    Public ReadOnly Property [CodPes_tri]() As WhereParameter
        Get
            ' Same pattern as the other TearOff reads: a new WhereParameter with the Equal
            ' operand, registered with the query before it is returned.
            Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodPes_tri, Parameters.CodPes_tri, WhereParameter.Operand.Equal)
            Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
            Return parametro
        End Get
    End Property


''' <summary>
''' Set by the constructor; every property reaches the entity through this clause's _entity.
''' </summary>
Private _clause as WhereClause
End Class

        ''' <summary>
        ''' Set once in the constructor and used by every TearOff read and by WhereClauseReset.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' One cache slot per column. Nothing means the Where property for that column has not been
        ''' read since construction or the last WhereClauseReset.
        ''' </summary>
        Private _Empresa_tri_W As WhereParameter = Nothing
        Private _Num_tri_W As WhereParameter = Nothing
        Private _Tipo_tri_W As WhereParameter = Nothing
        Private _LoteRegistros_tri_W As WhereParameter = Nothing
        Private _Obs_tri_W As WhereParameter = Nothing
        Private _CodPgto_tri_W As WhereParameter = Nothing
        Private _CodPgtoVariacao_tri_W As WhereParameter = Nothing
        Private _Status_tri_W As WhereParameter = Nothing
        Private _DataComp_tri_W As WhereParameter = Nothing
        Private _TipoIdent_tri_W As WhereParameter = Nothing
        Private _Ident_tri_W As WhereParameter = Nothing
        Private _ValJuro_tri_W As WhereParameter = Nothing
        Private _ValMulta_tri_W As WhereParameter = Nothing
        Private _ValCorrecao_tri_W As WhereParameter = Nothing
        Private _LacreParcela_tri_W As WhereParameter = Nothing
        Private _Referencia_tri_W As WhereParameter = Nothing
        Private _DataVenc_tri_W As WhereParameter = Nothing
        Private _TipoImposto_tri_W As WhereParameter = Nothing
        Private _CodPes_tri_W As WhereParameter = Nothing
    End Class

    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            ' The entity is kept so the aggregate properties and AggregateClauseReset can reach
            ' its Query.
            Me._entity = entity							
        End Sub

        Private _tearOff As TearOffAggregateParameter = Nothing
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                 ' Same lazy creation as WhereClause.TearOff, one tear-off per AggregateClause.
                 _tearOff = new TearOffAggregateParameter(Me)
	End If
                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property [Empresa_tri]() As AggregateParameter
            Get
            ' Uses the same caching as WhereClause: one aggregate parameter per column until
            ' AggregateClauseReset.
            If _Empresa_tri_W Is Nothing Then
                _Empresa_tri_W = TearOff.[Empresa_tri]
            End If
            Return _Empresa_tri_W
            End Get
        End Property

        Public ReadOnly Property [Num_tri]() As AggregateParameter
            Get
            If _Num_tri_W Is Nothing Then
                _Num_tri_W = TearOff.[Num_tri]
            End If
            Return _Num_tri_W
            End Get
        End Property

        Public ReadOnly Property [Tipo_tri]() As AggregateParameter
            Get
            If _Tipo_tri_W Is Nothing Then
                _Tipo_tri_W = TearOff.[Tipo_tri]
            End If
            Return _Tipo_tri_W
            End Get
        End Property

        Public ReadOnly Property [LoteRegistros_tri]() As AggregateParameter
            Get
            If _LoteRegistros_tri_W Is Nothing Then
                _LoteRegistros_tri_W = TearOff.[LoteRegistros_tri]
            End If
            Return _LoteRegistros_tri_W
            End Get
        End Property

        Public ReadOnly Property [Obs_tri]() As AggregateParameter
            Get
            If _Obs_tri_W Is Nothing Then
                _Obs_tri_W = TearOff.[Obs_tri]
            End If
            Return _Obs_tri_W
            End Get
        End Property

        Public ReadOnly Property [CodPgto_tri]() As AggregateParameter
            Get
            If _CodPgto_tri_W Is Nothing Then
                _CodPgto_tri_W = TearOff.[CodPgto_tri]
            End If
            Return _CodPgto_tri_W
            End Get
        End Property

        Public ReadOnly Property [CodPgtoVariacao_tri]() As AggregateParameter
            Get
            If _CodPgtoVariacao_tri_W Is Nothing Then
                _CodPgtoVariacao_tri_W = TearOff.[CodPgtoVariacao_tri]
            End If
            Return _CodPgtoVariacao_tri_W
            End Get
        End Property

        Public ReadOnly Property [Status_tri]() As AggregateParameter
            Get
            If _Status_tri_W Is Nothing Then
                _Status_tri_W = TearOff.[Status_tri]
            End If
            Return _Status_tri_W
            End Get
        End Property

        Public ReadOnly Property [DataComp_tri]() As AggregateParameter
            Get
            If _DataComp_tri_W Is Nothing Then
                _DataComp_tri_W = TearOff.[DataComp_tri]
            End If
            Return _DataComp_tri_W
            End Get
        End Property

        Public ReadOnly Property [TipoIdent_tri]() As AggregateParameter
            Get
            If _TipoIdent_tri_W Is Nothing Then
                _TipoIdent_tri_W = TearOff.[TipoIdent_tri]
            End If
            Return _TipoIdent_tri_W
            End Get
        End Property

        Public ReadOnly Property [Ident_tri]() As AggregateParameter
            Get
            If _Ident_tri_W Is Nothing Then
                _Ident_tri_W = TearOff.[Ident_tri]
            End If
            Return _Ident_tri_W
            End Get
        End Property

        Public ReadOnly Property [ValJuro_tri]() As AggregateParameter
            Get
            If _ValJuro_tri_W Is Nothing Then
                _ValJuro_tri_W = TearOff.[ValJuro_tri]
            End If
            Return _ValJuro_tri_W
            End Get
        End Property

        Public ReadOnly Property [ValMulta_tri]() As AggregateParameter
            Get
            If _ValMulta_tri_W Is Nothing Then
                _ValMulta_tri_W = TearOff.[ValMulta_tri]
            End If
            Return _ValMulta_tri_W
            End Get
        End Property

        Public ReadOnly Property [ValCorrecao_tri]() As AggregateParameter
            Get
            If _ValCorrecao_tri_W Is Nothing Then
                _ValCorrecao_tri_W = TearOff.[ValCorrecao_tri]
            End If
            Return _ValCorrecao_tri_W
            End Get
        End Property

        Public ReadOnly Property [LacreParcela_tri]() As AggregateParameter
            Get
            If _LacreParcela_tri_W Is Nothing Then
                _LacreParcela_tri_W = TearOff.[LacreParcela_tri]
            End If
            Return _LacreParcela_tri_W
            End Get
        End Property

        Public ReadOnly Property [Referencia_tri]() As AggregateParameter
            Get
            If _Referencia_tri_W Is Nothing Then
                _Referencia_tri_W = TearOff.[Referencia_tri]
            End If
            Return _Referencia_tri_W
            End Get
        End Property

        Public ReadOnly Property [DataVenc_tri]() As AggregateParameter
            Get
            If _DataVenc_tri_W Is Nothing Then
                _DataVenc_tri_W = TearOff.[DataVenc_tri]
            End If
            Return _DataVenc_tri_W
            End Get
        End Property

        Public ReadOnly Property [TipoImposto_tri]() As AggregateParameter
            Get
            If _TipoImposto_tri_W Is Nothing Then
                _TipoImposto_tri_W = TearOff.[TipoImposto_tri]
            End If
            Return _TipoImposto_tri_W
            End Get
        End Property

        Public ReadOnly Property [CodPes_tri]() As AggregateParameter
            Get
            If _CodPes_tri_W Is Nothing Then
                _CodPes_tri_W = TearOff.[CodPes_tri]
            End If
            Return _CodPes_tri_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cache together with the query's aggregate list, which keeps the two in
        ''' step.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' Each cached aggregate parameter is cleared, so the next property read registers a new
        ' one.
        _Empresa_tri_W = Nothing
        _Num_tri_W = Nothing
        _Tipo_tri_W = Nothing
        _LoteRegistros_tri_W = Nothing
        _Obs_tri_W = Nothing
        _CodPgto_tri_W = Nothing
        _CodPgtoVariacao_tri_W = Nothing
        _Status_tri_W = Nothing
        _DataComp_tri_W = Nothing
        _TipoIdent_tri_W = Nothing
        _Ident_tri_W = Nothing
        _ValJuro_tri_W = Nothing
        _ValMulta_tri_W = Nothing
        _ValCorrecao_tri_W = Nothing
        _LacreParcela_tri_W = Nothing
        _Referencia_tri_W = Nothing
        _DataVenc_tri_W = Nothing
        _TipoImposto_tri_W = Nothing
        _CodPes_tri_W = Nothing
            ' FlushAggregateParameters empties the query's aggregate list, including parameters
            ' added only through TearOff.
            Me._entity.Query.FlushAggregateParameters()
        End Sub

		''' <summary>
		''' Creates a fresh aggregate parameter on every read, with no caching.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

 		Public Sub New(ByVal clause As AggregateClause)
  		Me._clause = clause
   End Sub

        Public ReadOnly Property [Empresa_tri]() As AggregateParameter
            Get
                ' Every read adds a new aggregate on the column. Unlike the where parameters,
                ' no QuerySource is passed.
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_tri, Parameters.Empresa_tri)
                ' AddAggregateParameter receives only the parameter. The aggregate therefore
                ' carries the column name and its Parameter but no table name.
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [Num_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Num_tri, Parameters.Num_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [Tipo_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_tri, Parameters.Tipo_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [LoteRegistros_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.LoteRegistros_tri, Parameters.LoteRegistros_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [Obs_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Obs_tri, Parameters.Obs_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [CodPgto_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodPgto_tri, Parameters.CodPgto_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [CodPgtoVariacao_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodPgtoVariacao_tri, Parameters.CodPgtoVariacao_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [Status_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Status_tri, Parameters.Status_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [DataComp_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataComp_tri, Parameters.DataComp_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [TipoIdent_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoIdent_tri, Parameters.TipoIdent_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [Ident_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Ident_tri, Parameters.Ident_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [ValJuro_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValJuro_tri, Parameters.ValJuro_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [ValMulta_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValMulta_tri, Parameters.ValMulta_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [ValCorrecao_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValCorrecao_tri, Parameters.ValCorrecao_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [LacreParcela_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.LacreParcela_tri, Parameters.LacreParcela_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [Referencia_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Referencia_tri, Parameters.Referencia_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [DataVenc_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataVenc_tri, Parameters.DataVenc_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [TipoImposto_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoImposto_tri, Parameters.TipoImposto_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        Public ReadOnly Property [CodPes_tri]() As AggregateParameter
            Get
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_tri, Parameters.CodPes_tri)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property


Private _clause as AggregateClause
End Class

        ''' <summary>
        ''' Supplies Query for the TearOff reads and for AggregateClauseReset.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _Empresa_tri_W As AggregateParameter = Nothing
        Private _Num_tri_W As AggregateParameter = Nothing
        Private _Tipo_tri_W As AggregateParameter = Nothing
        Private _LoteRegistros_tri_W As AggregateParameter = Nothing
        Private _Obs_tri_W As AggregateParameter = Nothing
        Private _CodPgto_tri_W As AggregateParameter = Nothing
        Private _CodPgtoVariacao_tri_W As AggregateParameter = Nothing
        Private _Status_tri_W As AggregateParameter = Nothing
        Private _DataComp_tri_W As AggregateParameter = Nothing
        Private _TipoIdent_tri_W As AggregateParameter = Nothing
        Private _Ident_tri_W As AggregateParameter = Nothing
        Private _ValJuro_tri_W As AggregateParameter = Nothing
        Private _ValMulta_tri_W As AggregateParameter = Nothing
        Private _ValCorrecao_tri_W As AggregateParameter = Nothing
        Private _LacreParcela_tri_W As AggregateParameter = Nothing
        Private _Referencia_tri_W As AggregateParameter = Nothing
        Private _DataVenc_tri_W As AggregateParameter = Nothing
        Private _TipoImposto_tri_W As AggregateParameter = Nothing
        Private _CodPes_tri_W As AggregateParameter = Nothing
    End Class

    <ComVisible(False)> Public Class JoinClause

        ''' <summary>
        ''' Every member goes through _joinparameter, so JParameter must not be Nothing.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter = Nothing
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                 ' The tear-off receives the JoinParameter itself, not this JoinClause. It works
                 ' on the same JoinConditions dictionary that AddJoinCondition and
                 ' ClearJoinConditions use.
                 _tearOff = new TearOffJoinParameter(Me._joinparameter)
	End If
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Adds a column of the joined table to the result through the wrapped JoinParameter.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub			

        ''' <summary>
        ''' This is Protected, so only derived join clauses can clear the conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary and the cached conditions are cleared together. Otherwise a property
            ' below could return a condition the JoinParameter no longer holds.
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_tri_J = Nothing
            Me._Num_tri_J = Nothing
            Me._Tipo_tri_J = Nothing
            Me._LoteRegistros_tri_J = Nothing
            Me._Obs_tri_J = Nothing
            Me._CodPgto_tri_J = Nothing
            Me._CodPgtoVariacao_tri_J = Nothing
            Me._Status_tri_J = Nothing
            Me._DataComp_tri_J = Nothing
            Me._TipoIdent_tri_J = Nothing
            Me._Ident_tri_J = Nothing
            Me._ValJuro_tri_J = Nothing
            Me._ValMulta_tri_J = Nothing
            Me._ValCorrecao_tri_J = Nothing
            Me._LacreParcela_tri_J = Nothing
            Me._Referencia_tri_J = Nothing
            Me._DataVenc_tri_J = Nothing
            Me._TipoImposto_tri_J = Nothing
            Me._CodPes_tri_J = Nothing
        End Sub

        ''' <summary>
        ''' Operand defaults to Equal when the caller omits it.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter as UAUADODB.Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
            Dim fromColumn As String
            If FromJoinClause Is Nothing Then
                ' Example: with FromJoinClause Nothing and Parameters.Num_tri, fromColumn is
                ' Num_tri. That is the same key TearOffJoinParameter uses, so both routes return
                ' one shared condition.
                fromColumn = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: with a FromJoinClause whose JoinedAlias is A and Parameters.Num_tri,
                ' fromColumn is [A].[Num_tri]. That key is distinct from the bare column name.
                fromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim jc As JoinCondition
            ' Conditions are keyed by that text, so asking twice for the same from-column
            ' returns the first condition and adds nothing.
            If Me._joinparameter.JoinConditions.ContainsKey( fromColumn ) Then
                jc = Me._joinparameter.JoinConditions(fromColumn)
            Else
                ' Unlike TearOffJoinParameter, this passes Nothing for both of the last two
                ' constructor arguments, so no table name is attached to a condition made here.
                jc = new JoinCondition(fromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition( jc )
            End If
            Return jc
        End Function

        Public ReadOnly Property [Empresa_tri]() As JoinCondition
            Get
                ' Cached per JoinClause instance. JoinsProxy.Item makes a new JoinClause on
                ' every call, but TearOff still finds the condition already stored in the
                ' JoinParameter under the column name.
                If _Empresa_tri_J Is Nothing Then
                    _Empresa_tri_J = TearOff.[Empresa_tri]
                End If
                Return _Empresa_tri_J
            End Get
        End Property

        Public ReadOnly Property [Num_tri]() As JoinCondition
            Get
                If _Num_tri_J Is Nothing Then
                    _Num_tri_J = TearOff.[Num_tri]
                End If
                Return _Num_tri_J
            End Get
        End Property

        Public ReadOnly Property [Tipo_tri]() As JoinCondition
            Get
                If _Tipo_tri_J Is Nothing Then
                    _Tipo_tri_J = TearOff.[Tipo_tri]
                End If
                Return _Tipo_tri_J
            End Get
        End Property

        Public ReadOnly Property [LoteRegistros_tri]() As JoinCondition
            Get
                If _LoteRegistros_tri_J Is Nothing Then
                    _LoteRegistros_tri_J = TearOff.[LoteRegistros_tri]
                End If
                Return _LoteRegistros_tri_J
            End Get
        End Property

        Public ReadOnly Property [Obs_tri]() As JoinCondition
            Get
                If _Obs_tri_J Is Nothing Then
                    _Obs_tri_J = TearOff.[Obs_tri]
                End If
                Return _Obs_tri_J
            End Get
        End Property

        Public ReadOnly Property [CodPgto_tri]() As JoinCondition
            Get
                If _CodPgto_tri_J Is Nothing Then
                    _CodPgto_tri_J = TearOff.[CodPgto_tri]
                End If
                Return _CodPgto_tri_J
            End Get
        End Property

        Public ReadOnly Property [CodPgtoVariacao_tri]() As JoinCondition
            Get
                If _CodPgtoVariacao_tri_J Is Nothing Then
                    _CodPgtoVariacao_tri_J = TearOff.[CodPgtoVariacao_tri]
                End If
                Return _CodPgtoVariacao_tri_J
            End Get
        End Property

        Public ReadOnly Property [Status_tri]() As JoinCondition
            Get
                If _Status_tri_J Is Nothing Then
                    _Status_tri_J = TearOff.[Status_tri]
                End If
                Return _Status_tri_J
            End Get
        End Property

        Public ReadOnly Property [DataComp_tri]() As JoinCondition
            Get
                If _DataComp_tri_J Is Nothing Then
                    _DataComp_tri_J = TearOff.[DataComp_tri]
                End If
                Return _DataComp_tri_J
            End Get
        End Property

        Public ReadOnly Property [TipoIdent_tri]() As JoinCondition
            Get
                If _TipoIdent_tri_J Is Nothing Then
                    _TipoIdent_tri_J = TearOff.[TipoIdent_tri]
                End If
                Return _TipoIdent_tri_J
            End Get
        End Property

        Public ReadOnly Property [Ident_tri]() As JoinCondition
            Get
                If _Ident_tri_J Is Nothing Then
                    _Ident_tri_J = TearOff.[Ident_tri]
                End If
                Return _Ident_tri_J
            End Get
        End Property

        Public ReadOnly Property [ValJuro_tri]() As JoinCondition
            Get
                If _ValJuro_tri_J Is Nothing Then
                    _ValJuro_tri_J = TearOff.[ValJuro_tri]
                End If
                Return _ValJuro_tri_J
            End Get
        End Property

        Public ReadOnly Property [ValMulta_tri]() As JoinCondition
            Get
                If _ValMulta_tri_J Is Nothing Then
                    _ValMulta_tri_J = TearOff.[ValMulta_tri]
                End If
                Return _ValMulta_tri_J
            End Get
        End Property

        Public ReadOnly Property [ValCorrecao_tri]() As JoinCondition
            Get
                If _ValCorrecao_tri_J Is Nothing Then
                    _ValCorrecao_tri_J = TearOff.[ValCorrecao_tri]
                End If
                Return _ValCorrecao_tri_J
            End Get
        End Property

        Public ReadOnly Property [LacreParcela_tri]() As JoinCondition
            Get
                If _LacreParcela_tri_J Is Nothing Then
                    _LacreParcela_tri_J = TearOff.[LacreParcela_tri]
                End If
                Return _LacreParcela_tri_J
            End Get
        End Property

        Public ReadOnly Property [Referencia_tri]() As JoinCondition
            Get
                If _Referencia_tri_J Is Nothing Then
                    _Referencia_tri_J = TearOff.[Referencia_tri]
                End If
                Return _Referencia_tri_J
            End Get
        End Property

        Public ReadOnly Property [DataVenc_tri]() As JoinCondition
            Get
                If _DataVenc_tri_J Is Nothing Then
                    _DataVenc_tri_J = TearOff.[DataVenc_tri]
                End If
                Return _DataVenc_tri_J
            End Get
        End Property

        Public ReadOnly Property [TipoImposto_tri]() As JoinCondition
            Get
                If _TipoImposto_tri_J Is Nothing Then
                    _TipoImposto_tri_J = TearOff.[TipoImposto_tri]
                End If
                Return _TipoImposto_tri_J
            End Get
        End Property

        Public ReadOnly Property [CodPes_tri]() As JoinCondition
            Get
                If _CodPes_tri_J Is Nothing Then
                    _CodPes_tri_J = TearOff.[CodPes_tri]
                End If
                Return _CodPes_tri_J
            End Get
        End Property


        ''' <summary>
        ''' Looks up or creates the condition for one column of this table in the wrapped
        ''' JoinParameter.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                ' The tear-off works directly on the JoinParameter passed in by JoinClause.
                Me._clause = clause
            End Sub

             Public ReadOnly Property [Empresa_tri]() As JoinCondition
                Get

             ' The key is the bare column name, so a join holds at most one condition per
             ' column of this table. The last constructor argument names this table.
             If Me._clause.JoinConditions.ContainsKey("Empresa_tri") Then
                 return Me._clause.JoinConditions("Empresa_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("Empresa_tri", Parameters.Empresa_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [Num_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("Num_tri") Then
                 return Me._clause.JoinConditions("Num_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("Num_tri", Parameters.Num_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [Tipo_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("Tipo_tri") Then
                 return Me._clause.JoinConditions("Tipo_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("Tipo_tri", Parameters.Tipo_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [LoteRegistros_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("LoteRegistros_tri") Then
                 return Me._clause.JoinConditions("LoteRegistros_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("LoteRegistros_tri", Parameters.LoteRegistros_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [Obs_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("Obs_tri") Then
                 return Me._clause.JoinConditions("Obs_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("Obs_tri", Parameters.Obs_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [CodPgto_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("CodPgto_tri") Then
                 return Me._clause.JoinConditions("CodPgto_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("CodPgto_tri", Parameters.CodPgto_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [CodPgtoVariacao_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("CodPgtoVariacao_tri") Then
                 return Me._clause.JoinConditions("CodPgtoVariacao_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("CodPgtoVariacao_tri", Parameters.CodPgtoVariacao_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [Status_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("Status_tri") Then
                 return Me._clause.JoinConditions("Status_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("Status_tri", Parameters.Status_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [DataComp_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("DataComp_tri") Then
                 return Me._clause.JoinConditions("DataComp_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("DataComp_tri", Parameters.DataComp_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [TipoIdent_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("TipoIdent_tri") Then
                 return Me._clause.JoinConditions("TipoIdent_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("TipoIdent_tri", Parameters.TipoIdent_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [Ident_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("Ident_tri") Then
                 return Me._clause.JoinConditions("Ident_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("Ident_tri", Parameters.Ident_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [ValJuro_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("ValJuro_tri") Then
                 return Me._clause.JoinConditions("ValJuro_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("ValJuro_tri", Parameters.ValJuro_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [ValMulta_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("ValMulta_tri") Then
                 return Me._clause.JoinConditions("ValMulta_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("ValMulta_tri", Parameters.ValMulta_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [ValCorrecao_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("ValCorrecao_tri") Then
                 return Me._clause.JoinConditions("ValCorrecao_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("ValCorrecao_tri", Parameters.ValCorrecao_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [LacreParcela_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("LacreParcela_tri") Then
                 return Me._clause.JoinConditions("LacreParcela_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("LacreParcela_tri", Parameters.LacreParcela_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [Referencia_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("Referencia_tri") Then
                 return Me._clause.JoinConditions("Referencia_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("Referencia_tri", Parameters.Referencia_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [DataVenc_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("DataVenc_tri") Then
                 return Me._clause.JoinConditions("DataVenc_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("DataVenc_tri", Parameters.DataVenc_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [TipoImposto_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("TipoImposto_tri") Then
                 return Me._clause.JoinConditions("TipoImposto_tri")
             Else
                 Dim condicao As JoinCondition = New JoinCondition("TipoImposto_tri", Parameters.TipoImposto_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

             Public ReadOnly Property [CodPes_tri]() As JoinCondition
                Get

             If Me._clause.JoinConditions.ContainsKey("CodPes_tri") Then
                 return Me._clause.JoinConditions("CodPes_tri")
             Else
                 ' Same lookup-or-create pattern as the other columns, keyed by CodPes_tri.
                 Dim condicao As JoinCondition = New JoinCondition("CodPes_tri", Parameters.CodPes_tri, "", WhereParameter.Operand.Equal, false, Nothing, "TributoIntegracao")
			me._clause.AddJoinCondition(condicao)
                 Return condicao	
             End If

                End Get
         End Property

	''' <summary>
	''' Set once in the constructor; every property looks up and adds conditions on this
	''' JoinParameter.
	''' </summary>
	Private _clause as JoinParameter
End Class

        ''' <summary>
        ''' Shared by TearOff, AddJoinCondition, the two result-column methods and
        ''' ClearJoinConditions.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Per-instance cache. A new JoinClause from JoinsProxy.Item starts with every slot set to
        ''' Nothing.
        ''' </summary>
        Private _Empresa_tri_J As JoinCondition = Nothing
        Private _Num_tri_J As JoinCondition = Nothing
        Private _Tipo_tri_J As JoinCondition = Nothing
        Private _LoteRegistros_tri_J As JoinCondition = Nothing
        Private _Obs_tri_J As JoinCondition = Nothing
        Private _CodPgto_tri_J As JoinCondition = Nothing
        Private _CodPgtoVariacao_tri_J As JoinCondition = Nothing
        Private _Status_tri_J As JoinCondition = Nothing
        Private _DataComp_tri_J As JoinCondition = Nothing
        Private _TipoIdent_tri_J As JoinCondition = Nothing
        Private _Ident_tri_J As JoinCondition = Nothing
        Private _ValJuro_tri_J As JoinCondition = Nothing
        Private _ValMulta_tri_J As JoinCondition = Nothing
        Private _ValCorrecao_tri_J As JoinCondition = Nothing
        Private _LacreParcela_tri_J As JoinCondition = Nothing
        Private _Referencia_tri_J As JoinCondition = Nothing
        Private _DataVenc_tri_J As JoinCondition = Nothing
        Private _TipoImposto_tri_J As JoinCondition = Nothing
        Private _CodPes_tri_J As JoinCondition = Nothing
    End Class

    ''' <summary>
    ''' The list of joins registered with Query by the Joins property.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter 
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Shadows the base Item. An unknown alias gives Nothing, and a known one is wrapped in
        ''' a new JoinClause on each call.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains and the base Item use the same alias, so the base Item is called only
                ' for an alias already present.
                If MyBase.Contains(JoinedAlias) Then
                    Dim jp As JoinParameter = MyBase.Item(JoinedAlias)
                    ' Each call wraps the same JoinParameter in a new JoinClause. Conditions added
                    ' through one wrapper are visible through the next.
                    Return new JoinClause( jp )
                End If
                ' Returning Nothing lets callers test for an unknown alias without handling an
                ' exception.
                Return Nothing
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Gives COM callers the column names. ColumnNames is ComVisible(False) and holds
    ''' constants, which COM cannot reach. These properties return the same strings and must
    ''' match ColumnNames entry for entry.
    ''' </summary>
    <ComClass()> Public Class TributoIntegracaoColumnNames

        ''' <summary>
        ''' A public parameterless constructor, which ComClass requires in order to expose the class
        ''' to COM.
        ''' </summary>
        Public Sub New()
        End Sub
                    
        Public readonly property Empresa_tri As String
            Get
                ' Each property returns the same literal that ColumnNames holds for the column.
                Return "Empresa_tri"
            End Get
        End Property
        
        Public readonly property Num_tri As String
            Get
                Return "Num_tri"
            End Get
        End Property
        
        Public readonly property Tipo_tri As String
            Get
                Return "Tipo_tri"
            End Get
        End Property
        
        Public readonly property LoteRegistros_tri As String
            Get
                Return "LoteRegistros_tri"
            End Get
        End Property
        
        Public readonly property Obs_tri As String
            Get
                Return "Obs_tri"
            End Get
        End Property
        
        Public readonly property CodPgto_tri As String
            Get
                Return "CodPgto_tri"
            End Get
        End Property
        
        Public readonly property CodPgtoVariacao_tri As String
            Get
                Return "CodPgtoVariacao_tri"
            End Get
        End Property
        
        Public readonly property Status_tri As String
            Get
                Return "Status_tri"
            End Get
        End Property
        
        Public readonly property DataComp_tri As String
            Get
                Return "DataComp_tri"
            End Get
        End Property
        
        Public readonly property TipoIdent_tri As String
            Get
                Return "TipoIdent_tri"
            End Get
        End Property
        
        Public readonly property Ident_tri As String
            Get
                Return "Ident_tri"
            End Get
        End Property
        
        Public readonly property ValJuro_tri As String
            Get
                Return "ValJuro_tri"
            End Get
        End Property
        
        Public readonly property ValMulta_tri As String
            Get
                Return "ValMulta_tri"
            End Get
        End Property
        
        Public readonly property ValCorrecao_tri As String
            Get
                Return "ValCorrecao_tri"
            End Get
        End Property
        
        Public readonly property LacreParcela_tri As String
            Get
                Return "LacreParcela_tri"
            End Get
        End Property
        
        Public readonly property Referencia_tri As String
            Get
                Return "Referencia_tri"
            End Get
        End Property
        
        Public readonly property DataVenc_tri As String
            Get
                Return "DataVenc_tri"
            End Get
        End Property
        
        Public readonly property TipoImposto_tri As String
            Get
                Return "TipoImposto_tri"
            End Get
        End Property
        
        Public readonly property CodPes_tri As String
            Get
                Return "CodPes_tri"
            End Get
        End Property

End Class

    ''' <summary>
    ''' Constant column names for .NET callers, used as the column argument of the where and
    ''' aggregate parameters above. They must match TributoIntegracaoColumnNames.
    ''' </summary>
    <ComVisible(False)>
    Public class ColumnNames
        
        ''' <summary>
        ''' Constants are copied into the calling code at compile time. A change here reaches code
        ''' in other assemblies only after those assemblies are rebuilt.
        ''' </summary>
        Public Const Empresa_tri as String = "Empresa_tri"
        Public Const Num_tri as String = "Num_tri"
        Public Const Tipo_tri as String = "Tipo_tri"
        Public Const LoteRegistros_tri as String = "LoteRegistros_tri"
        Public Const Obs_tri as String = "Obs_tri"
        Public Const CodPgto_tri as String = "CodPgto_tri"
        Public Const CodPgtoVariacao_tri as String = "CodPgtoVariacao_tri"
        Public Const Status_tri as String = "Status_tri"
        Public Const DataComp_tri as String = "DataComp_tri"
        Public Const TipoIdent_tri as String = "TipoIdent_tri"
        Public Const Ident_tri as String = "Ident_tri"
        Public Const ValJuro_tri as String = "ValJuro_tri"
        Public Const ValMulta_tri as String = "ValMulta_tri"
        Public Const ValCorrecao_tri as String = "ValCorrecao_tri"
        Public Const LacreParcela_tri as String = "LacreParcela_tri"
        Public Const Referencia_tri as String = "Referencia_tri"
        Public Const DataVenc_tri as String = "DataVenc_tri"
        Public Const TipoImposto_tri as String = "TipoImposto_tri"
        ''' <summary>
        ''' Last of the 19 names, matching the last parameter CreateParameters appends.
        ''' </summary>
        Public Const CodPes_tri as String = "CodPes_tri"

    End Class
    
End Class
