' Maps the Cidades table onto an entity that loads rows into a recordset, shows each column as a
' typed property and as a string property, and builds the INSERT, UPDATE and DELETE commands.
' Parameters builds a fresh ADO parameter per column, and CreateParameters appends them in a fixed
' order. GetInsertCommand turns that one order into both the column list and the placeholder list.
' WhereClause, AggregateClause and JoinClause register filters, aggregates and join conditions on
' the base Query, caching per-column objects until reset. The info-object methods validate first,
' then call the base class, and Delete also removes the row from the loaded recordset.
Option Strict On

Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Data-access base for the Cidades table. It holds typed and string accessors for every column,
''' builders for filters, aggregates and joins, and the INSERT, UPDATE and DELETE commands. It is
''' abstract, and the concrete Cidades class is created where a fresh instance is needed.
''' </summary>
Public MustInherit Class _Cidades
    Inherits SqlClientEntity

        ''' <summary>
        ''' QuerySource is the table name used in every SQL text built here. The join conditions
        ''' name "Cidades" directly, so a rename must change both.
        ''' </summary>
        Public Sub New() 
            ' LoadAll, LoadByPrimaryKey, GetInsertCommand, GetDeleteCommand and every
            ' WhereParameter registration read QuerySource, so it must be set here, before any of
            ' them can run.
            Me.QuerySource = "Cidades"
        End Sub

        ''' <summary>
        ''' Adds an empty row through the base class with no validation and no copied values. The
        ''' overload that takes a CidadesInfo validates first and fills the row from the info
        ''' object.
        ''' </summary>
        Public Overrides Sub AddNew()
            MyBase.AddNew()
        End Sub

        

        ''' <summary>
        ''' Loads every row with a plain text command and no parameters, and returns what
        ''' LoadFromSql returns.
        ''' </summary>
        Public Function LoadAll() As Boolean
    
            ' Nothing is passed because this SELECT has no placeholders and nothing needs binding.
            Dim parameters As ListDictionary = Nothing
            
            ' adCmdText tells ADO that the string is SQL text, not a table name or a stored
            ' procedure name. The whole table is read with no filter, so the row count equals the
            ' table's row count.
            Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

        End Function

        ''' <summary>
        ''' The parameter declarations come first, then "SELECT * FROM [Cidades] WHERE ". The key
        ''' condition from GetWherePrimaryKey is appended last. At the point it is joined into
        ''' strParam, where is still the empty string, so the WHERE keyword ends that text and the
        ''' condition follows in the final call. Only the Num_cid parameter is declared, so the key
        ''' condition may reference only that parameter.
        ''' </summary>
        Public Overridable Function LoadByPrimaryKey(ByVal Num_cid As Integer) As Boolean

            ' The dictionary carries the parameter objects and their values. The same instance
            ' goes to CriaDeclaracaoParametros for the declaration text and to LoadFromSql for
            ' execution.
            Dim parameters As ListDictionary = New ListDictionary()
            Dim where As String = ""
        
            ' The key is a Parameters.Num_cid object built on this read, and the value is the
            ' method argument. A call with 7 binds 7 to that parameter.
            parameters.Add(_Cidades.Parameters.Num_cid, Num_cid)

            ' The declaration text starts the batch, so every parameter used by the later
            ' condition is declared before the SELECT that refers to it.
            Dim strParam As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

            ' where is empty here; the primary-key condition is added after this line, in the
            ' LoadFromSql call.
            strParam += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where 

            where = MyBase.GetWherePrimaryKey()

            ' The declarations, the SELECT and the key condition go to the server as one text
            ' batch with the same dictionary that was used to build the declarations.
            Return MyBase.LoadFromSql(strParam + where, parameters, UAUADODB.CommandTypeEnum.adCmdText)

        End Function

''' <summary>
''' Created on first request and reused for the life of the entity.
''' </summary>
Private hp As CidadesColumnNames
''' <summary>
''' COM clients see instance members but not Const fields, so CidadesColumnNames repeats the names
''' of ColumnNames as properties. The two lists must be kept in step.
''' </summary>
Public Function ColumnNamesCOM() As CidadesColumnNames
' The first call creates the object, and each later call returns that same instance, so COM
' callers that compare references see one object per entity.
If (hp Is Nothing) Then
hp = New CidadesColumnNames()
End If
Return hp
End Function

        ''' <summary>
        ''' Typed access to the current row. For null handling, use s_Num_cid or IsColumnNull.
        ''' </summary>
        Public Overridable Property Num_cid As Integer
            Get
                ' Each typed property works the same way. The Field held in fields and the literal
                ' column name go to GetField, and its result goes to the base class's typed getter
                ' or setter. A column rename must change both the MyFields member and the string.
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_cid, "Num_cid"))
            End Get
            Set(ByVal Value As Integer)
                ' The setter passes an Integer straight through, so a null column cannot be
                ' written here. Use s_Num_cid with "" or SetColumnNull to store NULL.
                MyBase.SetInteger(MyBase.GetField(Me.fields.Num_cid, "Num_cid"), Value)
            End Set
        End Property
    
        ''' <summary>
        ''' The value travels through the command as the VarChar parameter of width 50 built by
        ''' Parameters.Desc_cid.
        ''' </summary>
        Public Overridable Property Desc_cid As String
            Get
                ' GetString reads the current row, so the value changes when the cursor moves
                ' through Item, Rewind or MoveNext.
                Return MyBase.GetString(MyBase.GetField(Me.fields.Desc_cid, "Desc_cid"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(Me.fields.Desc_cid, "Desc_cid"), Value)
            End Set
        End Property
    
        ''' <summary>
        ''' DescUF_cid is written through a VarChar parameter of width 5, the narrowest width among
        ''' these string columns.
        ''' </summary>
        Public Overridable Property DescUF_cid As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.DescUF_cid, "DescUF_cid"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(Me.fields.DescUF_cid, "DescUF_cid"), Value)
            End Set
        End Property
    
        ''' <summary>
        ''' CodIBGE_cid is bound as VarChar 18, the same width as CodDIMOB_Cid, CodMunicipio_cid and
        ''' CodSIAF_cid.
        ''' </summary>
        Public Overridable Property CodIBGE_cid As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.CodIBGE_cid, "CodIBGE_cid"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(Me.fields.CodIBGE_cid, "CodIBGE_cid"), Value)
            End Set
        End Property
    
        ''' <summary>
        ''' UsrCad_cid is bound as VarChar 8.
        ''' </summary>
        Public Overridable Property UsrCad_cid As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_cid, "UsrCad_cid"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_cid, "UsrCad_cid"), Value)
            End Set
        End Property
    
        ''' <summary>
        ''' The DateTime value pairs with the SqlDbType.DateTime parameter built in
        ''' Parameters.DataCad_cid. A null column must be read through s_DataCad_cid or
        ''' IsColumnNull.
        ''' </summary>
        Public Overridable Property DataCad_cid As DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_cid, "DataCad_cid"))
            End Get
            Set(ByVal Value As DateTime)
                MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_cid, "DataCad_cid"), Value)
            End Set
        End Property
    
        ''' <summary>
        ''' CodNacao_cid shares the VarChar width 5 with DescUF_cid.
        ''' </summary>
        Public Overridable Property CodNacao_cid As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.CodNacao_cid, "CodNacao_cid"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(Me.fields.CodNacao_cid, "CodNacao_cid"), Value)
            End Set
        End Property
    
        ''' <summary>
        ''' CodDIMOB_Cid keeps a capital C in "Cid". The string passed to GetField must be spelled
        ''' exactly as written here, because it differs from the other "_cid" names.
        ''' </summary>
        Public Overridable Property CodDIMOB_Cid As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.CodDIMOB_Cid, "CodDIMOB_Cid"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(Me.fields.CodDIMOB_Cid, "CodDIMOB_Cid"), Value)
            End Set
        End Property
    
        ''' <summary>
        ''' CodMunicipio_cid is bound as VarChar 18.
        ''' </summary>
        Public Overridable Property CodMunicipio_cid As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.CodMunicipio_cid, "CodMunicipio_cid"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(Me.fields.CodMunicipio_cid, "CodMunicipio_cid"), Value)
            End Set
        End Property
    
        ''' <summary>
        ''' The Boolean value pairs with the Bit parameter in Parameters.AtInat_cid, so True and
        ''' False are the only values this property can write.
        ''' </summary>
        Public Overridable Property AtInat_cid As Boolean
            Get
                Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AtInat_cid, "AtInat_cid"))
            End Get
            Set(ByVal Value As Boolean)
                MyBase.SetBoolean(MyBase.GetField(Me.fields.AtInat_cid, "AtInat_cid"), Value)
            End Set
        End Property
    
        ''' <summary>
        ''' CodSIAF_cid is bound as VarChar 18.
        ''' </summary>
        Public Overridable Property CodSIAF_cid As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.CodSIAF_cid, "CodSIAF_cid"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetString(MyBase.GetField(Me.fields.CodSIAF_cid, "CodSIAF_cid"), Value)
            End Set
        End Property
    
        ''' <summary>
        ''' CodigoDNE_cid is an Int column like Num_cid, but it is not part of the key and can be
        ''' null. Its string form is s_CodigoDNE_cid.
        ''' </summary>
        Public Overridable Property CodigoDNE_cid As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodigoDNE_cid, "CodigoDNE_cid"))
            End Get
            Set(ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(Me.fields.CodigoDNE_cid, "CodigoDNE_cid"), Value)
            End Set
        End Property
    
        ''' <summary>
        ''' Byte range 0 to 255, matching the TinyInt column.
        ''' </summary>
        Public Overridable Property AmbienteEmissaoNFSe_cid As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(Me.fields.AmbienteEmissaoNFSe_cid, "AmbienteEmissaoNFSe_cid"))
            End Get
            Set(ByVal Value As Byte)
                ' A Byte argument cannot leave 0 to 255, so an out-of-range number fails when the
                ' caller converts it to Byte, before this setter runs.
                MyBase.SetByte(MyBase.GetField(Me.fields.AmbienteEmissaoNFSe_cid, "AmbienteEmissaoNFSe_cid"), Value)
            End Set
        End Property
    
 

        ''' <summary>
        ''' The string accessors map between the empty string and database NULL in both directions.
        ''' Setting "" stores NULL rather than an empty value, and reading a NULL column returns "".
        ''' The two therefore cannot be told apart here, and a null check should use IsColumnNull.
        ''' </summary>
        Public Overridable Property s_Num_cid As String
            Get
                   ' The null test comes before conversion, so GetIntegerAsString is only called
                   ' for a column that holds a value.
                   If Me.IsColumnNull("Num_cid") Then
                        Return String.Empty
                   Else
                        ' The text comes from GetIntegerAsString. The setter below sends it back
                        ' through SetIntegerAsString, so one string accessor pair handles both
                        ' directions.
                        Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_cid, "Num_cid"))
                   End If
            End Get
            Set(ByVal Value As String)
                    ' Empty input becomes NULL; any other text goes through SetIntegerAsString
                    ' before being stored.
                    If String.Empty = value then
                        ' In Visual Basic, comparing a String with = treats Nothing as equal to
                        ' "", so assigning Nothing also reaches this branch and stores NULL.
                        Me.SetColumnNull("Num_cid")
                    Else
                        ' The converted value goes through the Overridable Num_cid property, not
                        ' straight to the field, so an override in a derived class also sees
                        ' string assignments.
                        Me.Num_cid = MyBase.SetIntegerAsString(value)
                    End If
            End Set
        End Property
    
        Public Overridable Property s_Desc_cid As String
            Get
                   If Me.IsColumnNull("Desc_cid") Then
                        Return String.Empty
                   Else
                        ' GetStringAsString is used even for a String column, so every string
                        ' accessor has the same shape whatever the column type is.
                        Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Desc_cid, "Desc_cid"))
                   End If
            End Get
            Set(ByVal Value As String)
                    ' Setting "" stores NULL, never an empty varchar.
                    If String.Empty = value then
                        Me.SetColumnNull("Desc_cid")
                    Else
                        ' Like every other s_ setter, this one assigns through the typed property,
                        ' here Desc_cid, after SetStringAsString.
                        Me.Desc_cid = MyBase.SetStringAsString(value)
                    End If
            End Set
        End Property
    
        Public Overridable Property s_DescUF_cid As String
            Get
                   If Me.IsColumnNull("DescUF_cid") Then
                        Return String.Empty
                   Else
                        ' Returns the stored text of DescUF_cid. A NULL column has already
                        ' returned "" above.
                        Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.DescUF_cid, "DescUF_cid"))
                   End If
            End Get
            Set(ByVal Value As String)
                    If String.Empty = value then
                        Me.SetColumnNull("DescUF_cid")
                    Else
                        ' Non-empty text is stored through DescUF_cid, so it is written with the
                        ' VarChar 5 parameter.
                        Me.DescUF_cid = MyBase.SetStringAsString(value)
                    End If
            End Set
        End Property
    
        Public Overridable Property s_CodIBGE_cid As String
            Get
                   If Me.IsColumnNull("CodIBGE_cid") Then
                        Return String.Empty
                   Else
                        ' A NULL CodIBGE_cid and a stored value of "" both read as "" here.
                        Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodIBGE_cid, "CodIBGE_cid"))
                   End If
            End Get
            Set(ByVal Value As String)
                    If String.Empty = value then
                        Me.SetColumnNull("CodIBGE_cid")
                    Else
                        ' Any non-empty text is kept as text; SetStringAsString takes it before
                        ' the typed CodIBGE_cid property stores it.
                        Me.CodIBGE_cid = MyBase.SetStringAsString(value)
                    End If
            End Set
        End Property
    
        Public Overridable Property s_UsrCad_cid As String
            Get
                   If Me.IsColumnNull("UsrCad_cid") Then
                        Return String.Empty
                   Else
                        ' Returns UsrCad_cid as text, or "" when the column is NULL.
                        Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_cid, "UsrCad_cid"))
                   End If
            End Get
            Set(ByVal Value As String)
                    If String.Empty = value then
                        Me.SetColumnNull("UsrCad_cid")
                    Else
                        Me.UsrCad_cid = MyBase.SetStringAsString(value)
                    End If
            End Set
        End Property
    
        ''' <summary>
        ''' A non-empty value must be accepted by SetDateTimeAsString before it reaches DataCad_cid.
        ''' </summary>
        Public Overridable Property s_DataCad_cid As String
            Get
                   If Me.IsColumnNull("DataCad_cid") Then
                        Return String.Empty
                   Else
                        ' GetDateTimeAsString decides the text form of the date. Code that parses
                        ' this string back should use s_DataCad_cid's setter, so the same helper
                        ' pair is used both ways.
                        Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_cid, "DataCad_cid"))
                   End If
            End Get
            Set(ByVal Value As String)
                    If String.Empty = value then
                        Me.SetColumnNull("DataCad_cid")
                    Else
                        ' The DateTime returned by SetDateTimeAsString is stored through
                        ' DataCad_cid, so a derived override of that property applies here too.
                        Me.DataCad_cid = MyBase.SetDateTimeAsString(value)
                    End If
            End Set
        End Property
    
        Public Overridable Property s_CodNacao_cid As String
            Get
                   If Me.IsColumnNull("CodNacao_cid") Then
                        Return String.Empty
                   Else
                        ' The same empty-for-NULL rule applies to CodNacao_cid.
                        Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodNacao_cid, "CodNacao_cid"))
                   End If
            End Get
            Set(ByVal Value As String)
                    If String.Empty = value then
                        Me.SetColumnNull("CodNacao_cid")
                    Else
                        Me.CodNacao_cid = MyBase.SetStringAsString(value)
                    End If
            End Set
        End Property
    
        Public Overridable Property s_CodDIMOB_Cid As String
            Get
                   If Me.IsColumnNull("CodDIMOB_Cid") Then
                        Return String.Empty
                   Else
                        ' The column name here keeps the capital C of CodDIMOB_Cid, as in
                        ' IsColumnNull above.
                        Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodDIMOB_Cid, "CodDIMOB_Cid"))
                   End If
            End Get
            Set(ByVal Value As String)
                    If String.Empty = value then
                        Me.SetColumnNull("CodDIMOB_Cid")
                    Else
                        Me.CodDIMOB_Cid = MyBase.SetStringAsString(value)
                    End If
            End Set
        End Property
    
        Public Overridable Property s_CodMunicipio_cid As String
            Get
                   If Me.IsColumnNull("CodMunicipio_cid") Then
                        Return String.Empty
                   Else
                        ' CodMunicipio_cid follows the same NULL-to-"" rule as the other string
                        ' columns.
                        Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodMunicipio_cid, "CodMunicipio_cid"))
                   End If
            End Get
            Set(ByVal Value As String)
                    If String.Empty = value then
                        Me.SetColumnNull("CodMunicipio_cid")
                    Else
                        Me.CodMunicipio_cid = MyBase.SetStringAsString(value)
                    End If
            End Set
        End Property
    
        ''' <summary>
        ''' A non-empty value must be accepted by SetBooleanAsString to reach the Bit column.
        ''' </summary>
        Public Overridable Property s_AtInat_cid As String
            Get
                   If Me.IsColumnNull("AtInat_cid") Then
                        Return String.Empty
                   Else
                        ' GetBooleanAsString turns the Bit value into text. A NULL Bit reads as
                        ' "", so callers can tell NULL apart from both Boolean values.
                        Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.AtInat_cid, "AtInat_cid"))
                   End If
            End Get
            Set(ByVal Value As String)
                    If String.Empty = value then
                        Me.SetColumnNull("AtInat_cid")
                    Else
                        ' The Boolean from SetBooleanAsString goes through AtInat_cid. "" never
                        ' reaches this line, because it is stored as NULL above.
                        Me.AtInat_cid = MyBase.SetBooleanAsString(value)
                    End If
            End Set
        End Property
    
        Public Overridable Property s_CodSIAF_cid As String
            Get
                   If Me.IsColumnNull("CodSIAF_cid") Then
                        Return String.Empty
                   Else
                        ' Returns CodSIAF_cid as text, or "" for NULL.
                        Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodSIAF_cid, "CodSIAF_cid"))
                   End If
            End Get
            Set(ByVal Value As String)
                    If String.Empty = value then
                        Me.SetColumnNull("CodSIAF_cid")
                    Else
                        Me.CodSIAF_cid = MyBase.SetStringAsString(value)
                    End If
            End Set
        End Property
    
        Public Overridable Property s_CodigoDNE_cid As String
            Get
                   If Me.IsColumnNull("CodigoDNE_cid") Then
                        Return String.Empty
                   Else
                        ' CodigoDNE_cid uses the same Integer helpers as s_Num_cid.
                        Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodigoDNE_cid, "CodigoDNE_cid"))
                   End If
            End Get
            Set(ByVal Value As String)
                    If String.Empty = value then
                        Me.SetColumnNull("CodigoDNE_cid")
                    Else
                        ' SetIntegerAsString does the conversion, and its Integer goes through
                        ' CodigoDNE_cid.
                        Me.CodigoDNE_cid = MyBase.SetIntegerAsString(value)
                    End If
            End Set
        End Property
    
        ''' <summary>
        ''' A non-empty value must convert to a Byte, the range of the TinyInt column, 0 to 255.
        ''' </summary>
        Public Overridable Property s_AmbienteEmissaoNFSe_cid As String
            Get
                   If Me.IsColumnNull("AmbienteEmissaoNFSe_cid") Then
                        Return String.Empty
                   Else
                        ' GetByteAsString gives the text of the TinyInt value, or "" was already
                        ' returned above for NULL.
                        Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AmbienteEmissaoNFSe_cid, "AmbienteEmissaoNFSe_cid"))
                   End If
            End Get
            Set(ByVal Value As String)
                    If String.Empty = value then
                        Me.SetColumnNull("AmbienteEmissaoNFSe_cid")
                    Else
                        ' The Byte from SetByteAsString is stored through the Byte property, so
                        ' the stored value stays within 0 to 255.
                        Me.AmbienteEmissaoNFSe_cid = MyBase.SetByteAsString(value)
                    End If
            End Set
        End Property


#Region"Class WhereClause"
    

        ''' <summary>
        ''' Builds WHERE filters for this entity. A TearOff property adds a new WhereParameter to
        ''' the query on every read. A named property adds one on first read and then returns the
        ''' cached parameter, so reading it twice does not add the filter twice.
        ''' </summary>
        <ComVisible(False)> _
        Public class WhereClause
       
            ''' <summary>
            ''' The entity is kept so that each filter can reach its Query and its QuerySource. The
            ''' clause never creates a query of its own.
            ''' </summary>
            Public Sub New(ByVal entity as BusinessEntity)
                Me._entity = entity
            End Sub
        
            ''' <summary>
            ''' One TearOffWhereParameter per clause is enough because it holds no per-column state.
            ''' Its properties build a new filter on every read.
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
    
            <ComVisible(False)> _
            Public class TearOffWhereParameter

                ''' <summary>
                ''' The tear-off keeps the clause so it can reach the clause's private _entity,
                ''' which is visible to a nested class.
                ''' </summary>
                Public Sub New(ByVal clause As WhereClause)
                    Me._clause = clause
                End Sub
        
                ''' <summary>
                ''' Every read registers another equality filter on Num_cid; keep the returned
                ''' object when you need it more than once.
                ''' </summary>
                Public ReadOnly Property Num_cid() As WhereParameter
                    Get
                        ' The ADO parameter comes from Parameters.Num_cid, which builds a new
                        ' object, so no two filters share one. Equal is the operand used for every
                        ' filter built here.
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cid, Parameters.Num_cid, WhereParameter.Operand.Equal)
                        ' AddWhereParemeter is spelled as the base Query declares it. QuerySource
                        ' goes with the filter, so the filter is registered against this entity's
                        ' table.
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        ' WhereParameter is a reference type (the clause tests it with Is
                        ' Nothing), so the returned object is the one the query now holds.
                        Return where
                    End Get
                End Property


                Public ReadOnly Property Desc_cid() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_cid, Parameters.Desc_cid, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property


                Public ReadOnly Property DescUF_cid() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.DescUF_cid, Parameters.DescUF_cid, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property


                Public ReadOnly Property CodIBGE_cid() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIBGE_cid, Parameters.CodIBGE_cid, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property


                Public ReadOnly Property UsrCad_cid() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cid, Parameters.UsrCad_cid, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property


                Public ReadOnly Property DataCad_cid() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cid, Parameters.DataCad_cid, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property


                Public ReadOnly Property CodNacao_cid() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.CodNacao_cid, Parameters.CodNacao_cid, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property


                Public ReadOnly Property CodDIMOB_Cid() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDIMOB_Cid, Parameters.CodDIMOB_Cid, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property


                Public ReadOnly Property CodMunicipio_cid() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMunicipio_cid, Parameters.CodMunicipio_cid, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property


                Public ReadOnly Property AtInat_cid() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_cid, Parameters.AtInat_cid, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property


                Public ReadOnly Property CodSIAF_cid() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.CodSIAF_cid, Parameters.CodSIAF_cid, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property


                Public ReadOnly Property CodigoDNE_cid() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoDNE_cid, Parameters.CodigoDNE_cid, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property


                Public ReadOnly Property AmbienteEmissaoNFSe_cid() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.AmbienteEmissaoNFSe_cid, Parameters.AmbienteEmissaoNFSe_cid, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property


                Private _clause as WhereClause
            End Class
            
            ''' <summary>
            ''' Cached so that repeated reads refer to one filter. Use TearOff.Num_cid to get a
            ''' second, independent filter on the same column.
            ''' </summary>
            Public ReadOnly Property Num_cid() As WhereParameter
                Get
                    If _Num_cid_W Is Nothing Then
                        ' The first read goes through TearOff, so each named property registers
                        ' its column once until WhereClauseReset clears the cache.
                        _Num_cid_W = TearOff.Num_cid
                    End If
                    Return _Num_cid_W
                End Get
            End Property


            Public ReadOnly Property Desc_cid() As WhereParameter
                Get
                    If _Desc_cid_W Is Nothing Then
                        _Desc_cid_W = TearOff.Desc_cid
                    End If
                    Return _Desc_cid_W
                End Get
            End Property


            Public ReadOnly Property DescUF_cid() As WhereParameter
                Get
                    If _DescUF_cid_W Is Nothing Then
                        _DescUF_cid_W = TearOff.DescUF_cid
                    End If
                    Return _DescUF_cid_W
                End Get
            End Property


            Public ReadOnly Property CodIBGE_cid() As WhereParameter
                Get
                    If _CodIBGE_cid_W Is Nothing Then
                        _CodIBGE_cid_W = TearOff.CodIBGE_cid
                    End If
                    Return _CodIBGE_cid_W
                End Get
            End Property


            Public ReadOnly Property UsrCad_cid() As WhereParameter
                Get
                    If _UsrCad_cid_W Is Nothing Then
                        _UsrCad_cid_W = TearOff.UsrCad_cid
                    End If
                    Return _UsrCad_cid_W
                End Get
            End Property


            Public ReadOnly Property DataCad_cid() As WhereParameter
                Get
                    If _DataCad_cid_W Is Nothing Then
                        _DataCad_cid_W = TearOff.DataCad_cid
                    End If
                    Return _DataCad_cid_W
                End Get
            End Property


            Public ReadOnly Property CodNacao_cid() As WhereParameter
                Get
                    If _CodNacao_cid_W Is Nothing Then
                        _CodNacao_cid_W = TearOff.CodNacao_cid
                    End If
                    Return _CodNacao_cid_W
                End Get
            End Property


            Public ReadOnly Property CodDIMOB_Cid() As WhereParameter
                Get
                    If _CodDIMOB_Cid_W Is Nothing Then
                        _CodDIMOB_Cid_W = TearOff.CodDIMOB_Cid
                    End If
                    Return _CodDIMOB_Cid_W
                End Get
            End Property


            Public ReadOnly Property CodMunicipio_cid() As WhereParameter
                Get
                    If _CodMunicipio_cid_W Is Nothing Then
                        _CodMunicipio_cid_W = TearOff.CodMunicipio_cid
                    End If
                    Return _CodMunicipio_cid_W
                End Get
            End Property


            Public ReadOnly Property AtInat_cid() As WhereParameter
                Get
                    If _AtInat_cid_W Is Nothing Then
                        _AtInat_cid_W = TearOff.AtInat_cid
                    End If
                    Return _AtInat_cid_W
                End Get
            End Property


            Public ReadOnly Property CodSIAF_cid() As WhereParameter
                Get
                    If _CodSIAF_cid_W Is Nothing Then
                        _CodSIAF_cid_W = TearOff.CodSIAF_cid
                    End If
                    Return _CodSIAF_cid_W
                End Get
            End Property


            Public ReadOnly Property CodigoDNE_cid() As WhereParameter
                Get
                    If _CodigoDNE_cid_W Is Nothing Then
                        _CodigoDNE_cid_W = TearOff.CodigoDNE_cid
                    End If
                    Return _CodigoDNE_cid_W
                End Get
            End Property


            Public ReadOnly Property AmbienteEmissaoNFSe_cid() As WhereParameter
                Get
                    If _AmbienteEmissaoNFSe_cid_W Is Nothing Then
                        _AmbienteEmissaoNFSe_cid_W = TearOff.AmbienteEmissaoNFSe_cid
                    End If
                    Return _AmbienteEmissaoNFSe_cid_W
                End Get
            End Property


            ''' <summary>
            ''' Nothing means no filter is cached for Num_cid yet. The next read of the Num_cid
            ''' property then registers one.
            ''' </summary>
            Private _Num_cid_W As WhereParameter = Nothing
            Private _Desc_cid_W As WhereParameter = Nothing
            Private _DescUF_cid_W As WhereParameter = Nothing
            Private _CodIBGE_cid_W As WhereParameter = Nothing
            Private _UsrCad_cid_W As WhereParameter = Nothing
            Private _DataCad_cid_W As WhereParameter = Nothing
            Private _CodNacao_cid_W As WhereParameter = Nothing
            Private _CodDIMOB_Cid_W As WhereParameter = Nothing
            Private _CodMunicipio_cid_W As WhereParameter = Nothing
            Private _AtInat_cid_W As WhereParameter = Nothing
            Private _CodSIAF_cid_W As WhereParameter = Nothing
            Private _CodigoDNE_cid_W As WhereParameter = Nothing
            Private _AmbienteEmissaoNFSe_cid_W As WhereParameter = Nothing

            ''' <summary>
            ''' Both steps are needed. Clearing only the cache would leave the old filters in the
            ''' query. Flushing only the query would leave the cached parameters unregistered, so
            ''' later reads would change filters the query no longer holds.
            ''' </summary>
            Public Sub WhereClauseReset()

            ' Each of the thirteen cache fields is set back to Nothing, one per column, matching
            ' the thirteen named properties above.
            _Num_cid_W = Nothing
            _Desc_cid_W = Nothing
            _DescUF_cid_W = Nothing
            _CodIBGE_cid_W = Nothing
            _UsrCad_cid_W = Nothing
            _DataCad_cid_W = Nothing
            _CodNacao_cid_W = Nothing
            _CodDIMOB_Cid_W = Nothing
            _CodMunicipio_cid_W = Nothing
            _AtInat_cid_W = Nothing
            _CodSIAF_cid_W = Nothing
            _CodigoDNE_cid_W = Nothing
            _AmbienteEmissaoNFSe_cid_W = Nothing
                ' This call runs after the cache is cleared. Filters added through TearOff were
                ' never cached, so this flush is the only step here that reaches them.
                Me._entity.Query.FlushWhereParameters()

            End Sub
        
            Private _entity As BusinessEntity
        End Class

        ''' <summary>
        ''' One WhereClause per entity, created on first use. Its cached filters live as long as
        ''' this entity or until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Where() As WhereClause
            Get
                ' The clause is created lazily and then kept, so filters cached in it stay for as
                ' long as this entity holds the clause.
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
        ''' Same pattern as WhereClause, for aggregate columns. TearOff reads add a new
        ''' AggregateParameter each time, and named properties add one once and cache it.
        ''' </summary>
        <ComVisible(False)> _
        Public class AggregateClause
        
            ''' <summary>
            ''' Like WhereClause, the aggregate clause keeps only the entity and reaches the query
            ''' through it.
            ''' </summary>
            Public Sub New(ByVal entity As BusinessEntity)
                Me._entity = entity
            End Sub
    
            ''' <summary>
            ''' A single tear-off object serves every read; it holds only a reference back to this
            ''' clause.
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
            
            <ComVisible(False)> _
            Public class TearOffAggregateParameter

                Public Sub New(ByVal clause As AggregateClause)
                    Me._clause = clause
                End Sub
            
		        Public ReadOnly Property Num_cid() As AggregateParameter
			        Get
				        ' AggregateParameter takes the column name and an ADO parameter but no
				        ' operand, unlike WhereParameter.
				        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cid, Parameters.Num_cid)
				        ' AddAggregateParameter receives no table name, unlike AddWhereParemeter,
				        ' so only the parameter itself is registered.
				        Me._clause._entity.Query.AddAggregateParameter(where)
				        Return where
			        End Get
		        End Property


		        Public ReadOnly Property Desc_cid() As AggregateParameter
			        Get
				        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_cid, Parameters.Desc_cid)
				        Me._clause._entity.Query.AddAggregateParameter(where)
				        Return where
			        End Get
		        End Property


		        Public ReadOnly Property DescUF_cid() As AggregateParameter
			        Get
				        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescUF_cid, Parameters.DescUF_cid)
				        Me._clause._entity.Query.AddAggregateParameter(where)
				        Return where
			        End Get
		        End Property


		        Public ReadOnly Property CodIBGE_cid() As AggregateParameter
			        Get
				        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIBGE_cid, Parameters.CodIBGE_cid)
				        Me._clause._entity.Query.AddAggregateParameter(where)
				        Return where
			        End Get
		        End Property


		        Public ReadOnly Property UsrCad_cid() As AggregateParameter
			        Get
				        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cid, Parameters.UsrCad_cid)
				        Me._clause._entity.Query.AddAggregateParameter(where)
				        Return where
			        End Get
		        End Property


		        Public ReadOnly Property DataCad_cid() As AggregateParameter
			        Get
				        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cid, Parameters.DataCad_cid)
				        Me._clause._entity.Query.AddAggregateParameter(where)
				        Return where
			        End Get
		        End Property


		        Public ReadOnly Property CodNacao_cid() As AggregateParameter
			        Get
				        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodNacao_cid, Parameters.CodNacao_cid)
				        Me._clause._entity.Query.AddAggregateParameter(where)
				        Return where
			        End Get
		        End Property


		        Public ReadOnly Property CodDIMOB_Cid() As AggregateParameter
			        Get
				        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDIMOB_Cid, Parameters.CodDIMOB_Cid)
				        Me._clause._entity.Query.AddAggregateParameter(where)
				        Return where
			        End Get
		        End Property


		        Public ReadOnly Property CodMunicipio_cid() As AggregateParameter
			        Get
				        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMunicipio_cid, Parameters.CodMunicipio_cid)
				        Me._clause._entity.Query.AddAggregateParameter(where)
				        Return where
			        End Get
		        End Property


		        Public ReadOnly Property AtInat_cid() As AggregateParameter
			        Get
				        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_cid, Parameters.AtInat_cid)
				        Me._clause._entity.Query.AddAggregateParameter(where)
				        Return where
			        End Get
		        End Property


		        Public ReadOnly Property CodSIAF_cid() As AggregateParameter
			        Get
				        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodSIAF_cid, Parameters.CodSIAF_cid)
				        Me._clause._entity.Query.AddAggregateParameter(where)
				        Return where
			        End Get
		        End Property


		        Public ReadOnly Property CodigoDNE_cid() As AggregateParameter
			        Get
				        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoDNE_cid, Parameters.CodigoDNE_cid)
				        Me._clause._entity.Query.AddAggregateParameter(where)
				        Return where
			        End Get
		        End Property


		        Public ReadOnly Property AmbienteEmissaoNFSe_cid() As AggregateParameter
			        Get
				        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AmbienteEmissaoNFSe_cid, Parameters.AmbienteEmissaoNFSe_cid)
				        Me._clause._entity.Query.AddAggregateParameter(where)
				        Return where
			        End Get
		        End Property


                Private _clause as AggregateClause
            End Class
            
		    Public ReadOnly Property Num_cid() As AggregateParameter
			    Get
				    If _Num_cid_W Is Nothing Then
					    ' The first read registers the aggregate through TearOff; later reads
					    ' return the cached object until AggregateClauseReset.
					    _Num_cid_W = TearOff.Num_cid
				    End If
				    Return _Num_cid_W
			    End Get
		    End Property

		    Public ReadOnly Property Desc_cid() As AggregateParameter
			    Get
				    If _Desc_cid_W Is Nothing Then
					    _Desc_cid_W = TearOff.Desc_cid
				    End If
				    Return _Desc_cid_W
			    End Get
		    End Property

		    Public ReadOnly Property DescUF_cid() As AggregateParameter
			    Get
				    If _DescUF_cid_W Is Nothing Then
					    _DescUF_cid_W = TearOff.DescUF_cid
				    End If
				    Return _DescUF_cid_W
			    End Get
		    End Property

		    Public ReadOnly Property CodIBGE_cid() As AggregateParameter
			    Get
				    If _CodIBGE_cid_W Is Nothing Then
					    _CodIBGE_cid_W = TearOff.CodIBGE_cid
				    End If
				    Return _CodIBGE_cid_W
			    End Get
		    End Property

		    Public ReadOnly Property UsrCad_cid() As AggregateParameter
			    Get
				    If _UsrCad_cid_W Is Nothing Then
					    _UsrCad_cid_W = TearOff.UsrCad_cid
				    End If
				    Return _UsrCad_cid_W
			    End Get
		    End Property

		    Public ReadOnly Property DataCad_cid() As AggregateParameter
			    Get
				    If _DataCad_cid_W Is Nothing Then
					    _DataCad_cid_W = TearOff.DataCad_cid
				    End If
				    Return _DataCad_cid_W
			    End Get
		    End Property

		    Public ReadOnly Property CodNacao_cid() As AggregateParameter
			    Get
				    If _CodNacao_cid_W Is Nothing Then
					    _CodNacao_cid_W = TearOff.CodNacao_cid
				    End If
				    Return _CodNacao_cid_W
			    End Get
		    End Property

		    Public ReadOnly Property CodDIMOB_Cid() As AggregateParameter
			    Get
				    If _CodDIMOB_Cid_W Is Nothing Then
					    _CodDIMOB_Cid_W = TearOff.CodDIMOB_Cid
				    End If
				    Return _CodDIMOB_Cid_W
			    End Get
		    End Property

		    Public ReadOnly Property CodMunicipio_cid() As AggregateParameter
			    Get
				    If _CodMunicipio_cid_W Is Nothing Then
					    _CodMunicipio_cid_W = TearOff.CodMunicipio_cid
				    End If
				    Return _CodMunicipio_cid_W
			    End Get
		    End Property

		    Public ReadOnly Property AtInat_cid() As AggregateParameter
			    Get
				    If _AtInat_cid_W Is Nothing Then
					    _AtInat_cid_W = TearOff.AtInat_cid
				    End If
				    Return _AtInat_cid_W
			    End Get
		    End Property

		    Public ReadOnly Property CodSIAF_cid() As AggregateParameter
			    Get
				    If _CodSIAF_cid_W Is Nothing Then
					    _CodSIAF_cid_W = TearOff.CodSIAF_cid
				    End If
				    Return _CodSIAF_cid_W
			    End Get
		    End Property

		    Public ReadOnly Property CodigoDNE_cid() As AggregateParameter
			    Get
				    If _CodigoDNE_cid_W Is Nothing Then
					    _CodigoDNE_cid_W = TearOff.CodigoDNE_cid
				    End If
				    Return _CodigoDNE_cid_W
			    End Get
		    End Property

		    Public ReadOnly Property AmbienteEmissaoNFSe_cid() As AggregateParameter
			    Get
				    If _AmbienteEmissaoNFSe_cid_W Is Nothing Then
					    _AmbienteEmissaoNFSe_cid_W = TearOff.AmbienteEmissaoNFSe_cid
				    End If
				    Return _AmbienteEmissaoNFSe_cid_W
			    End Get
		    End Property

            ''' <summary>
            ''' Nothing means no aggregate is cached for Num_cid yet.
            ''' </summary>
            Private _Num_cid_W As AggregateParameter = Nothing
            Private _Desc_cid_W As AggregateParameter = Nothing
            Private _DescUF_cid_W As AggregateParameter = Nothing
            Private _CodIBGE_cid_W As AggregateParameter = Nothing
            Private _UsrCad_cid_W As AggregateParameter = Nothing
            Private _DataCad_cid_W As AggregateParameter = Nothing
            Private _CodNacao_cid_W As AggregateParameter = Nothing
            Private _CodDIMOB_Cid_W As AggregateParameter = Nothing
            Private _CodMunicipio_cid_W As AggregateParameter = Nothing
            Private _AtInat_cid_W As AggregateParameter = Nothing
            Private _CodSIAF_cid_W As AggregateParameter = Nothing
            Private _CodigoDNE_cid_W As AggregateParameter = Nothing
            Private _AmbienteEmissaoNFSe_cid_W As AggregateParameter = Nothing

            ''' <summary>
            ''' Clears the cached parameters and flushes them from the query together, for the same
            ''' reason as WhereClauseReset.
            ''' </summary>
            Public Sub AggregateClauseReset()

		    _Num_cid_W = Nothing
		    _Desc_cid_W = Nothing
		    _DescUF_cid_W = Nothing
		    _CodIBGE_cid_W = Nothing
		    _UsrCad_cid_W = Nothing
		    _DataCad_cid_W = Nothing
		    _CodNacao_cid_W = Nothing
		    _CodDIMOB_Cid_W = Nothing
		    _CodMunicipio_cid_W = Nothing
		    _AtInat_cid_W = Nothing
		    _CodSIAF_cid_W = Nothing
		    _CodigoDNE_cid_W = Nothing
		    _AmbienteEmissaoNFSe_cid_W = Nothing
                ' The aggregate list in the query is flushed after the cache fields are cleared,
                ' so aggregates added through TearOff are removed too.
                Me._entity.Query.FlushAggregateParameters()

            End Sub
        
            Private _entity As BusinessEntity
        End Class
    
        ''' <summary>
        ''' One AggregateClause per entity, created on first use.
        ''' </summary>
        Public ReadOnly Property Aggregate() As AggregateClause
            Get
                ' Created on the first read and kept, in the same way as the Where property.
                If _aggregateClause Is Nothing Then
                    _aggregateClause = New AggregateClause(Me)
                End If
    
                Return _aggregateClause
            End Get
        End Property
    
        Private _aggregateClause As AggregateClause = Nothing
        #End Region  	

        ''' <summary>
        ''' Builds a positional INSERT over every column from CreateParameters. Each parameter name,
        ''' minus its leading "@", becomes a bracketed column name, and each value becomes a "?"
        ''' placeholder. ADO binds "?" placeholders by position, so the column list and the
        ''' parameter list come from the same loop and cannot drift apart.
        ''' </summary>
        Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    
            ' CommandClass is the creatable class behind the ADO Command interface.
            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass() 
    
            Dim strInsertFields As StringBuilder = New StringBuilder
            Dim strInsertValues As StringBuilder = New StringBuilder
    
            ' Text mode lets the positional "?" placeholders built below be sent as plain SQL.
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
            ' CreateParameters must run before the loop, because the loop reads cmd.Parameters to
            ' build both lists.
            Me.CreateParameters(cmd)
        
            For Each p As UAUADODB.Parameter In cmd.Parameters
            
                strInsertFields.Append("[")
                ' Replace removes every "@", and each name here has only its leading one, so
                ' "@DescUF_cid" becomes the column name DescUF_cid.
                strInsertFields.Append(p.Name.Replace("@", ""))
                strInsertFields.Append("],")
                ' One "?" per parameter keeps the value count equal to the column count.
                strInsertValues.Append("?,")
            Next
                
            ' ToString(0, Length - 1) drops the trailing comma from each list. With two parameters
            ' this gives "[Num_cid],[Desc_cid]" and "?,?". The trim assumes at least one parameter
            ' was appended; with an empty list, Length - 1 would be -1 and ToString would throw.
            ' CreateParameters always appends thirteen, so the lists are never empty.
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsertFields.ToString(0, strInsertFields.Length - 1), strInsertValues.ToString(0, strInsertValues.Length - 1))

            ' The command is returned without a connection. Setting one and executing it is left
            ' to the caller.
            Return cmd
    
        End Function

        ''' <summary>
        ''' Uses the same thirteen parameters as the insert. GetSQLUpdate builds the UPDATE text
        ''' from that collection.
        ''' </summary>
        Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

            ' The update command gets its own parameter objects; none are shared with the insert
            ' command.
            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass() 

            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

            ' The same thirteen parameters, including Num_cid, are appended in the order used by
            ' the insert.
            Me.CreateParameters(cmd)

            ' GetSQLUpdate is called after the parameters exist, so it sees the full ordered list.
            cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
            Return cmd
    
        End Function

        ''' <summary>
        ''' Declares only the Num_cid parameter, then appends the DELETE text after the declaration
        ''' text. The WHERE text comes from GetWherePrimaryKey, so it must use only the key column
        ''' listed in GetPrimaryKeyFields.
        ''' </summary>
        Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

            Dim strBuilder As StringBuilder = New StringBuilder()
        
            ' A new command is built on each call, so no parameter from an earlier delete carries
            ' over.
            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
            ' Only the key parameter is appended, so the delete binds one value, the Num_cid of
            ' the row.
            cmd.Parameters.Append(_Cidades.Parameters.Num_cid)
            ' The declaration text becomes the start of CommandText; the DELETE statement is
            ' appended after it below.
            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

            With cmd
                .CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
            End With

            Return cmd
    
        End Function

        ''' <summary>
        ''' The order of these appends is the order of the INSERT columns and of the "?" values. A
        ''' parameter added here becomes an inserted column, so its name must match a real column of
        ''' Cidades.
        ''' </summary>
        Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
            ' Num_cid is in this list, so the insert writes the key value the caller supplies
            ' rather than leaving it to be generated.
            cmd.Parameters.Append(_Cidades.Parameters.Num_cid)
            cmd.Parameters.Append(_Cidades.Parameters.Desc_cid)
            cmd.Parameters.Append(_Cidades.Parameters.DescUF_cid)
            cmd.Parameters.Append(_Cidades.Parameters.CodIBGE_cid)
            cmd.Parameters.Append(_Cidades.Parameters.UsrCad_cid)
            ' DataCad_cid sits sixth, so it is the sixth column and the sixth "?" in the insert.
            cmd.Parameters.Append(_Cidades.Parameters.DataCad_cid)
            cmd.Parameters.Append(_Cidades.Parameters.CodNacao_cid)
            cmd.Parameters.Append(_Cidades.Parameters.CodDIMOB_Cid)
            cmd.Parameters.Append(_Cidades.Parameters.CodMunicipio_cid)
            cmd.Parameters.Append(_Cidades.Parameters.AtInat_cid)
            cmd.Parameters.Append(_Cidades.Parameters.CodSIAF_cid)
            cmd.Parameters.Append(_Cidades.Parameters.CodigoDNE_cid)
            ' AmbienteEmissaoNFSe_cid is appended last, so it is the last column and the last "?"
            ' of the insert.
            cmd.Parameters.Append(_Cidades.Parameters.AmbienteEmissaoNFSe_cid)
        End Sub

        ''' <summary>
        ''' The key is the single column Num_cid. LoadByPrimaryKey, GetDeleteCommand and both Delete
        ''' overloads supply only that value, so adding a key column would need matching changes in
        ''' each of them.
        ''' </summary>
        Protected Overrides Function GetPrimaryKeyFields() As String()
            ' keyFields(0) declares an array whose upper bound is 0, which in Visual Basic holds
            ' exactly one element.
            Dim keyFields(0) As String
            keyFields(0) = "Num_cid"
        
            Return keyFields
        End Function
    
#Region "Grid Scroll"
        ''' <summary>
        ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward, so
        ''' the cost grows with Index. For example, Index 3 means three MoveNext calls, which lands
        ''' on the fourth row.
        ''' </summary>
        Public Sub Item(ByVal Index As Integer)
            ' Any Index at or past RowCount steps to the last row.
            If (Index >= Me.RowCount) Then
                ' Rewinding first makes the walk start from the first row. With RowCount 5, i runs
                ' 0 to 3, four MoveNext calls, and ends on the fifth row. With RowCount 0 the
                ' bound is -2 and the loop body never runs.
                Me.Rewind()
                For i As Integer = 0 To Me.RowCount - 2 Step 1
                    Me.MoveNext()

                Next i

                Return
         

            End If

            ' Zero or a negative Index rewinds to the first row.
            If (Index <= 0) Then
                ' No MoveNext is needed, because Rewind already leaves the first row current.
                Me.Rewind()
                Return
         

            End If

            ' Every call starts from the first row rather than from the current position. For
            ' Index 2 the loop runs for i = 0 and 1 and stops on the third row.
            Me.Rewind()
            For i As Integer = 0 To Index - 1 Step 1
                Me.MoveNext()

            Next i
      

        End Sub


#End Region

       
#Region "Support for Dynamic Query"

    ''' <summary>
    ''' Wraps one JoinParameter. Named properties cache the condition for their column. TearOff
    ''' reads look the condition up again by column name each time.
    ''' </summary>
    <ComVisible(False)> _
    Public class JoinClause
        
            ''' <summary>
            ''' Holds the JoinParameter that every condition created here is added to.
            ''' </summary>
            Public Sub New(ByVal JParameter As JoinParameter)
                Me._joinparameter = JParameter
            End Sub
            
            ''' <summary>
            ''' The tear-off is given the JoinParameter itself, not this wrapper, so its conditions
            ''' live in the join and are shared by any wrapper around the same join.
            ''' </summary>
            Public ReadOnly Property TearOff As TearOffJoinParameter
                Get
                    If _tearOff Is Nothing Then
                        _tearOff = new TearOffJoinParameter(Me._joinparameter)
                    End If

                    Return _tearOff
                End Get
            End Property
    
            Private _tearOff As TearOffJoinParameter

            ''' <summary>
            ''' Adds a column from the joined table to the result set of the query.
            ''' </summary>
            Public Sub AddResultColumn(ByVal ColumnName As String)
                ' The column name is passed through unchanged to the JoinParameter.
                Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
            End Sub

            ''' <summary>
            ''' Only the result columns are cleared. Join conditions stay until ClearJoinConditions.
            ''' </summary>
            Public Sub ClearResultColumn()
                Me._joinparameter.ClearResultColumnFromJoinedTable()
            End Sub

            ''' <summary>
            ''' Removes every condition on this join, including any cached in this wrapper's
            ''' properties.
            ''' </summary>
            Protected Sub ClearJoinConditions()
                ' The join's collection is cleared first, then each cached field, so no named
                ' property keeps returning a condition the join no longer holds.
                Me._joinparameter.JoinConditions.Clear()
                Me._Num_cid_J = Nothing
                Me._Desc_cid_J = Nothing
                Me._DescUF_cid_J = Nothing
                Me._CodIBGE_cid_J = Nothing
                Me._UsrCad_cid_J = Nothing
                Me._DataCad_cid_J = Nothing
                Me._CodNacao_cid_J = Nothing
                Me._CodDIMOB_Cid_J = Nothing
                Me._CodMunicipio_cid_J = Nothing
                Me._AtInat_cid_J = Nothing
                Me._CodSIAF_cid_J = Nothing
                Me._CodigoDNE_cid_J = Nothing
                Me._AmbienteEmissaoNFSe_cid_J = Nothing
            End Sub


            ''' <summary>
            ''' Finds or creates a join condition keyed by column. The key is the bare column name
            ''' when FromJoinClause is Nothing. Otherwise it is "[alias].[column]" using
            ''' FromJoinClause's alias, so the same column joined from two aliases gets two
            ''' conditions. An existing key is returned unchanged, so repeated calls never add
            ''' duplicates.
            ''' </summary>
            Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
                            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal
            ) As JoinCondition

                Dim group As String
                ' With FromJoinClause Nothing the key is the bare column name, the same key the
                ' TearOff properties use. AddJoinCondition(Nothing, Parameters.Num_cid) and
                ' TearOff.Num_cid therefore return the same condition, and whichever runs first
                ' decides its table name.
                If FromJoinClause Is Nothing Then
                    group = CType(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "")
                Else
                    ' For a FromJoinClause with alias C2 and the parameter @Num_cid, the key is
                    ' "[C2].[Num_cid]".
                    group = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & CType(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "") & "]"
                End If

                Dim join As JoinCondition = Nothing
                ' ContainsKey is tested before the indexer, so a missing key is never looked up
                ' directly.
                If Me._joinparameter.JoinConditions.ContainsKey(group) Then
                    join = Me._joinparameter.JoinConditions(group)
                Else
                    ' The condition is created with "" and Nothing for the remaining arguments and
                    ' no table name, unlike the TearOff conditions, which pass Cidades.
                    join = New JoinCondition(group, ColumnParameter, "", Operand, False, Nothing, Nothing)
                    ' Added under the key computed above, so the next call with the same column
                    ' and alias finds it.
                    Me._joinparameter.AddJoinCondition(join)
                End If
                Return join
            End Function
            
            
            
            Public ReadOnly Property Num_cid() As JoinCondition
                Get
                    ' Cached on first read. TearOff returns the condition already held by the join
                    ' under the same key, so the cache holds that same object.
                    If _Num_cid_J Is Nothing Then
                        _Num_cid_J = TearOff.Num_cid
                    End If
                    Return _Num_cid_J
                End Get
            End Property


            Public ReadOnly Property Desc_cid() As JoinCondition
                Get
                    If _Desc_cid_J Is Nothing Then
                        _Desc_cid_J = TearOff.Desc_cid
                    End If
                    Return _Desc_cid_J
                End Get
            End Property


            Public ReadOnly Property DescUF_cid() As JoinCondition
                Get
                    If _DescUF_cid_J Is Nothing Then
                        _DescUF_cid_J = TearOff.DescUF_cid
                    End If
                    Return _DescUF_cid_J
                End Get
            End Property


            Public ReadOnly Property CodIBGE_cid() As JoinCondition
                Get
                    If _CodIBGE_cid_J Is Nothing Then
                        _CodIBGE_cid_J = TearOff.CodIBGE_cid
                    End If
                    Return _CodIBGE_cid_J
                End Get
            End Property


            Public ReadOnly Property UsrCad_cid() As JoinCondition
                Get
                    If _UsrCad_cid_J Is Nothing Then
                        _UsrCad_cid_J = TearOff.UsrCad_cid
                    End If
                    Return _UsrCad_cid_J
                End Get
            End Property


            Public ReadOnly Property DataCad_cid() As JoinCondition
                Get
                    If _DataCad_cid_J Is Nothing Then
                        _DataCad_cid_J = TearOff.DataCad_cid
                    End If
                    Return _DataCad_cid_J
                End Get
            End Property


            Public ReadOnly Property CodNacao_cid() As JoinCondition
                Get
                    If _CodNacao_cid_J Is Nothing Then
                        _CodNacao_cid_J = TearOff.CodNacao_cid
                    End If
                    Return _CodNacao_cid_J
                End Get
            End Property


            Public ReadOnly Property CodDIMOB_Cid() As JoinCondition
                Get
                    If _CodDIMOB_Cid_J Is Nothing Then
                        _CodDIMOB_Cid_J = TearOff.CodDIMOB_Cid
                    End If
                    Return _CodDIMOB_Cid_J
                End Get
            End Property


            Public ReadOnly Property CodMunicipio_cid() As JoinCondition
                Get
                    If _CodMunicipio_cid_J Is Nothing Then
                        _CodMunicipio_cid_J = TearOff.CodMunicipio_cid
                    End If
                    Return _CodMunicipio_cid_J
                End Get
            End Property


            Public ReadOnly Property AtInat_cid() As JoinCondition
                Get
                    If _AtInat_cid_J Is Nothing Then
                        _AtInat_cid_J = TearOff.AtInat_cid
                    End If
                    Return _AtInat_cid_J
                End Get
            End Property


            Public ReadOnly Property CodSIAF_cid() As JoinCondition
                Get
                    If _CodSIAF_cid_J Is Nothing Then
                        _CodSIAF_cid_J = TearOff.CodSIAF_cid
                    End If
                    Return _CodSIAF_cid_J
                End Get
            End Property


            Public ReadOnly Property CodigoDNE_cid() As JoinCondition
                Get
                    If _CodigoDNE_cid_J Is Nothing Then
                        _CodigoDNE_cid_J = TearOff.CodigoDNE_cid
                    End If
                    Return _CodigoDNE_cid_J
                End Get
            End Property


            Public ReadOnly Property AmbienteEmissaoNFSe_cid() As JoinCondition
                Get
                    If _AmbienteEmissaoNFSe_cid_J Is Nothing Then
                        _AmbienteEmissaoNFSe_cid_J = TearOff.AmbienteEmissaoNFSe_cid
                    End If
                    Return _AmbienteEmissaoNFSe_cid_J
                End Get
            End Property


            ''' <summary>
            ''' Nothing means this wrapper has not yet looked up a Num_cid condition.
            ''' ClearJoinConditions sets it back to Nothing.
            ''' </summary>
            Private _Num_cid_J As JoinCondition = Nothing
            Private _Desc_cid_J As JoinCondition = Nothing
            Private _DescUF_cid_J As JoinCondition = Nothing
            Private _CodIBGE_cid_J As JoinCondition = Nothing
            Private _UsrCad_cid_J As JoinCondition = Nothing
            Private _DataCad_cid_J As JoinCondition = Nothing
            Private _CodNacao_cid_J As JoinCondition = Nothing
            Private _CodDIMOB_Cid_J As JoinCondition = Nothing
            Private _CodMunicipio_cid_J As JoinCondition = Nothing
            Private _AtInat_cid_J As JoinCondition = Nothing
            Private _CodSIAF_cid_J As JoinCondition = Nothing
            Private _CodigoDNE_cid_J As JoinCondition = Nothing
            Private _AmbienteEmissaoNFSe_cid_J As JoinCondition = Nothing

            ''' <summary>
            ''' Every wrapper built on the same JoinParameter reads and writes the same conditions
            ''' through this reference.
            ''' </summary>
            Private _joinparameter As JoinParameter

            <ComVisible(False)> _
            Public class TearOffJoinParameter

                ''' <summary>
                ''' The field is named _clause but holds the JoinParameter, not a JoinClause.
                ''' </summary>
                Public Sub New(ByVal clause As JoinParameter)
                    Me._clause = clause
                End Sub
        
                ''' <summary>
                ''' Keyed by the column name, so repeated reads, even through a new JoinClause
                ''' wrapper, return the condition already registered. The last argument fixes the
                ''' table name to Cidades.
                ''' </summary>
                Public ReadOnly Property Num_cid() As JoinCondition
                    Get
                        Dim join As JoinCondition
                        ' The key is the bare column name "Num_cid", so repeated reads find and
                        ' return the condition already held by the join.
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_cid) Then
                            join = Me._clause.JoinConditions(ColumnNames.Num_cid)
                        Else
                            ' The argument order matches AddJoinCondition's, except that the last
                            ' argument names the table, Cidades.
                            join = New JoinCondition(ColumnNames.Num_cid, Parameters.Num_cid, "", WhereParameter.Operand.Equal, False, Nothing, "Cidades" )
                            ' Registering under ColumnNames.Num_cid means the next read takes the
                            ' ContainsKey branch above.
                            Me._clause.AddJoinCondition(join)
                        End If
                        Return join
                    End Get
                End Property


                Public ReadOnly Property Desc_cid() As JoinCondition
                    Get
                        Dim join As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.Desc_cid) Then
                            join = Me._clause.JoinConditions(ColumnNames.Desc_cid)
                        Else
                            join = New JoinCondition(ColumnNames.Desc_cid, Parameters.Desc_cid, "", WhereParameter.Operand.Equal, False, Nothing, "Cidades" )
                            Me._clause.AddJoinCondition(join)
                        End If
                        Return join
                    End Get
                End Property


                Public ReadOnly Property DescUF_cid() As JoinCondition
                    Get
                        Dim join As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescUF_cid) Then
                            join = Me._clause.JoinConditions(ColumnNames.DescUF_cid)
                        Else
                            join = New JoinCondition(ColumnNames.DescUF_cid, Parameters.DescUF_cid, "", WhereParameter.Operand.Equal, False, Nothing, "Cidades" )
                            Me._clause.AddJoinCondition(join)
                        End If
                        Return join
                    End Get
                End Property


                Public ReadOnly Property CodIBGE_cid() As JoinCondition
                    Get
                        Dim join As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIBGE_cid) Then
                            join = Me._clause.JoinConditions(ColumnNames.CodIBGE_cid)
                        Else
                            join = New JoinCondition(ColumnNames.CodIBGE_cid, Parameters.CodIBGE_cid, "", WhereParameter.Operand.Equal, False, Nothing, "Cidades" )
                            Me._clause.AddJoinCondition(join)
                        End If
                        Return join
                    End Get
                End Property


                Public ReadOnly Property UsrCad_cid() As JoinCondition
                    Get
                        Dim join As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cid) Then
                            join = Me._clause.JoinConditions(ColumnNames.UsrCad_cid)
                        Else
                            join = New JoinCondition(ColumnNames.UsrCad_cid, Parameters.UsrCad_cid, "", WhereParameter.Operand.Equal, False, Nothing, "Cidades" )
                            Me._clause.AddJoinCondition(join)
                        End If
                        Return join
                    End Get
                End Property


                Public ReadOnly Property DataCad_cid() As JoinCondition
                    Get
                        Dim join As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cid) Then
                            join = Me._clause.JoinConditions(ColumnNames.DataCad_cid)
                        Else
                            ' DataCad_cid gets an Equal condition like every other column; no
                            ' column here uses another operand.
                            join = New JoinCondition(ColumnNames.DataCad_cid, Parameters.DataCad_cid, "", WhereParameter.Operand.Equal, False, Nothing, "Cidades" )
                            Me._clause.AddJoinCondition(join)
                        End If
                        Return join
                    End Get
                End Property


                Public ReadOnly Property CodNacao_cid() As JoinCondition
                    Get
                        Dim join As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodNacao_cid) Then
                            join = Me._clause.JoinConditions(ColumnNames.CodNacao_cid)
                        Else
                            join = New JoinCondition(ColumnNames.CodNacao_cid, Parameters.CodNacao_cid, "", WhereParameter.Operand.Equal, False, Nothing, "Cidades" )
                            Me._clause.AddJoinCondition(join)
                        End If
                        Return join
                    End Get
                End Property


                Public ReadOnly Property CodDIMOB_Cid() As JoinCondition
                    Get
                        Dim join As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodDIMOB_Cid) Then
                            join = Me._clause.JoinConditions(ColumnNames.CodDIMOB_Cid)
                        Else
                            join = New JoinCondition(ColumnNames.CodDIMOB_Cid, Parameters.CodDIMOB_Cid, "", WhereParameter.Operand.Equal, False, Nothing, "Cidades" )
                            Me._clause.AddJoinCondition(join)
                        End If
                        Return join
                    End Get
                End Property


                Public ReadOnly Property CodMunicipio_cid() As JoinCondition
                    Get
                        Dim join As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodMunicipio_cid) Then
                            join = Me._clause.JoinConditions(ColumnNames.CodMunicipio_cid)
                        Else
                            join = New JoinCondition(ColumnNames.CodMunicipio_cid, Parameters.CodMunicipio_cid, "", WhereParameter.Operand.Equal, False, Nothing, "Cidades" )
                            Me._clause.AddJoinCondition(join)
                        End If
                        Return join
                    End Get
                End Property


                Public ReadOnly Property AtInat_cid() As JoinCondition
                    Get
                        Dim join As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_cid) Then
                            join = Me._clause.JoinConditions(ColumnNames.AtInat_cid)
                        Else
                            join = New JoinCondition(ColumnNames.AtInat_cid, Parameters.AtInat_cid, "", WhereParameter.Operand.Equal, False, Nothing, "Cidades" )
                            Me._clause.AddJoinCondition(join)
                        End If
                        Return join
                    End Get
                End Property


                Public ReadOnly Property CodSIAF_cid() As JoinCondition
                    Get
                        Dim join As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodSIAF_cid) Then
                            join = Me._clause.JoinConditions(ColumnNames.CodSIAF_cid)
                        Else
                            join = New JoinCondition(ColumnNames.CodSIAF_cid, Parameters.CodSIAF_cid, "", WhereParameter.Operand.Equal, False, Nothing, "Cidades" )
                            Me._clause.AddJoinCondition(join)
                        End If
                        Return join
                    End Get
                End Property


                Public ReadOnly Property CodigoDNE_cid() As JoinCondition
                    Get
                        Dim join As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoDNE_cid) Then
                            join = Me._clause.JoinConditions(ColumnNames.CodigoDNE_cid)
                        Else
                            join = New JoinCondition(ColumnNames.CodigoDNE_cid, Parameters.CodigoDNE_cid, "", WhereParameter.Operand.Equal, False, Nothing, "Cidades" )
                            Me._clause.AddJoinCondition(join)
                        End If
                        Return join
                    End Get
                End Property


                Public ReadOnly Property AmbienteEmissaoNFSe_cid() As JoinCondition
                    Get
                        Dim join As JoinCondition
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.AmbienteEmissaoNFSe_cid) Then
                            join = Me._clause.JoinConditions(ColumnNames.AmbienteEmissaoNFSe_cid)
                        Else
                            join = New JoinCondition(ColumnNames.AmbienteEmissaoNFSe_cid, Parameters.AmbienteEmissaoNFSe_cid, "", WhereParameter.Operand.Equal, False, Nothing, "Cidades" )
                            Me._clause.AddJoinCondition(join)
                        End If
                        Return join
                    End Get
                End Property


                Private _clause as JoinParameter
            End Class
        End Class

                <ComVisible(False)> _
                Public class JoinsProxy
                    Inherits ListJoinsParameter
        
                    ''' <summary>
                    ''' Each read wraps the stored join in a new JoinClause, so that wrapper's
                    ''' cached conditions are not kept between reads. Duplicates are still avoided
                    ''' because the TearOff lookups go through the shared JoinConditions. An unknown
                    ''' alias returns Nothing.
                    ''' </summary>
                    Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
                        Get
                            ' Contains is checked first, so MyBase.Item is only read for an alias
                            ' the list holds.
                            If (Me.Contains(JoinedAlias)) Then
                                ' The new wrapper starts with an empty cache, but its TearOff
                                ' reads find the conditions already held by the stored join.
                                Return New JoinClause(MyBase.Item(JoinedAlias))
                            Else
                                Return Nothing
                            End If
                        End Get
                    End Property
            

                End Class

                ''' <summary>
                ''' Nothing until Joins is first read, which means no join list has been handed to
                ''' the query before then.
                ''' </summary>
                Private _joins As JoinsProxy = Nothing

                ''' <summary>
                ''' The proxy is registered with Query only once, on first access. Later reads
                ''' return the same list, so joins added through it stay attached to this query.
                ''' </summary>
                Public ReadOnly Property Joins As JoinsProxy
                    Get
                        If _joins Is Nothing Then
                            _joins = new JoinsProxy()
                            ' Registration happens inside the Nothing check, together with
                            ' creation, so SetJoins runs at most once for this entity.
                            MyBase.Query.SetJoins(_joins)
                        End If
            
                        Return _joins
                    End Get
                End Property
            

#End Region

		''' <summary>
		''' Runs before AddNew, Insert and Alter. An exception from the checks is rethrown with its
		''' original stack.
		''' </summary>
		Private Sub ValidaDados (ByVal objCidadesInfo As CidadesInfo )
			Try
				' ValidaDadosNotNull is the one check run here. Its ExceptionValoresInvalidos
				' reaches the caller through the rethrow below.
				ValidaDadosNotNull (objCidadesInfo )
				
			Catch ex As Exception
				Throw 
			End Try
		End Sub

	
	    Private Sub ValidaDELETE (ByVal Num_cid As Integer) 
		    Try
				
			Catch ex As Exception
				Throw 
			End Try			
						
	    End Sub

		''' <summary>
		''' Each check appends to strMsg. Any non-empty message is raised as a single
		''' ExceptionValoresInvalidos, so several failures are reported together.
		''' </summary>
		Private Sub ValidaDadosNotNull(ByVal objCidadesInfo As CidadesInfo )
			Dim strMsg As String = ""
			Try

				If strMsg<>"" then			
					' The first constructor argument is "", and the whole collected message goes
					' in the second.
					Throw new ExceptionValoresInvalidos("",strMsg)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub

        
        ''' <summary>
        ''' Fills the loaded recordset from an info object instead of writing straight to the
        ''' database. When rows are already loaded, the row with the same Num_cid is looked up
        ''' first. A match is overwritten in place, so a duplicate key updates the loaded row rather
        ''' than adding a second one. With no match, or with an empty recordset, a new row is added.
        ''' </summary>
        Public Overloads Sub AddNew(ByVal objCidadesInfo As CidadesInfo )
		 Try	               
			' Validation runs before any row is searched for or added, so a failing check leaves
			' the recordset and its cursor as they were.
			ValidaDados (objCidadesInfo )
			
			If Me.RowCount<> 0 Then			
                ' The search runs only when rows are loaded, and it leaves the cursor either on
                ' the matching row or at EOF.
                Me.FindByPrimaryKey(objCidadesInfo)

                ' EOF after FindByPrimaryKey means no loaded row has this Num_cid.
                If Me.DefaultView.EOF Then
                    ' Only reached at EOF, so a new row is added only when no loaded row has this
                    ' key.
                    MyBase.AddNew()
                End If
			else
				' With no rows loaded, there is nothing to search, and a row is added straight
				' away.
				MyBase.AddNew()
            End If
		
                ' From here on, values go into whichever row is current: the one found above or
                ' the one just added.
                Me.Num_cid = objCidadesInfo.Num_cid
				
				' A null column on the source stays null here instead of being copied as a default
				' value.
				If objCidadesInfo.IsColumnNull(objCidadesInfo.ColumnNames().Desc_cid) then
					' The column name is taken from the info object's ColumnNames(), so the null
					' test and SetColumnNull use the same name.
					Me.SetColumnNull(objCidadesInfo.ColumnNames().Desc_cid)
				Else
					Me.Desc_cid = objCidadesInfo.Desc_cid
				End If				

				If objCidadesInfo.IsColumnNull(objCidadesInfo.ColumnNames().DescUF_cid) then
					Me.SetColumnNull(objCidadesInfo.ColumnNames().DescUF_cid)
				Else
					Me.DescUF_cid = objCidadesInfo.DescUF_cid
				End If				

				If objCidadesInfo.IsColumnNull(objCidadesInfo.ColumnNames().CodIBGE_cid) then
					Me.SetColumnNull(objCidadesInfo.ColumnNames().CodIBGE_cid)
				Else
					Me.CodIBGE_cid = objCidadesInfo.CodIBGE_cid
				End If				

				If objCidadesInfo.IsColumnNull(objCidadesInfo.ColumnNames().UsrCad_cid) then
					Me.SetColumnNull(objCidadesInfo.ColumnNames().UsrCad_cid)
				Else
					Me.UsrCad_cid = objCidadesInfo.UsrCad_cid
				End If				

				If objCidadesInfo.IsColumnNull(objCidadesInfo.ColumnNames().DataCad_cid) then
					Me.SetColumnNull(objCidadesInfo.ColumnNames().DataCad_cid)
				Else
					' DataCad_cid is assigned as a DateTime only when the source column holds a
					' value. Otherwise the target column is set to NULL.
					Me.DataCad_cid = objCidadesInfo.DataCad_cid
				End If				

				If objCidadesInfo.IsColumnNull(objCidadesInfo.ColumnNames().CodNacao_cid) then
					Me.SetColumnNull(objCidadesInfo.ColumnNames().CodNacao_cid)
				Else
					Me.CodNacao_cid = objCidadesInfo.CodNacao_cid
				End If				

				If objCidadesInfo.IsColumnNull(objCidadesInfo.ColumnNames().CodDIMOB_Cid) then
					Me.SetColumnNull(objCidadesInfo.ColumnNames().CodDIMOB_Cid)
				Else
					Me.CodDIMOB_Cid = objCidadesInfo.CodDIMOB_Cid
				End If				

				If objCidadesInfo.IsColumnNull(objCidadesInfo.ColumnNames().CodMunicipio_cid) then
					Me.SetColumnNull(objCidadesInfo.ColumnNames().CodMunicipio_cid)
				Else
					Me.CodMunicipio_cid = objCidadesInfo.CodMunicipio_cid
				End If				

				' AtInat_cid is copied without a null check, unlike most other columns.
				Me.AtInat_cid = objCidadesInfo.AtInat_cid			

				If objCidadesInfo.IsColumnNull(objCidadesInfo.ColumnNames().CodSIAF_cid) then
					Me.SetColumnNull(objCidadesInfo.ColumnNames().CodSIAF_cid)
				Else
					' CodSIAF_cid follows the same copy-or-null rule as the other string columns.
					Me.CodSIAF_cid = objCidadesInfo.CodSIAF_cid
				End If				

				If objCidadesInfo.IsColumnNull(objCidadesInfo.ColumnNames().CodigoDNE_cid) then
					Me.SetColumnNull(objCidadesInfo.ColumnNames().CodigoDNE_cid)
				Else
					' CodigoDNE_cid is copied as an Integer only when the source is not null.
					Me.CodigoDNE_cid = objCidadesInfo.CodigoDNE_cid
				End If				

				' AmbienteEmissaoNFSe_cid is copied without a null check. It is a TinyInt column
				' held as a Byte, so its range is 0 to 255.
				Me.AmbienteEmissaoNFSe_cid = objCidadesInfo.AmbienteEmissaoNFSe_cid
			Catch ex As Exception
				Throw 
			End Try
        End Sub

        ''' <summary>
        ''' The data is validated before the base insert, so a value that fails the checks never
        ''' reaches the command.
        ''' </summary>
        Public Sub Insert(ByVal objCidadesInfo As CidadesInfo )
			Try
				ValidaDados (objCidadesInfo )
                ' Validation and insert share one Try, so an exception from ValidaDados skips the
                ' base insert entirely.
                MyBase.Insert(objCidadesInfo)
            
            Catch ex As Exception
                Throw 
            End Try
        End Sub

        ''' <summary>
        ''' The data is validated before the base update, in the same order as Insert.
        ''' </summary>
        Public Sub Alter(ByVal objCidadesInfo As CidadesInfo )
			Try
				ValidaDados (objCidadesInfo )		
				' MyBase.Alter receives the same object that was validated, so nothing changes
				' between the check and the update.
				MyBase.Alter (objCidadesInfo)
			Catch ex As Exception
				Throw 
			End Try
        End Sub

		''' <summary>
		''' Builds an info object carrying only Num_cid and passes it to the other overload. The key
		''' is the only value that overload needs.
		''' </summary>
		Public Sub Delete (ByVal Num_cid As Integer) 
			Try
				' The key check runs before the info object is built. The other overload runs the
				' same check again on the same value.
				ValidaDELETE( Num_cid)
				
                Dim objCidadesInfo As CidadesInfo = new CidadesInfo()
                ' Only the key is set. The other columns of this object stay unset because the
                ' delete uses the key alone.
                objCidadesInfo.Num_cid = Num_cid

                ' Overload resolution picks the CidadesInfo version because the argument is a
                ' CidadesInfo.
                Me.Delete(objCidadesInfo)
		    Catch ex As Exception
				Throw 
			End Try			
        End Sub
        
        ''' <summary>
        ''' Deletes through the base class, then removes the same row from the loaded recordset, so
        ''' a list on screen no longer shows it. The local step runs only when rows are loaded. The
        ''' removal touches only the current row, found by key.
        ''' </summary>
        Public Sub Delete (ByVal objCidadesInfo As CidadesInfo )

            Dim objCidades as Cidades = new Cidades()
			Try
				
				' The check runs before the database call, so an exception from it stops the
				' delete before any row is touched.
				ValidaDELETE(objCidadesInfo.Num_cid )
				
				' The database delete comes first, and the local removal below runs only if this
				' call returns without an exception.
				MyBase.Delete (objCidadesInfo)
				
                ' With no rows loaded there is nothing to remove locally, and the cursor is left
                ' untouched.
                If( Me.RowCount <> 0) Then

                    ' FindByPrimaryKey moves the cursor. The position and filter are saved here
                    ' and restored after the local removal, so the caller's current row is kept.
                    Me.ArmazenarPosicaoEFiltro()

                ' A separate info object that carries only the key is searched for, so the
                ' caller's object is not passed to FindByPrimaryKey.
                Dim obj As CidadesInfo = New CidadesInfo()
            
                obj.Num_cid = objCidadesInfo.Num_cid
        
                    Me.FindByPrimaryKey(obj)

                    ' EOF means the deleted key was not among the loaded rows, and nothing local
                    ' is removed.
                    If (Not Me.DefaultView.EOF) Then
                        ' The current row is the one FindByPrimaryKey found, so the record marked
                        ' deleted is the one with the deleted key.
                        Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                        ' Applied to the current row only, matching the single-row Delete above.
                        AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                    End If

                    ' Runs whether or not a row was found, so the saved position and filter always
                    ' come back once the search has moved the cursor.
                    Me.RestaurarPosicaoFiltro()
                End If
			Catch ex As Exception
				Throw 
			End Try			
        End Sub

         ''' <summary>
         ''' Copies the current row into a new CidadesInfo. The test is false when the cursor is
         ''' at BOF or EOF, which is the case when there is no current row. Then an info object
         ''' with no values set is returned rather than Nothing.
         ''' </summary>
         Public Function GetInfoData() As CidadesInfo
            
                ' The info object is created before the position test, so an object is returned
                ' even when no row is current.
                Dim entity As CidadesInfo = New CidadesInfo()

                ' Both ends are tested, because a recordset can sit before its first row as well
                ' as after its last one.
                If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
					' Num_cid is copied without a null test, like AtInat_cid and
					' AmbienteEmissaoNFSe_cid.
					entity.Num_cid = Num_cid 

			' A null column is left unset on the returned object.
			If Not IsColumnNull("Desc_cid") Then
					' Each value comes from the typed property on this entity, so the current
					' row's value is read through any override of that property.
					entity.Desc_cid = Desc_cid 	
			End If
			
			If Not IsColumnNull("DescUF_cid") Then
					entity.DescUF_cid = DescUF_cid 	
			End If
			
			If Not IsColumnNull("CodIBGE_cid") Then
					entity.CodIBGE_cid = CodIBGE_cid 	
			End If
			
			If Not IsColumnNull("UsrCad_cid") Then
					entity.UsrCad_cid = UsrCad_cid 	
			End If
			
			If Not IsColumnNull("DataCad_cid") Then
					entity.DataCad_cid = DataCad_cid 	
			End If
			
			If Not IsColumnNull("CodNacao_cid") Then
					entity.CodNacao_cid = CodNacao_cid 	
			End If
			
			If Not IsColumnNull("CodDIMOB_Cid") Then
					entity.CodDIMOB_Cid = CodDIMOB_Cid 	
			End If
			
			If Not IsColumnNull("CodMunicipio_cid") Then
					entity.CodMunicipio_cid = CodMunicipio_cid 	
			End If
					' AtInat_cid and AmbienteEmissaoNFSe_cid are copied without a null check.
					entity.AtInat_cid = AtInat_cid 
			
			If Not IsColumnNull("CodSIAF_cid") Then
					entity.CodSIAF_cid = CodSIAF_cid 	
			End If
			
			If Not IsColumnNull("CodigoDNE_cid") Then
					entity.CodigoDNE_cid = CodigoDNE_cid 	
			End If
					' AmbienteEmissaoNFSe_cid goes through the Byte property, so the info object
					' receives a value from 0 to 255.
					entity.AmbienteEmissaoNFSe_cid = AmbienteEmissaoNFSe_cid 
                End If
                Return entity
            
        End Function

#Region "Classe de Controle dos Dados na Tabela Cidades"

''' <summary>
''' A new ADO parameter is built on every read. A command therefore never shares a parameter object
''' with another command, and each read costs one factory call.
''' </summary>
<ComVisible(False)> _
Public Class Parameters 
        
    Public Shared ReadOnly Property Num_cid As UAUADODB.Parameter
        Get
           ' Int maps to VB Integer. Size 0 is passed for the fixed-size types and a character
           ' width for the VarChar ones.
           Return UAUADODBUtil.CriaADODBAParameter("@Num_cid", System.Data.SqlDbType.Int, 0)

        End Get
    End Property

    Public Shared ReadOnly Property Desc_cid As UAUADODB.Parameter
        Get
           ' 50 is the VarChar width passed for Desc_cid; a longer value does not fit this
           ' parameter.
           Return UAUADODBUtil.CriaADODBAParameter("@Desc_cid", System.Data.SqlDbType.VarChar, 50)

        End Get
    End Property

    ''' <summary>
    ''' Width 5, the same as CodNacao_cid.
    ''' </summary>
    Public Shared ReadOnly Property DescUF_cid As UAUADODB.Parameter
        Get
           Return UAUADODBUtil.CriaADODBAParameter("@DescUF_cid", System.Data.SqlDbType.VarChar, 5)

        End Get
    End Property

    ''' <summary>
    ''' Width 18, the same as CodDIMOB_Cid, CodMunicipio_cid and CodSIAF_cid.
    ''' </summary>
    Public Shared ReadOnly Property CodIBGE_cid As UAUADODB.Parameter
        Get
           Return UAUADODBUtil.CriaADODBAParameter("@CodIBGE_cid", System.Data.SqlDbType.VarChar, 18)

        End Get
    End Property

    ''' <summary>
    ''' Width 8 for UsrCad_cid.
    ''' </summary>
    Public Shared ReadOnly Property UsrCad_cid As UAUADODB.Parameter
        Get
           Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cid", System.Data.SqlDbType.VarChar, 8)

        End Get
    End Property

    Public Shared ReadOnly Property DataCad_cid As UAUADODB.Parameter
        Get
           ' DateTime is a fixed-size type, so size 0 is passed, as for the Int, Bit and TinyInt
           ' parameters.
           Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cid", System.Data.SqlDbType.DateTime, 0)

        End Get
    End Property

    Public Shared ReadOnly Property CodNacao_cid As UAUADODB.Parameter
        Get
           Return UAUADODBUtil.CriaADODBAParameter("@CodNacao_cid", System.Data.SqlDbType.VarChar, 5)

        End Get
    End Property

    Public Shared ReadOnly Property CodDIMOB_Cid As UAUADODB.Parameter
        Get
           ' The name "@CodDIMOB_Cid" keeps the capital C, so the insert column derived from it is
           ' CodDIMOB_Cid.
           Return UAUADODBUtil.CriaADODBAParameter("@CodDIMOB_Cid", System.Data.SqlDbType.VarChar, 18)

        End Get
    End Property

    Public Shared ReadOnly Property CodMunicipio_cid As UAUADODB.Parameter
        Get
           Return UAUADODBUtil.CriaADODBAParameter("@CodMunicipio_cid", System.Data.SqlDbType.VarChar, 18)

        End Get
    End Property

    Public Shared ReadOnly Property AtInat_cid As UAUADODB.Parameter
        Get
           ' Bit carries the Boolean AtInat_cid.
           Return UAUADODBUtil.CriaADODBAParameter("@AtInat_cid", System.Data.SqlDbType.Bit, 0)

        End Get
    End Property

    Public Shared ReadOnly Property CodSIAF_cid As UAUADODB.Parameter
        Get
           Return UAUADODBUtil.CriaADODBAParameter("@CodSIAF_cid", System.Data.SqlDbType.VarChar, 18)

        End Get
    End Property

    Public Shared ReadOnly Property CodigoDNE_cid As UAUADODB.Parameter
        Get
           ' CodigoDNE_cid is the second Int parameter. Like Num_cid it passes size 0.
           Return UAUADODBUtil.CriaADODBAParameter("@CodigoDNE_cid", System.Data.SqlDbType.Int, 0)

        End Get
    End Property

    Public Shared ReadOnly Property AmbienteEmissaoNFSe_cid As UAUADODB.Parameter
        Get
           ' TinyInt is unsigned, 0 to 255, matching the Byte property.
           Return UAUADODBUtil.CriaADODBAParameter("@AmbienteEmissaoNFSe_cid", System.Data.SqlDbType.TinyInt, 0)

        End Get
    End Property


End Class
#End Region	

''' <summary>
''' The property values must equal the column names in ColumnNames and the parameter names without
''' "@".
''' </summary>
<ComClass()> _
Public class CidadesColumnNames
    ''' <summary>
    ''' Each getter returns a literal rather than reading ColumnNames, so a change to one list does
    ''' not reach the other.
    ''' </summary>
    Public ReadOnly Property Num_cid() As String
        Get
            Return "Num_cid"
        End Get
    End Property 

    Public ReadOnly Property Desc_cid() As String
        Get
            Return "Desc_cid"
        End Get
    End Property 

    Public ReadOnly Property DescUF_cid() As String
        Get
            Return "DescUF_cid"
        End Get
    End Property 

    Public ReadOnly Property CodIBGE_cid() As String
        Get
            Return "CodIBGE_cid"
        End Get
    End Property 

    Public ReadOnly Property UsrCad_cid() As String
        Get
            Return "UsrCad_cid"
        End Get
    End Property 

    Public ReadOnly Property DataCad_cid() As String
        Get
            Return "DataCad_cid"
        End Get
    End Property 

    Public ReadOnly Property CodNacao_cid() As String
        Get
            Return "CodNacao_cid"
        End Get
    End Property 

    ''' <summary>
    ''' CodDIMOB_Cid keeps its capital C here as well, matching the Const and the parameter name.
    ''' </summary>
    Public ReadOnly Property CodDIMOB_Cid() As String
        Get
            Return "CodDIMOB_Cid"
        End Get
    End Property 

    Public ReadOnly Property CodMunicipio_cid() As String
        Get
            Return "CodMunicipio_cid"
        End Get
    End Property 

    Public ReadOnly Property AtInat_cid() As String
        Get
            Return "AtInat_cid"
        End Get
    End Property 

    Public ReadOnly Property CodSIAF_cid() As String
        Get
            Return "CodSIAF_cid"
        End Get
    End Property 

    Public ReadOnly Property CodigoDNE_cid() As String
        Get
            Return "CodigoDNE_cid"
        End Get
    End Property 

    Public ReadOnly Property AmbienteEmissaoNFSe_cid() As String
        Get
            Return "AmbienteEmissaoNFSe_cid"
        End Get
    End Property 

End class
''' <summary>
''' Column names as constants for .NET callers. Each must match the database column and the
''' parameter name without "@", because GetInsertCommand derives column names from parameter names.
''' </summary>
<ComVisible(False)> _
Public Class ColumnNames
        ''' <summary>
        ''' Const values are compiled into the code that uses them, so another assembly keeps an old
        ''' value until it is rebuilt.
        ''' </summary>
        Public Const Num_cid As String = "Num_cid"
        Public Const Desc_cid As String = "Desc_cid"
        Public Const DescUF_cid As String = "DescUF_cid"
        Public Const CodIBGE_cid As String = "CodIBGE_cid"
        Public Const UsrCad_cid As String = "UsrCad_cid"
        Public Const DataCad_cid As String = "DataCad_cid"
        Public Const CodNacao_cid As String = "CodNacao_cid"
        ''' <summary>
        ''' The capital C in CodDIMOB_Cid is kept in this Const, the parameter name and every
        ''' property name.
        ''' </summary>
        Public Const CodDIMOB_Cid As String = "CodDIMOB_Cid"
        Public Const CodMunicipio_cid As String = "CodMunicipio_cid"
        Public Const AtInat_cid As String = "AtInat_cid"
        Public Const CodSIAF_cid As String = "CodSIAF_cid"
        Public Const CodigoDNE_cid As String = "CodigoDNE_cid"
        Public Const AmbienteEmissaoNFSe_cid As String = "AmbienteEmissaoNFSe_cid"

End Class

#Region "Container Fields Class"

''' <summary>
''' Holds the ADO Field for each column, passed into GetField together with the column name by each
''' typed accessor.
''' </summary>
Private class MyFields
    
	
	''' <summary>
	''' Each backing field starts as Nothing. The typed properties pass it to GetField as it stands,
	''' together with the column name.
	''' </summary>
	Private _Num_cid As UAUADODB.Field
	
	Public Property Num_cid() As UAUADODB.Field
		Get
			Return _Num_cid
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_Num_cid = value
		End Set
	End Property 
		
	
	Private _Desc_cid As UAUADODB.Field
	
	Public Property Desc_cid() As UAUADODB.Field
		Get
			Return _Desc_cid
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_Desc_cid = value
		End Set
	End Property 
		
	
	Private _DescUF_cid As UAUADODB.Field
	
	Public Property DescUF_cid() As UAUADODB.Field
		Get
			Return _DescUF_cid
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_DescUF_cid = value
		End Set
	End Property 
		
	
	Private _CodIBGE_cid As UAUADODB.Field
	
	Public Property CodIBGE_cid() As UAUADODB.Field
		Get
			Return _CodIBGE_cid
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_CodIBGE_cid = value
		End Set
	End Property 
		
	
	Private _UsrCad_cid As UAUADODB.Field
	
	Public Property UsrCad_cid() As UAUADODB.Field
		Get
			Return _UsrCad_cid
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_UsrCad_cid = value
		End Set
	End Property 
		
	
	Private _DataCad_cid As UAUADODB.Field
	
	Public Property DataCad_cid() As UAUADODB.Field
		Get
			Return _DataCad_cid
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_DataCad_cid = value
		End Set
	End Property 
		
	
	Private _CodNacao_cid As UAUADODB.Field
	
	Public Property CodNacao_cid() As UAUADODB.Field
		Get
			Return _CodNacao_cid
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_CodNacao_cid = value
		End Set
	End Property 
		
	
	Private _CodDIMOB_Cid As UAUADODB.Field
	
	Public Property CodDIMOB_Cid() As UAUADODB.Field
		Get
			Return _CodDIMOB_Cid
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_CodDIMOB_Cid = value
		End Set
	End Property 
		
	
	Private _CodMunicipio_cid As UAUADODB.Field
	
	Public Property CodMunicipio_cid() As UAUADODB.Field
		Get
			Return _CodMunicipio_cid
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_CodMunicipio_cid = value
		End Set
	End Property 
		
	
	Private _AtInat_cid As UAUADODB.Field
	
	Public Property AtInat_cid() As UAUADODB.Field
		Get
			Return _AtInat_cid
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_AtInat_cid = value
		End Set
	End Property 
		
	
	Private _CodSIAF_cid As UAUADODB.Field
	
	Public Property CodSIAF_cid() As UAUADODB.Field
		Get
			Return _CodSIAF_cid
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_CodSIAF_cid = value
		End Set
	End Property 
		
	
	Private _CodigoDNE_cid As UAUADODB.Field
	
	Public Property CodigoDNE_cid() As UAUADODB.Field
		Get
			Return _CodigoDNE_cid
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_CodigoDNE_cid = value
		End Set
	End Property 
		
	
	Private _AmbienteEmissaoNFSe_cid As UAUADODB.Field
	
	Public Property AmbienteEmissaoNFSe_cid() As UAUADODB.Field
		Get
			Return _AmbienteEmissaoNFSe_cid
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_AmbienteEmissaoNFSe_cid = value
		End Set
	End Property 
		
End Class

''' <summary>
''' One MyFields per entity, created with the entity, so the typed properties never find fields
''' itself set to Nothing.
''' </summary>
Private fields As New MyFields()

#End Region

End Class
