' Maps one row of the OrdemCompra table onto typed properties, on top of the SqlClientEntity base,
' whose LoadFromSql runs the queries built here. The constructor sets QuerySource, and both
' loaders read it to name the table, so it has to be in place before LoadAll or LoadByPrimaryKey
' runs. Each typed property passes the shared MyFields member and the column name to GetField,
' then hands the result to the base getter or setter of the matching type. The s_ properties sit
' on top of the typed ones: on read they turn a null column into an empty string, and on write
' they turn an empty string into a null column.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports UAUADODB


Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil

''' <summary>
'''  Data Access base class for OrdemCompra that maps to the table OrdemCompra.
''' </summary>
Partial Public MustInherit Class _OrdemCompra
    Inherits SqlClientEntity

    ''' <summary>
    ''' Sets the table name once. LoadAll uses it without brackets and LoadByPrimaryKey puts it
    ''' inside square brackets, but both read it from here.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "OrdemCompra"
    End Sub

    '''<summary>
    '''	Inserts a record into the OrdemCompra table.
    '''</summary>
    Public Overrides Sub AddNew()
        ' No column values are assigned here, before or after the base call, so the new row gets
        ' only what the base AddNew gives it.
        MyBase.AddNew()
    End Sub

    '''<summary>
    '''	Loads all of the records in the database, and sets the currentRow to the first row
    '''</summary>
    Public Function LoadAll() As Boolean

        ' An unfiltered SELECT binds no values, so Nothing is passed in place of a parameter list.
        Dim parameters As ListDictionary = Nothing
        
        ' With QuerySource as the constructor sets it, the text is SELECT * FROM OrdemCompra, and
        ' the Boolean from LoadFromSql is returned unchanged.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, 1)

    End Function

    '''<summary>
    '''	Loads a single row of via the primary key
    '''</summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_Ocp As Short, ByVal NumeroOC_Ocp As Int32, ByVal Obra_Ocp As String) As Boolean

        ' One ListDictionary serves twice: it is the input for the declaration header, and it is
        ' the set of values handed to LoadFromSql with the finished command.
        Dim parameters As ListDictionary = New ListDictionary()
        ' where is still empty when it is joined into the SELECT text below. That text therefore
        ' ends with the bare keyword WHERE, and the real condition is appended only in the final
        ' call.
        Dim where As String = ""
    
        ' The keys are the _OrdemCompra.Parameters entries and the values are the method
        ' arguments. ListDictionary enumerates in insertion order, so the header sees Empresa_Ocp,
        ' NumeroOC_Ocp and Obra_Ocp in that sequence.
        parameters.Add(_OrdemCompra.Parameters.Empresa_Ocp, Empresa_Ocp)
        parameters.Add(_OrdemCompra.Parameters.NumeroOC_Ocp, NumeroOC_Ocp)
        parameters.Add(_OrdemCompra.Parameters.Obra_Ocp, Obra_Ocp)


        ' CriaDeclaracaoParametros turns the three entries into leading text, and the SELECT is
        ' appended after it, so a single command string carries both.
        Dim sqlCmdCab As String = CriaDeclaracaoParametros(parameters)

        ' Traced with QuerySource set to OrdemCompra, the string now ends in SELECT * FROM
        ' [OrdemCompra] WHERE followed by one space, with nothing after it yet.
        sqlCmdCab = sqlCmdCab + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where


        where = GetWherePrimaryKey()

    	
        ' The GetWherePrimaryKey condition is appended after the trailing WHERE, giving header +
        ' SELECT * FROM [OrdemCompra] WHERE + condition. The same three-entry parameter list goes
        ' along with it, and the Boolean from LoadFromSql is the result.
        Return MyBase.LoadFromSql(sqlCmdCab + where, parameters, 1)
    End Function

    ''' <summary>
    ''' Cache for ColumnNamesCOM. It stays Nothing until that method first runs and is never reset
    ''' in this class.
    ''' </summary>
    Private ags As OrdemCompraColumnNames
    
    ''' <summary>
    ''' Creates the OrdemCompraColumnNames object on the first call, and returns that same instance
    ''' on every later call on this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As OrdemCompraColumnNames

        ' The Then branch is empty and only the Else branch does work, so the effect is to create
        ' ags when it is Nothing and leave it untouched otherwise.
        If Not (ags Is Nothing) Then
            
        Else
            ags = New OrdemCompraColumnNames()
        End If

        Return ags
    
    End Function


    ''' <summary>
    ''' A single MyFields instance shared by every property below. Each access pairs one of its
    ''' members with the literal column name when calling GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    
    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property Empresa_Ocp As Short 
    
        Get
            ' Every typed property has this shape. The getter reads through the base getter that
            ' matches the property type (GetShort here), and the setter writes through its
            ' counterpart. Both act on what GetField returns for that column.
            Return (Me.GetShort(MyBase.GetField(fields.Empresa_Ocp, "Empresa_Ocp")))
        End Get
    
        Set
            ' Empresa_Ocp is the first of the three values LoadByPrimaryKey filters on. It is a
            ' Short, so values outside -32768 to 32767 cannot be passed in.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_Ocp, "Empresa_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property Obra_Ocp As String 
    
        Get
            ' String columns use GetString and SetString. The s_Obra_Ocp setter below ends in this
            ' same SetString call after its empty-string check.
            Return (Me.GetString(MyBase.GetField(fields.Obra_Ocp, "Obra_Ocp")))
        End Get
    
        Set
            MyBase.SetString(MyBase.GetField(fields.Obra_Ocp, "Obra_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property NumeroOC_Ocp As Int32 
    
        Get
            ' Together with Empresa_Ocp and Obra_Ocp, this Int32 column makes up the key that
            ' LoadByPrimaryKey binds.
            Return (Me.GetInteger(MyBase.GetField(fields.NumeroOC_Ocp, "NumeroOC_Ocp")))
        End Get
    
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumeroOC_Ocp, "NumeroOC_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property CodForn_Ocp As Int32 
    
        Get
            Return (Me.GetInteger(MyBase.GetField(fields.CodForn_Ocp, "CodForn_Ocp")))
        End Get
    
        Set
            MyBase.SetInteger(MyBase.GetField(fields.CodForn_Ocp, "CodForn_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property DataGer_Ocp As DateTime 
    
        Get
            ' DateTime columns go through GetDateTime and SetDateTime. DateTime is a value type,
            ' so this setter cannot express null; the s_DataGer_Ocp form below clears the column
            ' when given an empty string.
            Return (Me.GetDateTime(MyBase.GetField(fields.DataGer_Ocp, "DataGer_Ocp")))
        End Get
    
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataGer_Ocp, "DataGer_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property Usuario_Ocp As String 
    
        Get
            Return (Me.GetString(MyBase.GetField(fields.Usuario_Ocp, "Usuario_Ocp")))
        End Get
    
        Set
            MyBase.SetString(MyBase.GetField(fields.Usuario_Ocp, "Usuario_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property ObsPag_Ocp As String 
    
        Get
            Return (Me.GetString(MyBase.GetField(fields.ObsPag_Ocp, "ObsPag_Ocp")))
        End Get
    
        Set
            MyBase.SetString(MyBase.GetField(fields.ObsPag_Ocp, "ObsPag_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property EndPag_Ocp As String 
    
        Get
            Return (Me.GetString(MyBase.GetField(fields.EndPag_Ocp, "EndPag_Ocp")))
        End Get
    
        Set
            MyBase.SetString(MyBase.GetField(fields.EndPag_Ocp, "EndPag_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property ObsEntreg_Ocp As String 
    
        Get
            Return (Me.GetString(MyBase.GetField(fields.ObsEntreg_Ocp, "ObsEntreg_Ocp")))
        End Get
    
        Set
            MyBase.SetString(MyBase.GetField(fields.ObsEntreg_Ocp, "ObsEntreg_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property EndEntr_Ocp As String 
    
        Get
            Return (Me.GetString(MyBase.GetField(fields.EndEntr_Ocp, "EndEntr_Ocp")))
        End Get
    
        Set
            MyBase.SetString(MyBase.GetField(fields.EndEntr_Ocp, "EndEntr_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property Contato_Ocp As String 
    
        Get
            Return (Me.GetString(MyBase.GetField(fields.Contato_Ocp, "Contato_Ocp")))
        End Get
    
        Set
            MyBase.SetString(MyBase.GetField(fields.Contato_Ocp, "Contato_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property Tipo_Ocp As Byte 
    
        Get
            ' Byte columns use GetByte and SetByte, so anything set through this property lies in
            ' 0 to 255.
            Return (Me.GetByte(MyBase.GetField(fields.Tipo_Ocp, "Tipo_Ocp")))
        End Get
    
        Set
            MyBase.SetByte(MyBase.GetField(fields.Tipo_Ocp, "Tipo_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property EmpPaga_Ocp As Int32 
    
        Get
            Return (Me.GetInteger(MyBase.GetField(fields.EmpPaga_Ocp, "EmpPaga_Ocp")))
        End Get
    
        Set
            MyBase.SetInteger(MyBase.GetField(fields.EmpPaga_Ocp, "EmpPaga_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property EmpFatura_Ocp As Int32 
    
        Get
            Return (Me.GetInteger(MyBase.GetField(fields.EmpFatura_Ocp, "EmpFatura_Ocp")))
        End Get
    
        Set
            MyBase.SetInteger(MyBase.GetField(fields.EmpFatura_Ocp, "EmpFatura_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property Desc_Ocp As Double 
    
        Get
            ' Desc_Ocp is the only Double column in this class and is read and written through
            ' GetDouble and SetDouble.
            Return (Me.GetDouble(MyBase.GetField(fields.Desc_Ocp, "Desc_Ocp")))
        End Get
    
        Set
            MyBase.SetDouble(MyBase.GetField(fields.Desc_Ocp, "Desc_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property TipoPgto_Ocp As Byte 
    
        Get
            Return (Me.GetByte(MyBase.GetField(fields.TipoPgto_Ocp, "TipoPgto_Ocp")))
        End Get
    
        Set
            MyBase.SetByte(MyBase.GetField(fields.TipoPgto_Ocp, "TipoPgto_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property TemFrete_Ocp As Int32 
    
        Get
            ' Although it sits among flag-like names, TemFrete_Ocp is typed Int32 and takes the
            ' GetInteger and SetInteger path like the other Int32 columns.
            Return (Me.GetInteger(MyBase.GetField(fields.TemFrete_Ocp, "TemFrete_Ocp")))
        End Get
    
        Set
            MyBase.SetInteger(MyBase.GetField(fields.TemFrete_Ocp, "TemFrete_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property TipoEndPag_Ocp As Byte 
    
        Get
            Return (Me.GetByte(MyBase.GetField(fields.TipoEndPag_Ocp, "TipoEndPag_Ocp")))
        End Get
    
        Set
            MyBase.SetByte(MyBase.GetField(fields.TipoEndPag_Ocp, "TipoEndPag_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property TipoEndEntr_Ocp As Byte 
    
        Get
            Return (Me.GetByte(MyBase.GetField(fields.TipoEndEntr_Ocp, "TipoEndEntr_Ocp")))
        End Get
    
        Set
            MyBase.SetByte(MyBase.GetField(fields.TipoEndEntr_Ocp, "TipoEndEntr_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property NumCot_Ocp As Int32 
    
        Get
            Return (Me.GetInteger(MyBase.GetField(fields.NumCot_Ocp, "NumCot_Ocp")))
        End Get
    
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumCot_Ocp, "NumCot_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property Origem_Ocp As Byte 
    
        Get
            Return (Me.GetByte(MyBase.GetField(fields.Origem_Ocp, "Origem_Ocp")))
        End Get
    
        Set
            MyBase.SetByte(MyBase.GetField(fields.Origem_Ocp, "Origem_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property Obs_Ocp As String 
    
        Get
            Return (Me.GetString(MyBase.GetField(fields.Obs_Ocp, "Obs_Ocp")))
        End Get
    
        Set
            MyBase.SetString(MyBase.GetField(fields.Obs_Ocp, "Obs_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property TransfCusto_Ocp As Byte 
    
        Get
            Return (Me.GetByte(MyBase.GetField(fields.TransfCusto_Ocp, "TransfCusto_Ocp")))
        End Get
    
        Set
            MyBase.SetByte(MyBase.GetField(fields.TransfCusto_Ocp, "TransfCusto_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property Anexos_Ocp As Byte 
    
        Get
            Return (Me.GetByte(MyBase.GetField(fields.Anexos_Ocp, "Anexos_Ocp")))
        End Get
    
        Set
            MyBase.SetByte(MyBase.GetField(fields.Anexos_Ocp, "Anexos_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property CasaDecQtde_Ocp As Byte 
    
        Get
            Return (Me.GetByte(MyBase.GetField(fields.CasaDecQtde_Ocp, "CasaDecQtde_Ocp")))
        End Get
    
        Set
            MyBase.SetByte(MyBase.GetField(fields.CasaDecQtde_Ocp, "CasaDecQtde_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property CasaDecPreco_Ocp As Byte 
    
        Get
            Return (Me.GetByte(MyBase.GetField(fields.CasaDecPreco_Ocp, "CasaDecPreco_Ocp")))
        End Get
    
        Set
            MyBase.SetByte(MyBase.GetField(fields.CasaDecPreco_Ocp, "CasaDecPreco_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property NumAc_Ocp As Int32 
    
        Get
            Return (Me.GetInteger(MyBase.GetField(fields.NumAc_Ocp, "NumAc_Ocp")))
        End Get
    
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumAc_Ocp, "NumAc_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property StatusEnvio_Ocp As Byte 
    
        Get
            Return (Me.GetByte(MyBase.GetField(fields.StatusEnvio_Ocp, "StatusEnvio_Ocp")))
        End Get
    
        Set
            MyBase.SetByte(MyBase.GetField(fields.StatusEnvio_Ocp, "StatusEnvio_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property DataEnvioEmail_Ocp As DateTime 
    
        Get
            ' Along with DataGer_Ocp and DataConfReceb_Ocp, this is one of the three DateTime
            ' columns here, all using the same GetDateTime and SetDateTime pair.
            Return (Me.GetDateTime(MyBase.GetField(fields.DataEnvioEmail_Ocp, "DataEnvioEmail_Ocp")))
        End Get
    
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataEnvioEmail_Ocp, "DataEnvioEmail_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property EMailFornecedor_Ocp As String 
    
        Get
            Return (Me.GetString(MyBase.GetField(fields.EMailFornecedor_Ocp, "EMailFornecedor_Ocp")))
        End Get
    
        Set
            MyBase.SetString(MyBase.GetField(fields.EMailFornecedor_Ocp, "EMailFornecedor_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property QuemConfReceb_Ocp As String 
    
        Get
            Return (Me.GetString(MyBase.GetField(fields.QuemConfReceb_Ocp, "QuemConfReceb_Ocp")))
        End Get
    
        Set
            MyBase.SetString(MyBase.GetField(fields.QuemConfReceb_Ocp, "QuemConfReceb_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property DataConfReceb_Ocp As DateTime 
    
        Get
            Return (Me.GetDateTime(MyBase.GetField(fields.DataConfReceb_Ocp, "DataConfReceb_Ocp")))
        End Get
    
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataConfReceb_Ocp, "DataConfReceb_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property QtdeDiasEntreg_Ocp As Int32 
    
        Get
            Return (Me.GetInteger(MyBase.GetField(fields.QtdeDiasEntreg_Ocp, "QtdeDiasEntreg_Ocp")))
        End Get
    
        Set
            MyBase.SetInteger(MyBase.GetField(fields.QtdeDiasEntreg_Ocp, "QtdeDiasEntreg_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property StatusConfForn_Ocp As Byte 
    
        Get
            ' Another Byte column. Like the others of its type, it accepts only 0 to 255 through
            ' this property.
            Return (Me.GetByte(MyBase.GetField(fields.StatusConfForn_Ocp, "StatusConfForn_Ocp")))
        End Get
    
        Set
            MyBase.SetByte(MyBase.GetField(fields.StatusConfForn_Ocp, "StatusConfForn_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property ObsConfForn_Ocp As String 
    
        Get
            Return (Me.GetString(MyBase.GetField(fields.ObsConfForn_Ocp, "ObsConfForn_Ocp")))
        End Get
    
        Set
            MyBase.SetString(MyBase.GetField(fields.ObsConfForn_Ocp, "ObsConfForn_Ocp"), Value)
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property s_Empresa_Ocp As String 
    
        Get

            ' IsColumnNull is checked before GetField is called, so a null Empresa_Ocp reads back
            ' as an empty string without passing through the Short conversion.
            If IsColumnNull("Empresa_Ocp") Then
                Return String.Empty
            Else
                ' A non-null value is turned into text by GetShortAsString. Together with the
                ' setter below, this lets a null column round-trip as an empty string.
                Return (Me.GetShortAsString(MyBase.GetField(fields.Empresa_Ocp, "Empresa_Ocp")))
            End if
        
        End Get
    
        Set
            
            ' An empty Value marks the column null instead of converting it. Visual Basic string
            ' comparison treats Nothing as equal to String.Empty, so assigning Nothing also clears
            ' the column.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_Ocp")
            else

            	' Any other text is converted by SetShortAsString and stored through the typed
            	' Empresa_Ocp property, so it ends in the same SetShort call as a direct
            	' assignment. For example, assigning an empty string nulls the column, and a later
            	' read of s_Empresa_Ocp returns an empty string again.
            	Empresa_Ocp = MyBase.SetShortAsString(Value)
                
            End If
        
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property s_Obra_Ocp As String 
    
        Get

            ' The null check runs first here as well, so a null Obra_Ocp, one of the key columns,
            ' reads as an empty string.
            If IsColumnNull("Obra_Ocp") Then
                Return String.Empty
            Else
                Return (Me.GetStringAsString(MyBase.GetField(fields.Obra_Ocp, "Obra_Ocp")))
            End if
        
        End Get
    
        Set
            
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_Ocp")
            else

            	' For String columns, an empty string can never be stored through this property.
            	' It always becomes a null column, and only non-empty text reaches SetString
            	' through Obra_Ocp.
            	Obra_Ocp = MyBase.SetStringAsString(Value)
                
            End If
        
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property s_NumeroOC_Ocp As String 
    
        Get

            If IsColumnNull("NumeroOC_Ocp") Then
                Return String.Empty
            Else
                ' Int32 columns are rendered as text by GetIntegerAsString.
                Return (Me.GetIntegerAsString(MyBase.GetField(fields.NumeroOC_Ocp, "NumeroOC_Ocp")))
            End if
        
        End Get
    
        Set
            
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumeroOC_Ocp")
            else

            	' The assignment goes through the NumeroOC_Ocp property, so a key column set from
            	' text follows the same SetInteger path as one set directly.
            	NumeroOC_Ocp = MyBase.SetIntegerAsString(Value)
                
            End If
        
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property s_CodForn_Ocp As String 
    
        Get

            ' A null CodForn_Ocp reads as an empty string, which distinguishes it from a stored
            ' value rendered by GetIntegerAsString.
            If IsColumnNull("CodForn_Ocp") Then
                Return String.Empty
            Else
                Return (Me.GetIntegerAsString(MyBase.GetField(fields.CodForn_Ocp, "CodForn_Ocp")))
            End if
        
        End Get
    
        Set
            
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodForn_Ocp")
            else

            	' Non-empty text is converted by SetIntegerAsString and then written through
            	' CodForn_Ocp and SetInteger.
            	CodForn_Ocp = MyBase.SetIntegerAsString(Value)
                
            End If
        
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property s_DataGer_Ocp As String 
    
        Get

            ' A null DataGer_Ocp reads as an empty string, so callers can see a missing date here
            ' that the typed DateTime property cannot show.
            If IsColumnNull("DataGer_Ocp") Then
                Return String.Empty
            Else
                ' The text of a stored date comes from GetDateTimeAsString, so its format is
                ' whatever that helper produces.
                Return (Me.GetDateTimeAsString(MyBase.GetField(fields.DataGer_Ocp, "DataGer_Ocp")))
            End if
        
        End Get
    
        Set
            
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataGer_Ocp")
            else

            	' Non-empty text is converted by SetDateTimeAsString and stored through
            	' DataGer_Ocp. An empty string is the only way in this class to null this column.
            	DataGer_Ocp = MyBase.SetDateTimeAsString(Value)
                
            End If
        
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property s_Usuario_Ocp As String 
    
        Get

            ' Same null-to-empty mapping as the other string columns: a null Usuario_Ocp and an
            ' empty one cannot be told apart through this getter.
            If IsColumnNull("Usuario_Ocp") Then
                Return String.Empty
            Else
                Return (Me.GetStringAsString(MyBase.GetField(fields.Usuario_Ocp, "Usuario_Ocp")))
            End if
        
        End Get
    
        Set
            
            If String.Empty = Value Then
                MyBase.SetColumnNull("Usuario_Ocp")
            else

            	' Only non-empty text reaches SetString via Usuario_Ocp. An empty string nulls the
            	' column instead.
            	Usuario_Ocp = MyBase.SetStringAsString(Value)
                
            End If
        
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property s_ObsPag_Ocp As String 
    
        Get

            If IsColumnNull("ObsPag_Ocp") Then
                Return String.Empty
            Else
                ' A non-null value is returned as text by GetStringAsString.
                Return (Me.GetStringAsString(MyBase.GetField(fields.ObsPag_Ocp, "ObsPag_Ocp")))
            End if
        
        End Get
    
        Set
            
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObsPag_Ocp")
            else

            	' Non-empty text goes through SetStringAsString and then the ObsPag_Ocp property.
            	' An empty string or Nothing nulls the column.
            	ObsPag_Ocp = MyBase.SetStringAsString(Value)
                
            End If
        
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property s_EndPag_Ocp As String 
    
        Get

            ' The null check comes first, so a null EndPag_Ocp never reaches GetField through this
            ' getter.
            If IsColumnNull("EndPag_Ocp") Then
                Return String.Empty
            Else
                Return (Me.GetStringAsString(MyBase.GetField(fields.EndPag_Ocp, "EndPag_Ocp")))
            End if
        
        End Get
    
        Set
            
            If String.Empty = Value Then
                MyBase.SetColumnNull("EndPag_Ocp")
            else

            	' Writing an empty string here clears EndPag_Ocp to null rather than storing an
            	' empty value.
            	EndPag_Ocp = MyBase.SetStringAsString(Value)
                
            End If
        
        End Set
    
    End Property

    ''' <summary>
    '''	Data access model properties for OrdemCompra
    ''' </summary>
    Public Overridable Property s_ObsEntreg_Ocp As String 
    
        Get

            ' As with the other s_ string properties, a null ObsEntreg_Ocp reads back as an empty
            ' string.
            If IsColumnNull("ObsEntreg_Ocp") Then
                Return String.Empty
            Else
                Return (Me.GetStringAsString(MyBase.GetField(fields.ObsEntreg_Ocp, "ObsEntreg_Ocp")))
            End if
        
        End Get
    
        Set
            
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObsEntreg_Ocp")
            else

            	' Non-empty text is stored through ObsEntreg_Ocp and SetString. An empty string or
            	' Nothing marks the column null.
            	ObsEntreg_Ocp = MyBase.SetStringAsString(Value)
                
            End If
        
        End Set
    
    End Property

End Class
