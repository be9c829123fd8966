' Maps one database table, named by QuerySource, onto a row-cursor entity built on
' SqlClientEntity. It offers typed and string accessors for the table's fifteen columns, builders
' for INSERT, UPDATE and DELETE commands, and helpers that build queries. Rows enter through
' LoadAll or LoadByPrimaryKey and are read or written through the column properties. AddNew and
' GetInfoData move rows to and from a ConfigPadraoEmailInfo record. Insert, Alter and AddNew first
' run ValidaDadosNotNull, which rejects a record missing any of five required columns. The nested
' Where, Aggregate and Joins helpers register conditions on the base Query and cache one per
' column until they are reset.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB



''' <summary>
''' Declared MustInherit, so a subclass has to be instantiated. ConfigPadraoEmailInfo is the record
''' type that AddNew, Insert, Alter, Delete and GetInfoData pass in and out.
''' </summary>
Public MustInherit Class _ConfigPadraoEmail
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is set before anything else runs. Every SQL string built here and every Where
    ''' registration reads it as the table name.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "ConfigPadraoEmail"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base with no validation and no copying. The overload that takes
    ''' a ConfigPadraoEmailInfo is the one that checks required fields and fills the row.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
        
    End Sub
    
    ''' <summary>
    ''' Reads every row of the table. It returns whatever LoadFromSql reports.
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean

        ' Stays Nothing because the statement has no placeholders to bind.
        Dim parms As ListDictionary = Nothing            
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
    
    End Function
    
    ''' <summary>
    ''' Loads the row whose Num_cpe equals the argument. The value is paired with the key Parameter
    ''' in a ListDictionary. The parameter-declaration prefix is generated from that dictionary, and
    ''' the WHERE condition comes from the base GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal Num_cpe As Int16) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim sWherePk As String = ""
        ' The dictionary key is a fresh Parameter from Parameters.Num_cpe and the value is the
        ' Int16 argument. The declaration prefix and LoadFromSql both receive this same
        ' dictionary, so they see the same single parameter.
        parms.Add(_ConfigPadraoEmail.Parameters.Num_cpe, Num_cpe)

        ' The generated declaration text is placed first, and the SELECT is appended to it. The
        ' order matters because the condition added later refers to the declared parameter.
        Dim sqlCmdString As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        
        ' sWherePk is still empty here, so this text ends at "WHERE ". The key condition is
        ' appended only in the LoadFromSql call. Moving the GetWherePrimaryKey assignment above
        ' this line would put the condition into the string twice.
        sqlCmdString &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWherePk

        ' Fetched after the SELECT text is built, then appended once, on the next line.
        sWherePk = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlCmdString & sWherePk, parms, CommandTypeEnum.adCmdText)
        
    End Function
    
    ''' <summary>
    ''' Holds one Field slot per column. Each typed accessor passes its slot and the column name to
    ''' GetField. The fifteen slots match the fifteen parameters appended in CreateParameters.
    ''' </summary>
    Private Class MyFields
        Public Property [Num_cpe] As Field
        Public Property [AssuntoPadrao_cpe] As Field
        Public Property [CorpoEmailPadrao_cpe] As Field
        Public Property [UsrAlt_cpe] As Field
        Public Property [UsrCad_cpe] As Field
        Public Property [Empresa_cpe] As Field
        Public Property [Obra_cpe] As Field
        Public Property [Principal_cpe] As Field
        Public Property [TipoEmail_cpe] As Field
        Public Property [Descr_cpe] As Field
        Public Property [DataCad_cpe] As Field
        Public Property [DataAlt_cpe] As Field
        Public Property [EmailRemetenteCorp_cpe] As Field
        Public Property [EmailCco_cpe] As Field
        Public Property [EmailCc_cpe] As Field
    End Class


    ''' <summary>
    ''' Lazily creates one ConfigPadraoEmailColumnNames for this entity and returns the same
    ''' instance on later calls. This gives COM callers the names that ColumnNames holds as
    ''' constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigPadraoEmailColumnNames
        If IsNothing(kp) Then              
            kp = New ConfigPadraoEmailColumnNames()
        End If
        Return kp
    End Function

    ''' <summary>
    ''' Cache for ColumnNamesCOM. It is Nothing until the first call.
    ''' </summary>
    Private kp As ConfigPadraoEmailColumnNames

    ''' <summary>
    ''' Typed accessor for the key column. Every typed property below has the same shape: get the
    ''' column's Field through GetField, then read or write it with the base Get or Set method for
    ''' that type. Int16 matches the SmallInt declared in Parameters.Num_cpe.
    ''' </summary>
    Public Overridable Property Num_cpe() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Num_cpe, "Num_cpe"))
        End Get
        Set(ByVal value As Int16)
            ' AddNew writes the record's key through this setter, so the row found by
            ' FindByPrimaryKey gets its own key value back.
            MyBase.SetShort(MyBase.GetField(fields.Num_cpe, "Num_cpe"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' VarChar of length 255 in Parameters. ValidaDadosNotNull rejects a record whose value is
    ''' Nothing. AddNew and GetInfoData copy it without a null test.
    ''' </summary>
    Public Overridable Property AssuntoPadrao_cpe() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.AssuntoPadrao_cpe, "AssuntoPadrao_cpe"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.AssuntoPadrao_cpe, "AssuntoPadrao_cpe"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Declared as NText with size 1073741823, the largest character count NText allows. It is
    ''' required, like AssuntoPadrao_cpe, and copied without a null test.
    ''' </summary>
    Public Overridable Property CorpoEmailPadrao_cpe() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CorpoEmailPadrao_cpe, "CorpoEmailPadrao_cpe"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CorpoEmailPadrao_cpe, "CorpoEmailPadrao_cpe"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' VarChar of length 8. It is optional: AddNew and GetInfoData check it for null before
    ''' copying, and validation ignores it.
    ''' </summary>
    Public Overridable Property UsrAlt_cpe() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_cpe, "UsrAlt_cpe"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_cpe, "UsrAlt_cpe"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' VarChar of length 8 and required. A Nothing value in the record makes ValidaDadosNotNull
    ''' list it.
    ''' </summary>
    Public Overridable Property UsrCad_cpe() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cpe, "UsrCad_cpe"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_cpe, "UsrCad_cpe"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Int16, declared as SmallInt. It is optional, so in AddNew a null column is carried over by
    ''' SetColumnNull and not by this setter.
    ''' </summary>
    Public Overridable Property Empresa_cpe() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cpe, "Empresa_cpe"))
        End Get
        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_cpe, "Empresa_cpe"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' VarChar of length 5, optional. AddNew and GetInfoData check it for null before copying.
    ''' </summary>
    Public Overridable Property Obra_cpe() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_cpe, "Obra_cpe"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_cpe, "Obra_cpe"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Bit in Parameters. No null test is made before copying it in AddNew or GetInfoData.
    ''' </summary>
    Public Overridable Property Principal_cpe() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Principal_cpe, "Principal_cpe"))
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Principal_cpe, "Principal_cpe"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' Byte, matching TinyInt, so it holds values from 0 to 255. It is copied without a null test
    ''' in AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property TipoEmail_cpe() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoEmail_cpe, "TipoEmail_cpe"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoEmail_cpe, "TipoEmail_cpe"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' VarChar of length 100 and required by ValidaDadosNotNull.
    ''' </summary>
    Public Overridable Property Descr_cpe() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_cpe, "Descr_cpe"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_cpe, "Descr_cpe"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' DateTime and required. A DateTime member cannot be Nothing, so validation compares it with a
    ''' midnight value instead.
    ''' </summary>
    Public Overridable Property DataCad_cpe() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cpe, "DataCad_cpe"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cpe, "DataCad_cpe"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' DateTime and optional. AddNew copies a null through SetColumnNull, and GetInfoData skips it
    ''' when null.
    ''' </summary>
    Public Overridable Property DataAlt_cpe() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_cpe, "DataAlt_cpe"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_cpe, "DataAlt_cpe"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' VarChar of length 150 and optional. A null is carried by SetColumnNull in AddNew and skipped
    ''' in GetInfoData.
    ''' </summary>
    Public Overridable Property EmailRemetenteCorp_cpe() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.EmailRemetenteCorp_cpe, "EmailRemetenteCorp_cpe"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.EmailRemetenteCorp_cpe, "EmailRemetenteCorp_cpe"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' VarChar of length 150 and optional, handled the same way as EmailRemetenteCorp_cpe.
    ''' </summary>
    Public Overridable Property EmailCco_cpe() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.EmailCco_cpe, "EmailCco_cpe"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.EmailCco_cpe, "EmailCco_cpe"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' VarChar of length 150 and optional, handled the same way as EmailCco_cpe.
    ''' </summary>
    Public Overridable Property EmailCc_cpe() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.EmailCc_cpe, "EmailCc_cpe"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.EmailCc_cpe, "EmailCc_cpe"), value)
        End Set
    End Property
    
    ''' <summary>
    ''' String view of Num_cpe. The getter maps a null column to String.Empty and otherwise formats
    ''' the value with GetShortAsString. The setter maps String.Empty to a null column and otherwise
    ''' converts with SetShortAsString, then writes through the typed property. Example: setting
    ''' "12" stores 12, and setting "" makes the column null.
    ''' </summary>
    Public Overridable Property s_Num_cpe() As String
        Get
            ' IsColumnNull is checked first, so the typed reader is never asked for a null value.
            If MyBase.IsColumnNull("Num_cpe") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_cpe, "Num_cpe"))
            End If
        End Get
        Set(ByVal value As String)
            ' In Visual Basic, comparing Nothing with String.Empty by = is True, so assigning
            ' Nothing also nulls the column. A string of spaces is not empty and goes to the
            ' converter.
            If String.Empty = value Then
                MyBase.SetColumnNull("Num_cpe")
            Else
                ' The result is written through Num_cpe, so the string path ends in the same
                ' SetShort call as the typed one.
                Me.Num_cpe = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' For string columns, a stored empty string and a null column both read back as String.Empty
    ''' here. Writing String.Empty stores null, so a round trip through this property turns an empty
    ''' string into null.
    ''' </summary>
    Public Overridable Property s_AssuntoPadrao_cpe() As String
        Get
            If MyBase.IsColumnNull("AssuntoPadrao_cpe") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.AssuntoPadrao_cpe, "AssuntoPadrao_cpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("AssuntoPadrao_cpe")
            Else
                ' A non-empty value is passed through SetStringAsString and then the typed setter.
                Me.AssuntoPadrao_cpe = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same null mapping as s_AssuntoPadrao_cpe, over the NText column.
    ''' </summary>
    Public Overridable Property s_CorpoEmailPadrao_cpe() As String
        Get
            If MyBase.IsColumnNull("CorpoEmailPadrao_cpe") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CorpoEmailPadrao_cpe, "CorpoEmailPadrao_cpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CorpoEmailPadrao_cpe")
            Else
                Me.CorpoEmailPadrao_cpe = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same null mapping for the optional user column of length 8.
    ''' </summary>
    Public Overridable Property s_UsrAlt_cpe() As String
        Get
            If MyBase.IsColumnNull("UsrAlt_cpe") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_cpe, "UsrAlt_cpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrAlt_cpe")
            Else
                Me.UsrAlt_cpe = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same null mapping, but UsrCad_cpe is required, so assigning "" here later fails validation
    ''' if the row is copied into a record and passed to Insert or Alter.
    ''' </summary>
    Public Overridable Property s_UsrCad_cpe() As String
        Get
            If MyBase.IsColumnNull("UsrCad_cpe") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cpe, "UsrCad_cpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrCad_cpe")
            Else
                Me.UsrCad_cpe = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same pattern as s_Num_cpe for the optional SmallInt column. Example: "7" is converted by
    ''' SetShortAsString and stored as the Int16 7.
    ''' </summary>
    Public Overridable Property s_Empresa_cpe() As String
        Get
            If MyBase.IsColumnNull("Empresa_cpe") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cpe, "Empresa_cpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Empresa_cpe")
            Else
                Me.Empresa_cpe = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same null mapping for the VarChar column of length 5.
    ''' </summary>
    Public Overridable Property s_Obra_cpe() As String
        Get
            If MyBase.IsColumnNull("Obra_cpe") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_cpe, "Obra_cpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Obra_cpe")
            Else
                Me.Obra_cpe = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text form of the Bit column. The text produced by GetBooleanAsString and the text accepted
    ''' by SetBooleanAsString are set by the base class.
    ''' </summary>
    Public Overridable Property s_Principal_cpe() As String
        Get
            If MyBase.IsColumnNull("Principal_cpe") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Principal_cpe, "Principal_cpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Principal_cpe")
            Else
                Me.Principal_cpe = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text form of the TinyInt column, formatted by GetByteAsString and parsed by SetByteAsString.
    ''' Example: "3" stores the Byte 3.
    ''' </summary>
    Public Overridable Property s_TipoEmail_cpe() As String
        Get
            If MyBase.IsColumnNull("TipoEmail_cpe") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoEmail_cpe, "TipoEmail_cpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("TipoEmail_cpe")
            Else
                Me.TipoEmail_cpe = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same null mapping for the required VarChar column of length 100.
    ''' </summary>
    Public Overridable Property s_Descr_cpe() As String
        Get
            If MyBase.IsColumnNull("Descr_cpe") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_cpe, "Descr_cpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Descr_cpe")
            Else
                Me.Descr_cpe = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Text form of DataCad_cpe. The date format on read and the parsing on write come from the
    ''' base GetDateTimeAsString and SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataCad_cpe() As String
        Get
            If MyBase.IsColumnNull("DataCad_cpe") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_cpe, "DataCad_cpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataCad_cpe")
            Else
                Me.DataCad_cpe = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same as s_DataCad_cpe for the optional DataAlt_cpe. String.Empty clears the date to null.
    ''' </summary>
    Public Overridable Property s_DataAlt_cpe() As String
        Get
            If MyBase.IsColumnNull("DataAlt_cpe") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_cpe, "DataAlt_cpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataAlt_cpe")
            Else
                Me.DataAlt_cpe = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same null mapping for the VarChar column of length 150.
    ''' </summary>
    Public Overridable Property s_EmailRemetenteCorp_cpe() As String
        Get
            If MyBase.IsColumnNull("EmailRemetenteCorp_cpe") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.EmailRemetenteCorp_cpe, "EmailRemetenteCorp_cpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("EmailRemetenteCorp_cpe")
            Else
                Me.EmailRemetenteCorp_cpe = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same null mapping for the VarChar column of length 150.
    ''' </summary>
    Public Overridable Property s_EmailCco_cpe() As String
        Get
            If MyBase.IsColumnNull("EmailCco_cpe") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.EmailCco_cpe, "EmailCco_cpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("EmailCco_cpe")
            Else
                Me.EmailCco_cpe = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same null mapping for the VarChar column of length 150.
    ''' </summary>
    Public Overridable Property s_EmailCc_cpe() As String
        Get
            If MyBase.IsColumnNull("EmailCc_cpe") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.EmailCc_cpe, "EmailCc_cpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("EmailCc_cpe")
            Else
                Me.EmailCc_cpe = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    

    ''' <summary>
    ''' Created on first use and kept by this entity, so its per-column cache of conditions lasts
    ''' until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If IsNothing(_whereClause) Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property        
    
    ''' <summary>
    ''' Created on first use and kept by this entity, so its per-column cache lasts until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If IsNothing(_aggregateClause) Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property        
    

    ''' <summary>
    ''' Backing field for Where. It is Nothing until the first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Backing field for Aggregate. It is Nothing until the first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    
    ''' <summary>
    ''' Per-entity set of Field slots that every typed accessor hands to GetField.
    ''' </summary>
    Private fields As New MyFields()         

    ''' <summary>
    ''' Builds a positional INSERT over all fifteen parameters. For each parameter, its name without
    ''' "@" becomes a bracketed column and a "?" placeholder is added, so column order and value
    ''' order both follow CreateParameters. With only Num_cpe and AssuntoPadrao_cpe, the loop would
    ''' give "[Num_cpe],[AssuntoPadrao_cpe]," and "?,?,". The trailing commas are then cut.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command
        Dim cols As StringBuilder
        Dim values As StringBuilder
        
        cmd = New Command()
        cols = New StringBuilder()
        values = New StringBuilder()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        ' The parameters are created from a name, a type and a size only. The command carries them
        ' in column order for the base to use.
        CreateParameters(cmd)

        For Each parameterValue As Parameter In cmd.Parameters
            cols.Append("[")
            ' Replace removes every "@", so each parameter name has to be its column name with the
            ' prefix added.
            cols.Append(parameterValue.Name.Replace("@", ""))  
            cols.Append("],")
            ' One "?" per parameter keeps the value count equal to the column count.
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the last comma of each list. This assumes at least one
        ' parameter, and CreateParameters always appends fifteen.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
            cols.ToString(0, cols.Length - 1), _
            values.ToString(0, values.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same fifteen parameters as the insert. The statement text comes from the base
    ''' GetSQLUpdate, which receives the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command
        cmd = New Command()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        ' Filled before GetSQLUpdate runs, because the text is built from the collection.
        CreateParameters(cmd)
        
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        
        Return cmd
    End Function

    ''' <summary>
    ''' Carries only the key parameter. The declaration prefix comes first and the DELETE with the
    ''' base key condition follows, in the same order as LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sql As New StringBuilder
        Dim cmd As Command = New Command
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_cpe)
        ' CommandText is assigned here, so it starts with the prefix. The next line must use &= to
        ' keep that prefix.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
                
        Return cmd
        
    End Function
    
    ''' <summary>
    ''' This order sets the column order of the INSERT and the order of the collection GetSQLUpdate
    ''' receives. The INSERT uses positional "?" placeholders, so values must be bound in this same
    ''' order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        
        cmd.Parameters.Append(Parameters.Num_cpe)
        cmd.Parameters.Append(Parameters.AssuntoPadrao_cpe)
        cmd.Parameters.Append(Parameters.CorpoEmailPadrao_cpe)
        cmd.Parameters.Append(Parameters.UsrAlt_cpe)
        cmd.Parameters.Append(Parameters.UsrCad_cpe)
        cmd.Parameters.Append(Parameters.Empresa_cpe)
        cmd.Parameters.Append(Parameters.Obra_cpe)
        cmd.Parameters.Append(Parameters.Principal_cpe)
        cmd.Parameters.Append(Parameters.TipoEmail_cpe)
        cmd.Parameters.Append(Parameters.Descr_cpe)
        cmd.Parameters.Append(Parameters.DataCad_cpe)
        cmd.Parameters.Append(Parameters.DataAlt_cpe)
        cmd.Parameters.Append(Parameters.EmailRemetenteCorp_cpe)
        cmd.Parameters.Append(Parameters.EmailCco_cpe)
        cmd.Parameters.Append(Parameters.EmailCc_cpe)
    End Sub
    
    ''' <summary>
    ''' Reports Num_cpe as the only key column of the table.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        
        Return New String() {"Num_cpe"}
        
    End Function      
    
    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward. Example: with
    ''' RowCount 5, Index 2 rewinds and calls MoveNext twice, landing on the third row. Index 7
    ''' (or 5) steps 4 times, leaving the cursor on the last row. Index 0 or any negative index
    ''' leaves it on the first row. Cost is linear in Index, since each call starts from the
    ''' first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An out-of-range index is not an error. It walks the whole set and ends on the last
        ' row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' The loop runs RowCount - 1 times, stepping from the first row to the last. With
            ' RowCount 0, Index 0 reaches this branch and the loop body never runs.
            For count As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next count
            Return
        End If
        
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If
        
        Me.Rewind()
        For count As Integer = 0 To Index - 1
            Me.MoveNext()
        Next count

    End Sub
    
    
    ''' <summary>
    ''' The proxy is created once and handed to Query through SetJoins at that moment. Later reads
    ''' return the same proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If IsNothing(_joins) Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
        
    ''' <summary>
    ''' Backing field for Joins. It is Nothing until the first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    
    
    ''' <summary>
    ''' Runs the not-null check. The Catch only rethrows with a bare Throw, so exceptions, including
    ''' ExceptionValoresInvalidos, reach the caller with their original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal [objConfigPadraoEmailInfo] As [ConfigPadraoEmailInfo])
        
        Try
            ValidaDadosNotNull([objConfigPadraoEmailInfo])
        Catch ex As System.Exception
            Throw
        End Try 
    End Sub 

    Private Sub ValidaDELETE(ByVal Num_cpe As Int16)

    End Sub
    

    
    ''' <summary>
    ''' Collects the name of each missing required column, each followed by a comma, and throws one
    ''' ExceptionValoresInvalidos that lists them all. Example: a record with UsrCad_cpe and
    ''' Descr_cpe both Nothing yields "UsrCad_cpe,Descr_cpe," in check order. Optional columns are
    ''' not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal [objConfigPadraoEmailInfo] As [ConfigPadraoEmailInfo])
        Dim ParamFaltantes As String = ""
        
        Try
         
            ' The string columns are tested with Is Nothing only, so an empty string passes as
            ' present.
            If objConfigPadraoEmailInfo.AssuntoPadrao_cpe Is Nothing Then ParamFaltantes += "AssuntoPadrao_cpe,"
            If objConfigPadraoEmailInfo.CorpoEmailPadrao_cpe Is Nothing Then ParamFaltantes += "CorpoEmailPadrao_cpe,"
            If objConfigPadraoEmailInfo.UsrCad_cpe Is Nothing Then ParamFaltantes += "UsrCad_cpe,"
            If objConfigPadraoEmailInfo.Descr_cpe Is Nothing Then ParamFaltantes += "Descr_cpe,"
            ' DateTime cannot be Nothing, so DataCad_cpe is compared with the midnight value CDate
            ' builds. A match adds the column to the missing list.
            If objConfigPadraoEmailInfo.DataCad_cpe = CDate("#12:00:00 AM#") Then ParamFaltantes += "DataCad_cpe,"
            
            ' An empty list means every required value is present, and the method returns without
            ' throwing.
            If ParamFaltantes <> "" Then
                Throw New ExceptionValoresInvalidos("", ParamFaltantes)
            End If
        
        Catch ex As System.Exception
            
            Throw
            
        End Try 
        
    End Sub
    
    
    ''' <summary>
    ''' Validates, then picks the row to fill. With no rows loaded it always adds a new row.
    ''' Otherwise it looks up the record's key with FindByPrimaryKey and adds a new row only when
    ''' the view is left at EOF, so a row with an existing key is overwritten in place. Example:
    ''' with keys 1, 2 and 3 loaded, Num_cpe 2 rewrites that row and Num_cpe 4 appends a new one.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal [objConfigPadraoEmailInfo] As [ConfigPadraoEmailInfo])
        
        Try
            Me.ValidaDados([objConfigPadraoEmailInfo])
            ' RowCount 0 skips the lookup, since there is nothing to match against.
            If Me.RowCount <> 0 Then
                'Começo Metodo AddNew 
                MyBase.FindByPrimaryKey([objConfigPadraoEmailInfo])
                ' When the key is found, the cursor stays on that row and the assignments below
                ' update it.
                If Me.DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If
            ' para cada member
            
            Me.Num_cpe = [objConfigPadraoEmailInfo].Num_cpe
            ' Required columns are copied directly. Validation has already rejected Nothing for
            ' the required strings.
            Me.AssuntoPadrao_cpe = [objConfigPadraoEmailInfo].AssuntoPadrao_cpe
            Me.CorpoEmailPadrao_cpe = [objConfigPadraoEmailInfo].CorpoEmailPadrao_cpe
            ' For optional columns, the source record's null flag is read by column name and a
            ' null is copied with SetColumnNull, because the typed setters cannot carry a null.
            If [objConfigPadraoEmailInfo].IsColumnNull([objConfigPadraoEmailInfo].ColumnNames().UsrAlt_cpe) Then
                Me.SetColumnNull([objConfigPadraoEmailInfo].ColumnNames().UsrAlt_cpe)
            Else
                Me.UsrAlt_cpe = [objConfigPadraoEmailInfo].UsrAlt_cpe
            End If
            Me.UsrCad_cpe = [objConfigPadraoEmailInfo].UsrCad_cpe
            If [objConfigPadraoEmailInfo].IsColumnNull([objConfigPadraoEmailInfo].ColumnNames().Empresa_cpe) Then
                Me.SetColumnNull([objConfigPadraoEmailInfo].ColumnNames().Empresa_cpe)
            Else
                Me.Empresa_cpe = [objConfigPadraoEmailInfo].Empresa_cpe
            End If
            If [objConfigPadraoEmailInfo].IsColumnNull([objConfigPadraoEmailInfo].ColumnNames().Obra_cpe) Then
                Me.SetColumnNull([objConfigPadraoEmailInfo].ColumnNames().Obra_cpe)
            Else
                Me.Obra_cpe = [objConfigPadraoEmailInfo].Obra_cpe
            End If
            ' Principal_cpe and TipoEmail_cpe are value types with no null test, so the record's
            ' values are copied as they are.
            Me.Principal_cpe = [objConfigPadraoEmailInfo].Principal_cpe
            Me.TipoEmail_cpe = [objConfigPadraoEmailInfo].TipoEmail_cpe
            Me.Descr_cpe = [objConfigPadraoEmailInfo].Descr_cpe
            ' DataCad_cpe has passed the midnight check in ValidaDadosNotNull by this point.
            Me.DataCad_cpe = [objConfigPadraoEmailInfo].DataCad_cpe
            If [objConfigPadraoEmailInfo].IsColumnNull([objConfigPadraoEmailInfo].ColumnNames().DataAlt_cpe) Then
                Me.SetColumnNull([objConfigPadraoEmailInfo].ColumnNames().DataAlt_cpe)
            Else
                Me.DataAlt_cpe = [objConfigPadraoEmailInfo].DataAlt_cpe
            End If
            If [objConfigPadraoEmailInfo].IsColumnNull([objConfigPadraoEmailInfo].ColumnNames().EmailRemetenteCorp_cpe) Then
                Me.SetColumnNull([objConfigPadraoEmailInfo].ColumnNames().EmailRemetenteCorp_cpe)
            Else
                Me.EmailRemetenteCorp_cpe = [objConfigPadraoEmailInfo].EmailRemetenteCorp_cpe
            End If
            If [objConfigPadraoEmailInfo].IsColumnNull([objConfigPadraoEmailInfo].ColumnNames().EmailCco_cpe) Then
                Me.SetColumnNull([objConfigPadraoEmailInfo].ColumnNames().EmailCco_cpe)
            Else
                Me.EmailCco_cpe = [objConfigPadraoEmailInfo].EmailCco_cpe
            End If
            If [objConfigPadraoEmailInfo].IsColumnNull([objConfigPadraoEmailInfo].ColumnNames().EmailCc_cpe) Then
                Me.SetColumnNull([objConfigPadraoEmailInfo].ColumnNames().EmailCc_cpe)
            Else
                Me.EmailCc_cpe = [objConfigPadraoEmailInfo].EmailCc_cpe
            End If
        Catch ex As System.Exception
            Throw
        End Try
        
    End Sub
    
    ''' <summary>
    ''' Validation runs before the base Insert, so an incomplete record throws
    ''' ExceptionValoresInvalidos and never reaches the base.
    ''' </summary>
    Public Sub Insert(ByVal [objConfigPadraoEmailInfo] As [ConfigPadraoEmailInfo])
        Try
            Me.ValidaDados([objConfigPadraoEmailInfo])
            MyBase.Insert([objConfigPadraoEmailInfo])
        Catch ex As System.Exception
            Throw
        End Try            
    End Sub

    ''' <summary>
    ''' Same validation as Insert, then the base Alter. A record missing a required column is
    ''' rejected before any update is attempted.
    ''' </summary>
    Public Sub Alter(ByVal [objConfigPadraoEmailInfo] As [ConfigPadraoEmailInfo])
        Try
            Me.ValidaDados([objConfigPadraoEmailInfo])
            MyBase.Alter([objConfigPadraoEmailInfo])
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a new ConfigPadraoEmailInfo that holds only Num_cpe and passes it to the
    ''' record overload, so both Delete paths share the same steps.
    ''' </summary>
    Public Sub Delete(ByVal Num_cpe As Int16)
        Try
            Me.ValidaDELETE(Num_cpe)

            Dim key As New ConfigPadraoEmailInfo
            key.Num_cpe = Num_cpe
            Delete(key)
        Catch ex As System.Exception
            Throw
        End Try            
    End Sub

    ''' <summary>
    ''' Deletes through the base, then keeps the loaded rows in step. When rows are loaded, it saves
    ''' the position and filter, finds the deleted key among them, removes that row from the view
    ''' and restores the position and filter.
    ''' </summary>
    Public Sub Delete(ByVal objConfigPadraoEmailInfo As ConfigPadraoEmailInfo)
        Dim nav As New ConfigPadraoEmail
        
        Try
            Me.ValidaDELETE(objConfigPadraoEmailInfo.Num_cpe)
        
            MyBase.Delete(objConfigPadraoEmailInfo)
            ' With no rows loaded there is no local copy to remove, so the method ends after the
            ' base delete.
            If Me.RowCount = 0 Then
                Return
            End If
            ' Salva filtro e busca direto na entidade com o Where PK
            Me.ArmazenarPosicaoEFiltro()

            ' The lookup uses a fresh record that carries only the key, so the argument's other
            ' fields play no part in finding the row.
            Dim tmp As New ConfigPadraoEmailInfo()
            tmp.Num_cpe = objConfigPadraoEmailInfo.Num_cpe
            MyBase.FindByPrimaryKey(tmp)
            ' A key that is not among the loaded rows leaves the view at EOF, and nothing local is
            ' removed.
            If Not Me.DefaultView.EOF Then
                ' The delete on the view and AcceptChanges both use adAffectCurrent, so they
                ' affect only the row FindByPrimaryKey positioned on.
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If

            ' Runs whether or not the key was found, putting back the position and filter saved
            ' before the lookup moved the cursor.
            MyBase.RestaurarPosicaoFiltro()
            
        Catch ex As System.Exception
            Throw
        End Try            
    End Sub
    
    
    ''' <summary>
    ''' Copies the current row into a new record. With no current row (EOF or BOF), a blank
    ''' record is returned. Null optional columns are not copied, so those members keep the
    ''' defaults of a new ConfigPadraoEmailInfo.
    ''' </summary>
    Public Function GetInfoData() As ConfigPadraoEmailInfo
        Dim objConfigPadraoEmailInfo As New ConfigPadraoEmailInfo
        ' EOF or BOF returns here, as there is no current row. The caller must position
        ' the cursor on a row first.
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
            Return objConfigPadraoEmailInfo
        End If
        
            
        ' Num_cpe, the required columns and the two value-typed columns are copied without checks.
        ' The guarded ones below are the same optional columns that AddNew treats as nullable.
        objConfigPadraoEmailInfo.Num_cpe = Me.Num_cpe
        objConfigPadraoEmailInfo.AssuntoPadrao_cpe = Me.AssuntoPadrao_cpe
        objConfigPadraoEmailInfo.CorpoEmailPadrao_cpe = Me.CorpoEmailPadrao_cpe
        ' IsColumnNull takes the literal column name, which matches the constant in ColumnNames.
        If Not MyBase.IsColumnNull("UsrAlt_cpe") Then
            objConfigPadraoEmailInfo.UsrAlt_cpe = Me.UsrAlt_cpe
        End If
        objConfigPadraoEmailInfo.UsrCad_cpe = Me.UsrCad_cpe
        If Not MyBase.IsColumnNull("Empresa_cpe") Then
            objConfigPadraoEmailInfo.Empresa_cpe = Me.Empresa_cpe
        End If
        If Not MyBase.IsColumnNull("Obra_cpe") Then
            objConfigPadraoEmailInfo.Obra_cpe = Me.Obra_cpe
        End If
        objConfigPadraoEmailInfo.Principal_cpe = Me.Principal_cpe
        objConfigPadraoEmailInfo.TipoEmail_cpe = Me.TipoEmail_cpe
        objConfigPadraoEmailInfo.Descr_cpe = Me.Descr_cpe
        objConfigPadraoEmailInfo.DataCad_cpe = Me.DataCad_cpe
        If Not MyBase.IsColumnNull("DataAlt_cpe") Then
            objConfigPadraoEmailInfo.DataAlt_cpe = Me.DataAlt_cpe
        End If
        If Not MyBase.IsColumnNull("EmailRemetenteCorp_cpe") Then
            objConfigPadraoEmailInfo.EmailRemetenteCorp_cpe = Me.EmailRemetenteCorp_cpe
        End If
        If Not MyBase.IsColumnNull("EmailCco_cpe") Then
            objConfigPadraoEmailInfo.EmailCco_cpe = Me.EmailCco_cpe
        End If
        If Not MyBase.IsColumnNull("EmailCc_cpe") Then
            objConfigPadraoEmailInfo.EmailCc_cpe = Me.EmailCc_cpe
        End If
        
        Return objConfigPadraoEmailInfo
        
    End Function

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every access, building a Parameter from a name, a
    ''' SqlDbType and a size. Size 0 is passed for the fixed-width types.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters 
        
        Public Shared ReadOnly Property Num_cpe As Parameter
            Get
                ' The name without "@" must equal the column name, because GetInsertCommand and
                ' JoinClause.AddJoinCondition derive column names by removing the prefix.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_cpe", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AssuntoPadrao_cpe As Parameter
            Get
                ' 255 is the VarChar length for the subject column.
                Return UAUADODBUtil.CriaADODBAParameter("@AssuntoPadrao_cpe", System.Data.SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property CorpoEmailPadrao_cpe As Parameter
            Get
                ' 1073741823 is the largest character count NText allows, so the parameter is
                ' declared with NText's full range.
                Return UAUADODBUtil.CriaADODBAParameter("@CorpoEmailPadrao_cpe", System.Data.SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_cpe As Parameter
            Get
                ' 8 matches the length of UsrCad_cpe.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_cpe", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_cpe As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cpe", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_cpe As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cpe", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_cpe As Parameter
            Get
                ' A VarChar of length 5. Values longer than this do not fit the declared size.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_cpe", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Principal_cpe As Parameter
            Get
                ' Bit takes size 0, like the other fixed-width types.
                Return UAUADODBUtil.CriaADODBAParameter("@Principal_cpe", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoEmail_cpe As Parameter
            Get
                ' TinyInt matches the Byte property, with a range of 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoEmail_cpe", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_cpe As Parameter
            Get
                ' A VarChar of length 100 for the required description.
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_cpe", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_cpe As Parameter
            Get
                ' DateTime takes size 0. DataAlt_cpe below is declared the same way.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cpe", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_cpe As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_cpe", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmailRemetenteCorp_cpe As Parameter
            Get
                ' The three e-mail address columns all use a VarChar of length 150.
                Return UAUADODBUtil.CriaADODBAParameter("@EmailRemetenteCorp_cpe", System.Data.SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property EmailCco_cpe As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmailCco_cpe", System.Data.SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property EmailCc_cpe As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmailCc_cpe", System.Data.SqlDbType.VarChar, 150)
            End Get
        End Property
    
    End Class
    
    ''' <summary>
    ''' COM-visible copy of the names in ColumnNames, as read-only instance properties reached
    ''' through ColumnNamesCOM. Each property returns its own literal, so the two lists have to be
    ''' kept equal by hand.
    ''' </summary>
    <ComClass()> _
    Public Class ConfigPadraoEmailColumnNames 
        
        Public ReadOnly Property Num_cpe() As String
            Get
                Return "Num_cpe"
            End Get
        End Property
        
        Public ReadOnly Property AssuntoPadrao_cpe() As String
            Get
                Return "AssuntoPadrao_cpe"
            End Get
        End Property
        
        Public ReadOnly Property CorpoEmailPadrao_cpe() As String
            Get
                Return "CorpoEmailPadrao_cpe"
            End Get
        End Property
        
        Public ReadOnly Property UsrAlt_cpe() As String
            Get
                Return "UsrAlt_cpe"
            End Get
        End Property
        
        Public ReadOnly Property UsrCad_cpe() As String
            Get
                Return "UsrCad_cpe"
            End Get
        End Property
        
        Public ReadOnly Property Empresa_cpe() As String
            Get
                Return "Empresa_cpe"
            End Get
        End Property
        
        Public ReadOnly Property Obra_cpe() As String
            Get
                Return "Obra_cpe"
            End Get
        End Property
        
        Public ReadOnly Property Principal_cpe() As String
            Get
                Return "Principal_cpe"
            End Get
        End Property
        
        Public ReadOnly Property TipoEmail_cpe() As String
            Get
                Return "TipoEmail_cpe"
            End Get
        End Property
        
        Public ReadOnly Property Descr_cpe() As String
            Get
                Return "Descr_cpe"
            End Get
        End Property
        
        Public ReadOnly Property DataCad_cpe() As String
            Get
                Return "DataCad_cpe"
            End Get
        End Property
        
        Public ReadOnly Property DataAlt_cpe() As String
            Get
                Return "DataAlt_cpe"
            End Get
        End Property
        
        Public ReadOnly Property EmailRemetenteCorp_cpe() As String
            Get
                Return "EmailRemetenteCorp_cpe"
            End Get
        End Property
        
        Public ReadOnly Property EmailCco_cpe() As String
            Get
                Return "EmailCco_cpe"
            End Get
        End Property
        
        Public ReadOnly Property EmailCc_cpe() As String
            Get
                Return "EmailCc_cpe"
            End Get
        End Property
        
    End Class
    
    ''' <summary>
    ''' Compile-time constants used by the Where, Aggregate and Join helpers. The literal names in
    ''' the IsColumnNull calls and in the join dictionary lookups repeat these strings.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
    
        Public Const Num_cpe As String = "Num_cpe"
        Public Const AssuntoPadrao_cpe As String = "AssuntoPadrao_cpe"
        Public Const CorpoEmailPadrao_cpe As String = "CorpoEmailPadrao_cpe"
        Public Const UsrAlt_cpe As String = "UsrAlt_cpe"
        Public Const UsrCad_cpe As String = "UsrCad_cpe"
        Public Const Empresa_cpe As String = "Empresa_cpe"
        Public Const Obra_cpe As String = "Obra_cpe"
        Public Const Principal_cpe As String = "Principal_cpe"
        Public Const TipoEmail_cpe As String = "TipoEmail_cpe"
        Public Const Descr_cpe As String = "Descr_cpe"
        Public Const DataCad_cpe As String = "DataCad_cpe"
        Public Const DataAlt_cpe As String = "DataAlt_cpe"
        Public Const EmailRemetenteCorp_cpe As String = "EmailRemetenteCorp_cpe"
        Public Const EmailCco_cpe As String = "EmailCco_cpe"
        Public Const EmailCc_cpe As String = "EmailCc_cpe"
    
    End Class
    
    ''' <summary>
    ''' Filter builder bound to one entity. Each column property creates its WhereParameter on first
    ''' read, registers it with the entity's Query, and returns the cached one afterwards, so one
    ''' condition per column is registered until WhereClauseReset. TearOff skips the cache and
    ''' registers a new condition on every read, which allows more than one condition on the same
    ''' column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' One TearOffWhereParameter per clause, created on first read and shared by every cached
        ''' column property.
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
        ''' Returns uncached conditions. Every property read here adds another WhereParameter to the
        ''' entity's Query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
            
        
            ''' <summary>
            ''' Each read creates a new Equal condition on Num_cpe with the key's Parameter and
            ''' registers it, so reading twice adds two conditions.
            ''' </summary>
            Public ReadOnly Property Num_cpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cpe, Parameters.Num_cpe, WhereParameter.Operand.Equal)
                    ' The entity's QuerySource is passed along with the condition, tying it to
                    ' this entity's table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            ''' <summary>
            ''' Same as Num_cpe, using the VarChar 255 parameter.
            ''' </summary>
            Public ReadOnly Property AssuntoPadrao_cpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AssuntoPadrao_cpe, Parameters.AssuntoPadrao_cpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            ''' <summary>
            ''' Same registration, using the NText parameter.
            ''' </summary>
            Public ReadOnly Property CorpoEmailPadrao_cpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CorpoEmailPadrao_cpe, Parameters.CorpoEmailPadrao_cpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            ''' <summary>
            ''' Same registration for the optional UsrAlt_cpe column.
            ''' </summary>
            Public ReadOnly Property UsrAlt_cpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_cpe, Parameters.UsrAlt_cpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            ''' <summary>
            ''' Same registration for UsrCad_cpe.
            ''' </summary>
            Public ReadOnly Property UsrCad_cpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cpe, Parameters.UsrCad_cpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            ''' <summary>
            ''' Same registration, using the SmallInt parameter.
            ''' </summary>
            Public ReadOnly Property Empresa_cpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cpe, Parameters.Empresa_cpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            ''' <summary>
            ''' Same registration for Obra_cpe.
            ''' </summary>
            Public ReadOnly Property Obra_cpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_cpe, Parameters.Obra_cpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            ''' <summary>
            ''' Same registration, using the Bit parameter.
            ''' </summary>
            Public ReadOnly Property Principal_cpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Principal_cpe, Parameters.Principal_cpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            ''' <summary>
            ''' Same registration, using the TinyInt parameter.
            ''' </summary>
            Public ReadOnly Property TipoEmail_cpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoEmail_cpe, Parameters.TipoEmail_cpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            ''' <summary>
            ''' Same registration for Descr_cpe.
            ''' </summary>
            Public ReadOnly Property Descr_cpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_cpe, Parameters.Descr_cpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            ''' <summary>
            ''' Same registration, using the DateTime parameter.
            ''' </summary>
            Public ReadOnly Property DataCad_cpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cpe, Parameters.DataCad_cpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            ''' <summary>
            ''' Same registration for DataAlt_cpe.
            ''' </summary>
            Public ReadOnly Property DataAlt_cpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_cpe, Parameters.DataAlt_cpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            ''' <summary>
            ''' Same registration for the sender address column.
            ''' </summary>
            Public ReadOnly Property EmailRemetenteCorp_cpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmailRemetenteCorp_cpe, Parameters.EmailRemetenteCorp_cpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            ''' <summary>
            ''' Same registration for EmailCco_cpe.
            ''' </summary>
            Public ReadOnly Property EmailCco_cpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmailCco_cpe, Parameters.EmailCco_cpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            ''' <summary>
            ''' Same registration for EmailCc_cpe.
            ''' </summary>
            Public ReadOnly Property EmailCc_cpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmailCc_cpe, Parameters.EmailCc_cpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        

            ''' <summary>
            ''' Owning clause. As a nested class, TearOffWhereParameter can read the clause's
            ''' private _entity through it.
            ''' </summary>
            Private _clause As WhereClause
        End Class
    
    
        ''' <summary>
        ''' Cached: the first read registers a condition through TearOff, and later reads return the
        ''' same WhereParameter without registering again.
        ''' </summary>
        Public ReadOnly Property Num_cpe() As WhereParameter 
            Get
                If _Num_cpe_W Is Nothing Then
                    _Num_cpe_W = TearOff.Num_cpe
                End If
                Return _Num_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe. Only the first read adds a condition to Query.
        ''' </summary>
        Public ReadOnly Property AssuntoPadrao_cpe() As WhereParameter 
            Get
                If _AssuntoPadrao_cpe_W Is Nothing Then
                    _AssuntoPadrao_cpe_W = TearOff.AssuntoPadrao_cpe
                End If
                Return _AssuntoPadrao_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe, over the NText column.
        ''' </summary>
        Public ReadOnly Property CorpoEmailPadrao_cpe() As WhereParameter 
            Get
                If _CorpoEmailPadrao_cpe_W Is Nothing Then
                    _CorpoEmailPadrao_cpe_W = TearOff.CorpoEmailPadrao_cpe
                End If
                Return _CorpoEmailPadrao_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property UsrAlt_cpe() As WhereParameter 
            Get
                If _UsrAlt_cpe_W Is Nothing Then
                    _UsrAlt_cpe_W = TearOff.UsrAlt_cpe
                End If
                Return _UsrAlt_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property UsrCad_cpe() As WhereParameter 
            Get
                If _UsrCad_cpe_W Is Nothing Then
                    _UsrCad_cpe_W = TearOff.UsrCad_cpe
                End If
                Return _UsrCad_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe, over the SmallInt column.
        ''' </summary>
        Public ReadOnly Property Empresa_cpe() As WhereParameter 
            Get
                If _Empresa_cpe_W Is Nothing Then
                    _Empresa_cpe_W = TearOff.Empresa_cpe
                End If
                Return _Empresa_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property Obra_cpe() As WhereParameter 
            Get
                If _Obra_cpe_W Is Nothing Then
                    _Obra_cpe_W = TearOff.Obra_cpe
                End If
                Return _Obra_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe, over the Bit column.
        ''' </summary>
        Public ReadOnly Property Principal_cpe() As WhereParameter 
            Get
                If _Principal_cpe_W Is Nothing Then
                    _Principal_cpe_W = TearOff.Principal_cpe
                End If
                Return _Principal_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe, over the TinyInt column.
        ''' </summary>
        Public ReadOnly Property TipoEmail_cpe() As WhereParameter 
            Get
                If _TipoEmail_cpe_W Is Nothing Then
                    _TipoEmail_cpe_W = TearOff.TipoEmail_cpe
                End If
                Return _TipoEmail_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property Descr_cpe() As WhereParameter 
            Get
                If _Descr_cpe_W Is Nothing Then
                    _Descr_cpe_W = TearOff.Descr_cpe
                End If
                Return _Descr_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe, over the DateTime column.
        ''' </summary>
        Public ReadOnly Property DataCad_cpe() As WhereParameter 
            Get
                If _DataCad_cpe_W Is Nothing Then
                    _DataCad_cpe_W = TearOff.DataCad_cpe
                End If
                Return _DataCad_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property DataAlt_cpe() As WhereParameter 
            Get
                If _DataAlt_cpe_W Is Nothing Then
                    _DataAlt_cpe_W = TearOff.DataAlt_cpe
                End If
                Return _DataAlt_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property EmailRemetenteCorp_cpe() As WhereParameter 
            Get
                If _EmailRemetenteCorp_cpe_W Is Nothing Then
                    _EmailRemetenteCorp_cpe_W = TearOff.EmailRemetenteCorp_cpe
                End If
                Return _EmailRemetenteCorp_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property EmailCco_cpe() As WhereParameter 
            Get
                If _EmailCco_cpe_W Is Nothing Then
                    _EmailCco_cpe_W = TearOff.EmailCco_cpe
                End If
                Return _EmailCco_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe, the last of the fifteen columns.
        ''' </summary>
        Public ReadOnly Property EmailCc_cpe() As WhereParameter 
            Get
                If _EmailCc_cpe_W Is Nothing Then
                    _EmailCc_cpe_W = TearOff.EmailCc_cpe
                End If
                Return _EmailCc_cpe_W
            End Get
        End Property
    

        ''' <summary>
        ''' Drops every cached condition and flushes all where parameters from Query, so the next
        ''' column read registers a fresh one. Without the flush, old conditions would stay in Query
        ''' while the cache looked empty. Without clearing the cache, reads would hand out
        ''' WhereParameters that had been flushed.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_cpe_W = Nothing
            _AssuntoPadrao_cpe_W = Nothing
            _CorpoEmailPadrao_cpe_W = Nothing
            _UsrAlt_cpe_W = Nothing
            _UsrCad_cpe_W = Nothing
            _Empresa_cpe_W = Nothing
            _Obra_cpe_W = Nothing
            _Principal_cpe_W = Nothing
            _TipoEmail_cpe_W = Nothing
            _Descr_cpe_W = Nothing
            _DataCad_cpe_W = Nothing
            _DataAlt_cpe_W = Nothing
            _EmailRemetenteCorp_cpe_W = Nothing
            _EmailCco_cpe_W = Nothing
            _EmailCc_cpe_W = Nothing
    
            ' Flushes the Query's conditions after the cache is cleared, so conditions added
            ' through TearOff are removed too.
            _entity.Query.FlushWhereParameters()

        End Sub
        
        
        ''' <summary>
        ''' Per-column caches, one per column property. Each is Nothing until that property is first
        ''' read or after a reset.
        ''' </summary>
        Private _Num_cpe_W As WhereParameter = Nothing
        Private _AssuntoPadrao_cpe_W As WhereParameter = Nothing
        Private _CorpoEmailPadrao_cpe_W As WhereParameter = Nothing
        Private _UsrAlt_cpe_W As WhereParameter = Nothing
        Private _UsrCad_cpe_W As WhereParameter = Nothing
        Private _Empresa_cpe_W As WhereParameter = Nothing
        Private _Obra_cpe_W As WhereParameter = Nothing
        Private _Principal_cpe_W As WhereParameter = Nothing
        Private _TipoEmail_cpe_W As WhereParameter = Nothing
        Private _Descr_cpe_W As WhereParameter = Nothing
        Private _DataCad_cpe_W As WhereParameter = Nothing
        Private _DataAlt_cpe_W As WhereParameter = Nothing
        Private _EmailRemetenteCorp_cpe_W As WhereParameter = Nothing
        Private _EmailCco_cpe_W As WhereParameter = Nothing
        Private _EmailCc_cpe_W As WhereParameter = Nothing
    
        ''' <summary>
        ''' Entity whose Query receives every condition. TearOffWhereParameter reaches it through
        ''' _clause.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Backing field for TearOff, shared by all the cached properties.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class
    
    ''' <summary>
    ''' Aggregate builder bound to one entity. It works like WhereClause, with cached per-column
    ''' AggregateParameters, a TearOff that registers a new one on every read, and a reset that
    ''' clears both the cache and Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created on first read and shared by the cached column properties.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
        
                Return _tearOff
            End Get
        End Property
    
        ''' <summary>
        ''' Every property read here registers a new AggregateParameter with Query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
            
        
            Public ReadOnly Property Num_cpe() As AggregateParameter
                Get
                    ' Registered through AddAggregateParameter with no table name, unlike the
                    ' Where conditions.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cpe, Parameters.Num_cpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AssuntoPadrao_cpe() As AggregateParameter
                Get
                    ' Same registration, using the VarChar 255 parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AssuntoPadrao_cpe, Parameters.AssuntoPadrao_cpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CorpoEmailPadrao_cpe() As AggregateParameter
                Get
                    ' Same registration, using the NText parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CorpoEmailPadrao_cpe, Parameters.CorpoEmailPadrao_cpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_cpe() As AggregateParameter
                Get
                    ' Same registration for UsrAlt_cpe.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_cpe, Parameters.UsrAlt_cpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cpe() As AggregateParameter
                Get
                    ' Same registration for UsrCad_cpe.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cpe, Parameters.UsrCad_cpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_cpe() As AggregateParameter
                Get
                    ' Same registration, using the SmallInt parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cpe, Parameters.Empresa_cpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cpe() As AggregateParameter
                Get
                    ' Same registration for Obra_cpe.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cpe, Parameters.Obra_cpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Principal_cpe() As AggregateParameter
                Get
                    ' Same registration, using the Bit parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Principal_cpe, Parameters.Principal_cpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEmail_cpe() As AggregateParameter
                Get
                    ' Same registration, using the TinyInt parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoEmail_cpe, Parameters.TipoEmail_cpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_cpe() As AggregateParameter
                Get
                    ' Same registration for Descr_cpe.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_cpe, Parameters.Descr_cpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cpe() As AggregateParameter
                Get
                    ' Same registration, using the DateTime parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cpe, Parameters.DataCad_cpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_cpe() As AggregateParameter
                Get
                    ' Same registration for DataAlt_cpe.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_cpe, Parameters.DataAlt_cpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmailRemetenteCorp_cpe() As AggregateParameter
                Get
                    ' Same registration for the sender address column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmailRemetenteCorp_cpe, Parameters.EmailRemetenteCorp_cpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmailCco_cpe() As AggregateParameter
                Get
                    ' Same registration for EmailCco_cpe.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmailCco_cpe, Parameters.EmailCco_cpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmailCc_cpe() As AggregateParameter
                Get
                    ' Same registration for EmailCc_cpe.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmailCc_cpe, Parameters.EmailCc_cpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Owning clause, giving access to its private _entity.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
    
    
        ''' <summary>
        ''' Cached: only the first read registers through TearOff, and later reads return the same
        ''' AggregateParameter.
        ''' </summary>
        Public ReadOnly Property Num_cpe() As AggregateParameter 
            Get
                If _Num_cpe_W Is Nothing Then
                    _Num_cpe_W = TearOff.Num_cpe
                End If
                Return _Num_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property AssuntoPadrao_cpe() As AggregateParameter 
            Get
                If _AssuntoPadrao_cpe_W Is Nothing Then
                    _AssuntoPadrao_cpe_W = TearOff.AssuntoPadrao_cpe
                End If
                Return _AssuntoPadrao_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property CorpoEmailPadrao_cpe() As AggregateParameter 
            Get
                If _CorpoEmailPadrao_cpe_W Is Nothing Then
                    _CorpoEmailPadrao_cpe_W = TearOff.CorpoEmailPadrao_cpe
                End If
                Return _CorpoEmailPadrao_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property UsrAlt_cpe() As AggregateParameter 
            Get
                If _UsrAlt_cpe_W Is Nothing Then
                    _UsrAlt_cpe_W = TearOff.UsrAlt_cpe
                End If
                Return _UsrAlt_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property UsrCad_cpe() As AggregateParameter 
            Get
                If _UsrCad_cpe_W Is Nothing Then
                    _UsrCad_cpe_W = TearOff.UsrCad_cpe
                End If
                Return _UsrCad_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property Empresa_cpe() As AggregateParameter 
            Get
                If _Empresa_cpe_W Is Nothing Then
                    _Empresa_cpe_W = TearOff.Empresa_cpe
                End If
                Return _Empresa_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property Obra_cpe() As AggregateParameter 
            Get
                If _Obra_cpe_W Is Nothing Then
                    _Obra_cpe_W = TearOff.Obra_cpe
                End If
                Return _Obra_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property Principal_cpe() As AggregateParameter 
            Get
                If _Principal_cpe_W Is Nothing Then
                    _Principal_cpe_W = TearOff.Principal_cpe
                End If
                Return _Principal_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property TipoEmail_cpe() As AggregateParameter 
            Get
                If _TipoEmail_cpe_W Is Nothing Then
                    _TipoEmail_cpe_W = TearOff.TipoEmail_cpe
                End If
                Return _TipoEmail_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property Descr_cpe() As AggregateParameter 
            Get
                If _Descr_cpe_W Is Nothing Then
                    _Descr_cpe_W = TearOff.Descr_cpe
                End If
                Return _Descr_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property DataCad_cpe() As AggregateParameter 
            Get
                If _DataCad_cpe_W Is Nothing Then
                    _DataCad_cpe_W = TearOff.DataCad_cpe
                End If
                Return _DataCad_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property DataAlt_cpe() As AggregateParameter 
            Get
                If _DataAlt_cpe_W Is Nothing Then
                    _DataAlt_cpe_W = TearOff.DataAlt_cpe
                End If
                Return _DataAlt_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property EmailRemetenteCorp_cpe() As AggregateParameter 
            Get
                If _EmailRemetenteCorp_cpe_W Is Nothing Then
                    _EmailRemetenteCorp_cpe_W = TearOff.EmailRemetenteCorp_cpe
                End If
                Return _EmailRemetenteCorp_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property EmailCco_cpe() As AggregateParameter 
            Get
                If _EmailCco_cpe_W Is Nothing Then
                    _EmailCco_cpe_W = TearOff.EmailCco_cpe
                End If
                Return _EmailCco_cpe_W
            End Get
        End Property
    
        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property EmailCc_cpe() As AggregateParameter 
            Get
                If _EmailCc_cpe_W Is Nothing Then
                    _EmailCc_cpe_W = TearOff.EmailCc_cpe
                End If
                Return _EmailCc_cpe_W
            End Get
        End Property
    

        ''' <summary>
        ''' Clears every cached aggregate and flushes the aggregate parameters from Query. The two
        ''' are done together, so the cache never returns a parameter that Query has dropped.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_cpe_W = Nothing
            _AssuntoPadrao_cpe_W = Nothing
            _CorpoEmailPadrao_cpe_W = Nothing
            _UsrAlt_cpe_W = Nothing
            _UsrCad_cpe_W = Nothing
            _Empresa_cpe_W = Nothing
            _Obra_cpe_W = Nothing
            _Principal_cpe_W = Nothing
            _TipoEmail_cpe_W = Nothing
            _Descr_cpe_W = Nothing
            _DataCad_cpe_W = Nothing
            _DataAlt_cpe_W = Nothing
            _EmailRemetenteCorp_cpe_W = Nothing
            _EmailCco_cpe_W = Nothing
            _EmailCc_cpe_W = Nothing
    
            _entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_cpe_W As AggregateParameter = Nothing
        Private _AssuntoPadrao_cpe_W As AggregateParameter = Nothing
        Private _CorpoEmailPadrao_cpe_W As AggregateParameter = Nothing
        Private _UsrAlt_cpe_W As AggregateParameter = Nothing
        Private _UsrCad_cpe_W As AggregateParameter = Nothing
        Private _Empresa_cpe_W As AggregateParameter = Nothing
        Private _Obra_cpe_W As AggregateParameter = Nothing
        Private _Principal_cpe_W As AggregateParameter = Nothing
        Private _TipoEmail_cpe_W As AggregateParameter = Nothing
        Private _Descr_cpe_W As AggregateParameter = Nothing
        Private _DataCad_cpe_W As AggregateParameter = Nothing
        Private _DataAlt_cpe_W As AggregateParameter = Nothing
        Private _EmailRemetenteCorp_cpe_W As AggregateParameter = Nothing
        Private _EmailCco_cpe_W As AggregateParameter = Nothing
        Private _EmailCc_cpe_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Entity whose Query collects the aggregates.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
    
    ''' <summary>
    ''' Wraps one JoinParameter from the joins list. Column properties return a JoinCondition on a
    ''' column of this table, reusing one already stored in the JoinParameter's JoinConditions under
    ''' the column name. AddJoinCondition builds a condition against a column of another joined
    ''' alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause
        

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        ''' <summary>
        ''' Created on first read over the same JoinParameter this clause wraps.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
        
                Return _tearOff
            End Get
        End Property
    
        ''' <summary>
        ''' Holds the JoinParameter itself, not the JoinClause, so its lookups see every condition
        ''' stored there, whichever wrapper added them.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
            
        
            ''' <summary>
            ''' If JoinConditions already holds an entry under "Num_cpe", that entry is returned.
            ''' Otherwise a new Equal condition tagged with the table name ConfigPadraoEmail is
            ''' created and added.
            ''' </summary>
            Public ReadOnly Property Num_cpe() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Num_cpe") Then
                        Return Me._clause.JoinConditions.Item("Num_cpe")  
                    Else
                        ' The last argument is the fixed table name, not QuerySource.
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_cpe, Parameters.Num_cpe, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigPadraoEmail")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-add as Num_cpe, keyed by "AssuntoPadrao_cpe".
            ''' </summary>
            Public ReadOnly Property AssuntoPadrao_cpe() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("AssuntoPadrao_cpe") Then
                        Return Me._clause.JoinConditions.Item("AssuntoPadrao_cpe")  
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.AssuntoPadrao_cpe, Parameters.AssuntoPadrao_cpe, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigPadraoEmail")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-add, keyed by "CorpoEmailPadrao_cpe".
            ''' </summary>
            Public ReadOnly Property CorpoEmailPadrao_cpe() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CorpoEmailPadrao_cpe") Then
                        Return Me._clause.JoinConditions.Item("CorpoEmailPadrao_cpe")  
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.CorpoEmailPadrao_cpe, Parameters.CorpoEmailPadrao_cpe, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigPadraoEmail")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-add, keyed by "UsrAlt_cpe".
            ''' </summary>
            Public ReadOnly Property UsrAlt_cpe() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UsrAlt_cpe") Then
                        Return Me._clause.JoinConditions.Item("UsrAlt_cpe")  
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrAlt_cpe, Parameters.UsrAlt_cpe, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigPadraoEmail")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-add, keyed by "UsrCad_cpe".
            ''' </summary>
            Public ReadOnly Property UsrCad_cpe() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_cpe") Then
                        Return Me._clause.JoinConditions.Item("UsrCad_cpe")  
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_cpe, Parameters.UsrCad_cpe, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigPadraoEmail")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-add, keyed by "Empresa_cpe".
            ''' </summary>
            Public ReadOnly Property Empresa_cpe() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Empresa_cpe") Then
                        Return Me._clause.JoinConditions.Item("Empresa_cpe")  
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Empresa_cpe, Parameters.Empresa_cpe, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigPadraoEmail")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-add, keyed by "Obra_cpe".
            ''' </summary>
            Public ReadOnly Property Obra_cpe() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Obra_cpe") Then
                        Return Me._clause.JoinConditions.Item("Obra_cpe")  
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Obra_cpe, Parameters.Obra_cpe, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigPadraoEmail")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-add, keyed by "Principal_cpe".
            ''' </summary>
            Public ReadOnly Property Principal_cpe() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Principal_cpe") Then
                        Return Me._clause.JoinConditions.Item("Principal_cpe")  
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Principal_cpe, Parameters.Principal_cpe, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigPadraoEmail")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-add, keyed by "TipoEmail_cpe".
            ''' </summary>
            Public ReadOnly Property TipoEmail_cpe() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoEmail_cpe") Then
                        Return Me._clause.JoinConditions.Item("TipoEmail_cpe")  
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoEmail_cpe, Parameters.TipoEmail_cpe, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigPadraoEmail")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-add, keyed by "Descr_cpe".
            ''' </summary>
            Public ReadOnly Property Descr_cpe() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Descr_cpe") Then
                        Return Me._clause.JoinConditions.Item("Descr_cpe")  
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Descr_cpe, Parameters.Descr_cpe, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigPadraoEmail")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-add, keyed by "DataCad_cpe".
            ''' </summary>
            Public ReadOnly Property DataCad_cpe() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataCad_cpe") Then
                        Return Me._clause.JoinConditions.Item("DataCad_cpe")  
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_cpe, Parameters.DataCad_cpe, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigPadraoEmail")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-add, keyed by "DataAlt_cpe".
            ''' </summary>
            Public ReadOnly Property DataAlt_cpe() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataAlt_cpe") Then
                        Return Me._clause.JoinConditions.Item("DataAlt_cpe")  
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DataAlt_cpe, Parameters.DataAlt_cpe, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigPadraoEmail")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-add, keyed by "EmailRemetenteCorp_cpe".
            ''' </summary>
            Public ReadOnly Property EmailRemetenteCorp_cpe() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("EmailRemetenteCorp_cpe") Then
                        Return Me._clause.JoinConditions.Item("EmailRemetenteCorp_cpe")  
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.EmailRemetenteCorp_cpe, Parameters.EmailRemetenteCorp_cpe, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigPadraoEmail")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-add, keyed by "EmailCco_cpe".
            ''' </summary>
            Public ReadOnly Property EmailCco_cpe() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("EmailCco_cpe") Then
                        Return Me._clause.JoinConditions.Item("EmailCco_cpe")  
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.EmailCco_cpe, Parameters.EmailCco_cpe, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigPadraoEmail")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-then-add, keyed by "EmailCc_cpe".
            ''' </summary>
            Public ReadOnly Property EmailCc_cpe() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("EmailCc_cpe") Then
                        Return Me._clause.JoinConditions.Item("EmailCc_cpe")  
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.EmailCc_cpe, Parameters.EmailCc_cpe, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigPadraoEmail")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' JoinParameter whose JoinConditions dictionary is read and extended.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
    
    
        ''' <summary>
        ''' Hands the column name to the wrapped JoinParameter, which adds it to the result columns
        ''' taken from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub  
    
        ''' <summary>
        ''' Clears the result columns on the wrapped JoinParameter. The join conditions are left in
        ''' place.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
    
        ''' <summary>
        ''' Clears the JoinParameter's dictionary and this clause's cached conditions together.
        ''' Clearing only the dictionary would leave the cached fields returning conditions it no
        ''' longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_cpe_J = Nothing
            _AssuntoPadrao_cpe_J = Nothing
            _CorpoEmailPadrao_cpe_J = Nothing
            _UsrAlt_cpe_J = Nothing
            _UsrCad_cpe_J = Nothing
            _Empresa_cpe_J = Nothing
            _Obra_cpe_J = Nothing
            _Principal_cpe_J = Nothing
            _TipoEmail_cpe_J = Nothing
            _Descr_cpe_J = Nothing
            _DataCad_cpe_J = Nothing
            _DataAlt_cpe_J = Nothing
            _EmailRemetenteCorp_cpe_J = Nothing
            _EmailCco_cpe_J = Nothing
            _EmailCc_cpe_J = Nothing
        End Sub
    
        ''' <summary>
        ''' Builds the condition's key from the parameter name without "@". With a FromJoinClause,
        ''' the key is qualified by that clause's alias. Example: a FromJoinClause with alias "E"
        ''' and Parameters.Empresa_cpe give "[E].[Empresa_cpe]", and with Nothing the key is
        ''' "Empresa_cpe". An existing condition under that key is returned as it is, so a different
        ''' Operand on a later call has no effect.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
    
            Dim tempColumnJoin As String
            Dim where As JoinCondition
        
            ' Nothing means the column belongs to this clause's own table, so the bare name is
            ' used.
            If FromJoinClause Is Nothing Then
                tempColumnJoin = ColumnParameter.Name.Replace("@", "")
            Else
                ' A class can read the private _joinparameter of another instance of the same
                ' class, which is how the other clause's alias is reached.
                tempColumnJoin = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"  
            End If
    
            If Me._joinparameter.JoinConditions.ContainsKey(tempColumnJoin) Then
                where = Me._joinparameter.JoinConditions.Item(tempColumnJoin)
            Else                      
                ' The table name argument is Nothing here, unlike the TearOff conditions, which
                ' carry ConfigPadraoEmail.
                where = New JoinCondition(tempColumnJoin, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)  
            End If
        
            Return where
        
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance: the first read goes through TearOff, and later reads
        ''' return the same JoinCondition.
        ''' </summary>
        Public ReadOnly Property Num_cpe() As JoinCondition
            Get
                If _Num_cpe_J Is Nothing Then
                    _Num_cpe_J = TearOff.Num_cpe
                End If
                Return _Num_cpe_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property AssuntoPadrao_cpe() As JoinCondition
            Get
                If _AssuntoPadrao_cpe_J Is Nothing Then
                    _AssuntoPadrao_cpe_J = TearOff.AssuntoPadrao_cpe
                End If
                Return _AssuntoPadrao_cpe_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property CorpoEmailPadrao_cpe() As JoinCondition
            Get
                If _CorpoEmailPadrao_cpe_J Is Nothing Then
                    _CorpoEmailPadrao_cpe_J = TearOff.CorpoEmailPadrao_cpe
                End If
                Return _CorpoEmailPadrao_cpe_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property UsrAlt_cpe() As JoinCondition
            Get
                If _UsrAlt_cpe_J Is Nothing Then
                    _UsrAlt_cpe_J = TearOff.UsrAlt_cpe
                End If
                Return _UsrAlt_cpe_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property UsrCad_cpe() As JoinCondition
            Get
                If _UsrCad_cpe_J Is Nothing Then
                    _UsrCad_cpe_J = TearOff.UsrCad_cpe
                End If
                Return _UsrCad_cpe_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property Empresa_cpe() As JoinCondition
            Get
                If _Empresa_cpe_J Is Nothing Then
                    _Empresa_cpe_J = TearOff.Empresa_cpe
                End If
                Return _Empresa_cpe_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property Obra_cpe() As JoinCondition
            Get
                If _Obra_cpe_J Is Nothing Then
                    _Obra_cpe_J = TearOff.Obra_cpe
                End If
                Return _Obra_cpe_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property Principal_cpe() As JoinCondition
            Get
                If _Principal_cpe_J Is Nothing Then
                    _Principal_cpe_J = TearOff.Principal_cpe
                End If
                Return _Principal_cpe_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property TipoEmail_cpe() As JoinCondition
            Get
                If _TipoEmail_cpe_J Is Nothing Then
                    _TipoEmail_cpe_J = TearOff.TipoEmail_cpe
                End If
                Return _TipoEmail_cpe_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property Descr_cpe() As JoinCondition
            Get
                If _Descr_cpe_J Is Nothing Then
                    _Descr_cpe_J = TearOff.Descr_cpe
                End If
                Return _Descr_cpe_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property DataCad_cpe() As JoinCondition
            Get
                If _DataCad_cpe_J Is Nothing Then
                    _DataCad_cpe_J = TearOff.DataCad_cpe
                End If
                Return _DataCad_cpe_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property DataAlt_cpe() As JoinCondition
            Get
                If _DataAlt_cpe_J Is Nothing Then
                    _DataAlt_cpe_J = TearOff.DataAlt_cpe
                End If
                Return _DataAlt_cpe_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property EmailRemetenteCorp_cpe() As JoinCondition
            Get
                If _EmailRemetenteCorp_cpe_J Is Nothing Then
                    _EmailRemetenteCorp_cpe_J = TearOff.EmailRemetenteCorp_cpe
                End If
                Return _EmailRemetenteCorp_cpe_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property EmailCco_cpe() As JoinCondition
            Get
                If _EmailCco_cpe_J Is Nothing Then
                    _EmailCco_cpe_J = TearOff.EmailCco_cpe
                End If
                Return _EmailCco_cpe_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_cpe.
        ''' </summary>
        Public ReadOnly Property EmailCc_cpe() As JoinCondition
            Get
                If _EmailCc_cpe_J Is Nothing Then
                    _EmailCc_cpe_J = TearOff.EmailCc_cpe
                End If
                Return _EmailCc_cpe_J
            End Get
        End Property


        ''' <summary>
        ''' Per-instance caches. They start empty for every new JoinClause, so JoinsProxy.Item,
        ''' which builds a new wrapper on each read, begins without cached values.
        ''' </summary>
        Private _Num_cpe_J As JoinCondition = Nothing
        Private _AssuntoPadrao_cpe_J As JoinCondition = Nothing
        Private _CorpoEmailPadrao_cpe_J As JoinCondition = Nothing
        Private _UsrAlt_cpe_J As JoinCondition = Nothing
        Private _UsrCad_cpe_J As JoinCondition = Nothing
        Private _Empresa_cpe_J As JoinCondition = Nothing
        Private _Obra_cpe_J As JoinCondition = Nothing
        Private _Principal_cpe_J As JoinCondition = Nothing
        Private _TipoEmail_cpe_J As JoinCondition = Nothing
        Private _Descr_cpe_J As JoinCondition = Nothing
        Private _DataCad_cpe_J As JoinCondition = Nothing
        Private _DataAlt_cpe_J As JoinCondition = Nothing
        Private _EmailRemetenteCorp_cpe_J As JoinCondition = Nothing
        Private _EmailCco_cpe_J As JoinCondition = Nothing
        Private _EmailCc_cpe_J As JoinCondition = Nothing
        ''' <summary>
        ''' The wrapped JoinParameter. It holds the conditions, while the _J fields only cache them
        ''' for this JoinClause.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class
    
    ''' <summary>
    ''' The join list that the Joins property creates once and registers with Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy : Inherits DynamicQuery.ListJoinsParameter
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Returns a new JoinClause on every read when the alias exists, and Nothing otherwise, so
        ''' callers have to check for Nothing. Each read gives a fresh wrapper with empty caches,
        ''' but conditions already in the JoinParameter are still found through the dictionary
        ''' lookups.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' The cast reaches the base class indexer that this Shadows property hides.
                    ' Indexing Me directly would call this property again.
                    Return New JoinClause(CType(Me, DynamicQuery.ListJoinsParameter)(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
    
End Class
