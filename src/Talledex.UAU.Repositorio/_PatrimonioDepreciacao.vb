' Maps the rows of the PatrimonioDepreciacao table onto an ADO-style entity built on
' SqlClientEntity. Typed properties read and write the current row's columns, and their s_ string
' twins treat an empty string as a database null. LoadAll and LoadByPrimaryKey fill the entity.
' Saving uses the insert, update and delete commands built near the end of the class from the
' shared Parameters factory, whose names minus the leading @ must equal the column names. Where,
' Aggregate and Joins hand out lazily created helpers that register conditions on the entity's
' Query, so their caches and the Query must be reset together.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB


''' <summary>
''' Abstract base for the table entity. Delete instantiates the concrete PatrimonioDepreciacao type.
''' Every column read or write goes through the inherited Get/Set helpers, keyed by the ColumnNames
''' constants. The Info-based methods treat DataInicio_PatDep, DataTermino_PatDep and NumPat_PatDep
''' as the row identity.
''' </summary>
Public MustInherit Class _PatrimonioDepreciacao
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Each typed property access hands a slot to MyBase.GetField
    ''' together with the column name. The slots are auto properties of a reference type, so they
    ''' start as Nothing.
    ''' </summary>
    Private fields As MyFields = New MyFields
    ''' <summary>
    ''' Cache for ColumnNamesCOM. It stays Nothing until that method first runs and then holds the
    ''' single instance it created.
    ''' </summary>
    Private myCols As PatrimonioDepreciacaoColumnNames

    Public Sub New() 
        ' The table name set here is reused by LoadAll, LoadByPrimaryKey, the insert and delete
        ' SQL text, and every condition registered through the Where clause. Changing it redirects
        ' all of them at once.
        Me.QuerySource = "PatrimonioDepreciacao"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base class with no validation or copying. The overload that
    ''' takes a PatrimonioDepreciacaoInfo validates its argument and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row of the table with a plain text command. The Boolean from LoadFromSql is
    ''' passed back unchanged.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        
        ' Unlike the other statements in this class, the table name here is not bracketed, and the
        ' parameter list handed to the base class is Nothing.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose three key columns match the arguments. The values go into a
    ''' ListDictionary keyed by the shared parameter objects. CriaDeclaracaoParametros turns that
    ''' list into a text prefix, and the SELECT with its key condition is appended after it, so the
    ''' declarations always come first in the command.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(DataInicio_PatDep As DateTime, DataTermino_PatDep As DateTime, NumPat_PatDep As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary
        Dim wherePrimaryKey As String = ""
        parameters.Add(_PatrimonioDepreciacao.Parameters.DataInicio_PatDep, DataInicio_PatDep)
        parameters.Add(_PatrimonioDepreciacao.Parameters.NumPat_PatDep, NumPat_PatDep)
        parameters.Add(_PatrimonioDepreciacao.Parameters.DataTermino_PatDep, DataTermino_PatDep)

        Dim SqlCommandText As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' wherePrimaryKey is still the empty string when this line runs, so the text ends in "
        ' WHERE ". The key condition is filled in on the next line and added only in the
        ' LoadFromSql call below.
        SqlCommandText = SqlCommandText + "SELECT * FROM [" & Me.QuerySource & "]" + " WHERE " + wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' The final text is: the declaration prefix, then SELECT * FROM [PatrimonioDepreciacao]
        ' WHERE, then the condition from GetWherePrimaryKey. It runs with the same three-entry
        ' parameter list.
        Return MyBase.LoadFromSql(SqlCommandText & wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
    End Function

#Region "Column Names"

    ''' <summary>
    ''' Compile-time constants for the fifteen column names. Typed properties, string twins and the
    ''' where, aggregate and join helpers all look columns up through these. A renamed column
    ''' therefore needs changing here and in the matching Parameters entry, whose name is this text
    ''' with a leading @.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        
        Public Const DataInicio_PatDep As String = "DataInicio_PatDep"
        Public Const NumPat_PatDep As String = "NumPat_PatDep"
        Public Const DataTermino_PatDep As String = "DataTermino_PatDep"
        Public Const Valor_PatDep As String = "Valor_PatDep"
        Public Const ValorManut_PatDep As String = "ValorManut_PatDep"
        Public Const ValorTotal_PatDep As String = "ValorTotal_PatDep"
        Public Const NumMnt_PatDep As String = "NumMnt_PatDep"
        Public Const UsrCad_PatDep As String = "UsrCad_PatDep"
        Public Const DataCad_PatDep As String = "DataCad_PatDep"
        Public Const UsrAlt_PatDep As String = "UsrAlt_PatDep"
        Public Const DataAlt_PatDep As String = "DataAlt_PatDep"
        Public Const Observacao_PatDep As String = "Observacao_PatDep"
        Public Const Anexos_PatDep As String = "Anexos_PatDep"
        Public Const Taxa_PatDep As String = "Taxa_PatDep"
        Public Const Prazo_PatDep As String = "Prazo_PatDep"
    End Class

    ''' <summary>
    ''' COM-exposed mirror of ColumnNames: each read-only property returns the matching constant.
    ''' ColumnNames itself is marked not visible to COM, so COM callers reach the names only through
    ''' this class, usually via ColumnNamesCOM.
    ''' </summary>
    <ComClass()> _
    Public Class PatrimonioDepreciacaoColumnNames
        
        Public ReadOnly Property DataInicio_PatDep() As String
            Get
                Return ColumnNames.DataInicio_PatDep
            End Get
        End Property
        
        Public ReadOnly Property NumPat_PatDep() As String
            Get
                Return ColumnNames.NumPat_PatDep
            End Get
        End Property
        
        Public ReadOnly Property DataTermino_PatDep() As String
            Get
                Return ColumnNames.DataTermino_PatDep
            End Get
        End Property
        
        Public ReadOnly Property Valor_PatDep() As String
            Get
                Return ColumnNames.Valor_PatDep
            End Get
        End Property
        
        Public ReadOnly Property ValorManut_PatDep() As String
            Get
                Return ColumnNames.ValorManut_PatDep
            End Get
        End Property
        
        Public ReadOnly Property ValorTotal_PatDep() As String
            Get
                Return ColumnNames.ValorTotal_PatDep
            End Get
        End Property
        
        Public ReadOnly Property NumMnt_PatDep() As String
            Get
                Return ColumnNames.NumMnt_PatDep
            End Get
        End Property
        
        Public ReadOnly Property UsrCad_PatDep() As String
            Get
                Return ColumnNames.UsrCad_PatDep
            End Get
        End Property
        
        Public ReadOnly Property DataCad_PatDep() As String
            Get
                Return ColumnNames.DataCad_PatDep
            End Get
        End Property
        
        Public ReadOnly Property UsrAlt_PatDep() As String
            Get
                Return ColumnNames.UsrAlt_PatDep
            End Get
        End Property
        
        Public ReadOnly Property DataAlt_PatDep() As String
            Get
                Return ColumnNames.DataAlt_PatDep
            End Get
        End Property
        
        Public ReadOnly Property Observacao_PatDep() As String
            Get
                Return ColumnNames.Observacao_PatDep
            End Get
        End Property
        
        Public ReadOnly Property Anexos_PatDep() As String
            Get
                Return ColumnNames.Anexos_PatDep
            End Get
        End Property
        
        Public ReadOnly Property Taxa_PatDep() As String
            Get
                Return ColumnNames.Taxa_PatDep
            End Get
        End Property
        
        Public ReadOnly Property Prazo_PatDep() As String
            Get
                Return ColumnNames.Prazo_PatDep
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Private holder of Field references with no logic of its own. Its slots are reachable only
    ''' through the typed properties of the enclosing class.
    ''' </summary>
    Private Class MyFields
        Public Property DataInicio_PatDep As UAUADODB.Field
        Public Property NumPat_PatDep As UAUADODB.Field
        Public Property DataTermino_PatDep As UAUADODB.Field
        Public Property Valor_PatDep As UAUADODB.Field
        Public Property ValorManut_PatDep As UAUADODB.Field
        Public Property ValorTotal_PatDep As UAUADODB.Field
        Public Property NumMnt_PatDep As UAUADODB.Field
        Public Property UsrCad_PatDep As UAUADODB.Field
        Public Property DataCad_PatDep As UAUADODB.Field
        Public Property UsrAlt_PatDep As UAUADODB.Field
        Public Property DataAlt_PatDep As UAUADODB.Field
        Public Property Observacao_PatDep As UAUADODB.Field
        Public Property Anexos_PatDep As UAUADODB.Field
        Public Property Taxa_PatDep As UAUADODB.Field
        Public Property Prazo_PatDep As UAUADODB.Field
    End Class

#End Region	

#Region "Properties" 

    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same instance on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As PatrimonioDepreciacaoColumnNames
        If myCols Is Nothing Then

            myCols = New PatrimonioDepreciacaoColumnNames

        End If

        Return myCols
    End Function

    ''' <summary>
    ''' Typed accessors work on the current row. The getter passes the column's Field slot and name
    ''' to GetField and converts the result through GetDateTime; the setter converts back through
    ''' SetDateTime. The same pattern repeats for every column below, with the helper matching the
    ''' property type.
    ''' </summary>
    Public Overridable Property DataInicio_PatDep As DateTime
        Get
            
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_PatDep, ColumnNames.DataInicio_PatDep))
            
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_PatDep, ColumnNames.DataInicio_PatDep), Value)
        End Set
    End Property
  
    ''' <summary>
    ''' Integer column and one of the three key columns listed by GetPrimaryKeyFields. Changing it
    ''' on a loaded row changes which key FindByPrimaryKey and the delete path look for.
    ''' </summary>
    Public Overridable Property NumPat_PatDep As Integer
        Get
            
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPat_PatDep, ColumnNames.NumPat_PatDep))
            
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumPat_PatDep, ColumnNames.NumPat_PatDep), Value)
        End Set
    End Property
  
    ''' <summary>
    ''' Third member of the composite key, together with DataInicio_PatDep and NumPat_PatDep.
    ''' ValidaDadosNotNull checks it on every validated info object.
    ''' </summary>
    Public Overridable Property DataTermino_PatDep As DateTime
        Get
            
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_PatDep, ColumnNames.DataTermino_PatDep))
            
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_PatDep, ColumnNames.DataTermino_PatDep), Value)
        End Set
    End Property
  
    ''' <summary>
    ''' Double-valued column. AddNew(info) copies it without a null check, so an info object's
    ''' default value is written when the caller set nothing.
    ''' </summary>
    Public Overridable Property Valor_PatDep As Double
        Get
            
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_PatDep, ColumnNames.Valor_PatDep))
            
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.Valor_PatDep, ColumnNames.Valor_PatDep), Value)
        End Set
    End Property
  
    Public Overridable Property ValorManut_PatDep As Double
        Get
            
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorManut_PatDep, ColumnNames.ValorManut_PatDep))
            
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.ValorManut_PatDep, ColumnNames.ValorManut_PatDep), Value)
        End Set
    End Property
  
    ''' <summary>
    ''' Read-only: there is no typed or string setter, and AddNew(info) never copies it, so its
    ''' value comes only from loaded data. It is still appended by CreateParameters, so the insert
    ''' and update commands carry a parameter for it.
    ''' </summary>
    Public Overridable ReadOnly Property ValorTotal_PatDep As Double
        Get
            
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTotal_PatDep, ColumnNames.ValorTotal_PatDep))
            
        End Get
        
    End Property
  
    ''' <summary>
    ''' Optional integer column. AddNew(info) copies a null from the info object as null rather than
    ''' as zero.
    ''' </summary>
    Public Overridable Property NumMnt_PatDep As Integer
        Get
            
            Return MyBase.GetInteger(MyBase.GetField(fields.NumMnt_PatDep, ColumnNames.NumMnt_PatDep))
            
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumMnt_PatDep, ColumnNames.NumMnt_PatDep), Value)
        End Set
    End Property
  
    ''' <summary>
    ''' String column that ValidaDadosNotNull requires. An info object whose UsrCad_PatDep is
    ''' Nothing fails validation.
    ''' </summary>
    Public Overridable Property UsrCad_PatDep As String
        Get
            
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_PatDep, ColumnNames.UsrCad_PatDep))
            
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.UsrCad_PatDep, ColumnNames.UsrCad_PatDep), Value)
        End Set
    End Property
  
    ''' <summary>
    ''' Date column that ValidaDadosNotNull checks along with the two date key columns.
    ''' </summary>
    Public Overridable Property DataCad_PatDep As DateTime
        Get
            
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_PatDep, ColumnNames.DataCad_PatDep))
            
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_PatDep, ColumnNames.DataCad_PatDep), Value)
        End Set
    End Property
  
    ''' <summary>
    ''' Optional string column, copied by AddNew(info) only when the info object holds a value;
    ''' otherwise the row gets a null.
    ''' </summary>
    Public Overridable Property UsrAlt_PatDep As String
        Get
            
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_PatDep, ColumnNames.UsrAlt_PatDep))
            
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_PatDep, ColumnNames.UsrAlt_PatDep), Value)
        End Set
    End Property
  
    ''' <summary>
    ''' Optional date column with the same null-copy rule as UsrAlt_PatDep.
    ''' </summary>
    Public Overridable Property DataAlt_PatDep As DateTime
        Get
            
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_PatDep, ColumnNames.DataAlt_PatDep))
            
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_PatDep, ColumnNames.DataAlt_PatDep), Value)
        End Set
    End Property
  
    Public Overridable Property Observacao_PatDep As String
        Get
            
            Return MyBase.GetString(MyBase.GetField(fields.Observacao_PatDep, ColumnNames.Observacao_PatDep))
            
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Observacao_PatDep, ColumnNames.Observacao_PatDep), Value)
        End Set
    End Property
  
    ''' <summary>
    ''' The Byte type matches the SqlDbType.TinyInt parameter declared for this column, so only
    ''' values from 0 to 255 can be held.
    ''' </summary>
    Public Overridable Property Anexos_PatDep As Byte
        Get
            
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_PatDep, ColumnNames.Anexos_PatDep))
            
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.Anexos_PatDep, ColumnNames.Anexos_PatDep), Value)
        End Set
    End Property
  
    ''' <summary>
    ''' Optional double column. GetInfoData leaves it at the info default when the row holds null.
    ''' </summary>
    Public Overridable Property Taxa_PatDep As Double
        Get
            
            Return MyBase.GetDouble(MyBase.GetField(fields.Taxa_PatDep, ColumnNames.Taxa_PatDep))
            
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.Taxa_PatDep, ColumnNames.Taxa_PatDep), Value)
        End Set
    End Property
  
    ''' <summary>
    ''' Another Byte column backed by a TinyInt parameter, so the same 0 to 255 range applies.
    ''' </summary>
    Public Overridable Property Prazo_PatDep As Byte
        Get
            
            Return MyBase.GetByte(MyBase.GetField(fields.Prazo_PatDep, ColumnNames.Prazo_PatDep))
            
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.Prazo_PatDep, ColumnNames.Prazo_PatDep), Value)
        End Set
    End Property
    ''' <summary>
    ''' String twin of DataInicio_PatDep. A null column reads as String.Empty, and assigning
    ''' String.Empty stores a null instead of a date. Any other text is converted by
    ''' SetDateTimeAsString and then assigned through the typed property, so both routes share one
    ''' write path. Every s_ property below follows this pattern with its own conversion helpers.
    ''' </summary>
    Public Overridable Property s_DataInicio_PatDep As String
        Get
            ' The null test comes first, so GetDateTimeAsString is only reached for a column that
            ' holds a value.
            If IsColumnNull(ColumnNames.DataInicio_PatDep) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_PatDep, ColumnNames.DataInicio_PatDep))
            End If
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DataInicio_PatDep)
            Else
                ' If SetDateTimeAsString throws on unparsable text, the assignment never runs and
                ' the column keeps its previous value.
                DataInicio_PatDep = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Because "" means null here, a caller cannot store zero by passing an empty string; the text
    ''' "0" is needed.
    ''' </summary>
    Public Overridable Property s_NumPat_PatDep As String
        Get
            If IsColumnNull(ColumnNames.NumPat_PatDep) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPat_PatDep, ColumnNames.NumPat_PatDep))
            End If
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.NumPat_PatDep)
            Else
                NumPat_PatDep = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Same empty-means-null rule for the second date key column. Assigning "" to a key column
    ''' nulls part of the row's key.
    ''' </summary>
    Public Overridable Property s_DataTermino_PatDep As String
        Get
            If IsColumnNull(ColumnNames.DataTermino_PatDep) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_PatDep, ColumnNames.DataTermino_PatDep))
            End If
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DataTermino_PatDep)
            Else
                DataTermino_PatDep = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Text such as "12.5" is parsed by SetDoubleAsString and stored through Valor_PatDep. Reading
    ''' back gives whatever text GetDoubleAsString produces, not necessarily the original string.
    ''' </summary>
    Public Overridable Property s_Valor_PatDep As String
        Get
            If IsColumnNull(ColumnNames.Valor_PatDep) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_PatDep, ColumnNames.Valor_PatDep))
            End If
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Valor_PatDep)
            Else
                Valor_PatDep = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
  
    Public Overridable Property s_ValorManut_PatDep As String
        Get
            If IsColumnNull(ColumnNames.ValorManut_PatDep) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorManut_PatDep, ColumnNames.ValorManut_PatDep))
            End If
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.ValorManut_PatDep)
            Else
                ValorManut_PatDep = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Read-only twin: the total can be shown as text, or as "" when null, but cannot be set
    ''' through this class.
    ''' </summary>
    Public Overridable ReadOnly Property s_ValorTotal_PatDep As String
        Get
            If IsColumnNull(ColumnNames.ValorTotal_PatDep) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTotal_PatDep, ColumnNames.ValorTotal_PatDep))
            End If
        End Get
        
    End Property
  
    ''' <summary>
    ''' Optional integer column. Assigning "" here stores null, which AddNew(info) and GetInfoData
    ''' also treat as absent.
    ''' </summary>
    Public Overridable Property s_NumMnt_PatDep As String
        Get
            If IsColumnNull(ColumnNames.NumMnt_PatDep) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMnt_PatDep, ColumnNames.NumMnt_PatDep))
            End If
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.NumMnt_PatDep)
            Else
                NumMnt_PatDep = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' For string columns the empty string is also the null marker. Setting s_UsrCad_PatDep to ""
    ''' stores null rather than an empty string, and both read back as "". ValidaDadosNotNull only
    ''' checks the info object, not this property.
    ''' </summary>
    Public Overridable Property s_UsrCad_PatDep As String
        Get
            If IsColumnNull(ColumnNames.UsrCad_PatDep) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_PatDep, ColumnNames.UsrCad_PatDep))
            End If
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.UsrCad_PatDep)
            Else
                UsrCad_PatDep = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Date twin for the creation date; the same empty-string-to-null conversion applies.
    ''' </summary>
    Public Overridable Property s_DataCad_PatDep As String
        Get
            If IsColumnNull(ColumnNames.DataCad_PatDep) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_PatDep, ColumnNames.DataCad_PatDep))
            End If
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DataCad_PatDep)
            Else
                DataCad_PatDep = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' String twin with the same null mapping as s_UsrCad_PatDep.
    ''' </summary>
    Public Overridable Property s_UsrAlt_PatDep As String
        Get
            If IsColumnNull(ColumnNames.UsrAlt_PatDep) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_PatDep, ColumnNames.UsrAlt_PatDep))
            End If
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.UsrAlt_PatDep)
            Else
                UsrAlt_PatDep = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Date twin for the alteration date; an empty string clears it to null.
    ''' </summary>
    Public Overridable Property s_DataAlt_PatDep As String
        Get
            If IsColumnNull(ColumnNames.DataAlt_PatDep) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_PatDep, ColumnNames.DataAlt_PatDep))
            End If
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DataAlt_PatDep)
            Else
                DataAlt_PatDep = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' String twin for the free-text column. An observation that is an empty string cannot be
    ''' distinguished from a null one through this property.
    ''' </summary>
    Public Overridable Property s_Observacao_PatDep As String
        Get
            If IsColumnNull(ColumnNames.Observacao_PatDep) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_PatDep, ColumnNames.Observacao_PatDep))
            End If
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Observacao_PatDep)
            Else
                Observacao_PatDep = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Text such as "3" is parsed by SetByteAsString into the Byte property, and "" nulls the
    ''' column. Text outside the Byte range fails in the conversion before any value is stored.
    ''' </summary>
    Public Overridable Property s_Anexos_PatDep As String
        Get
            If IsColumnNull(ColumnNames.Anexos_PatDep) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_PatDep, ColumnNames.Anexos_PatDep))
            End If
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Anexos_PatDep)
            Else
                Anexos_PatDep = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Double twin. "" stores null, and a null value reads back as "".
    ''' </summary>
    Public Overridable Property s_Taxa_PatDep As String
        Get
            If IsColumnNull(ColumnNames.Taxa_PatDep) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Taxa_PatDep, ColumnNames.Taxa_PatDep))
            End If
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Taxa_PatDep)
            Else
                Taxa_PatDep = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Byte twin, the last of the s_ properties; the same parsing and empty-string rules as
    ''' s_Anexos_PatDep.
    ''' </summary>
    Public Overridable Property s_Prazo_PatDep As String
        Get
            If IsColumnNull(ColumnNames.Prazo_PatDep) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Prazo_PatDep, ColumnNames.Prazo_PatDep))
            End If
        End Get
        Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Prazo_PatDep)
            Else
                Prazo_PatDep = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

#End Region  

#Region "Where Clause"
''' <summary>
''' Builds equality conditions for queries on this table. Each column property hands out one
''' WhereParameter per clause, created on first access through TearOff and cached in a private
''' field. Reading Where.NumPat_PatDep twice therefore registers the condition once and returns the
''' same object.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)>
Public Class WhereClause

    Public Sub New(ByVal entity As BusinessEntity)
        Me._entity = entity
    End Sub

    ''' <summary>
    ''' The tear-off helper is created once per WhereClause and reused afterwards.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffWhereParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffWhereParameter(Me)
            End If

            Return _tearOff
        End Get
    End Property

    ''' <summary>
    ''' Unlike the cached properties of WhereClause, every property read here builds a new
    ''' WhereParameter and registers it again. Reading TearOff.Valor_PatDep twice adds two separate
    ''' conditions on the same column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class TearOffWhereParameter

        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub
    

        Public ReadOnly Property DataInicio_PatDep() As WhereParameter
            Get
                ' Each condition starts with the Equal operand and the column's parameter from
                ' Parameters. It is registered on the entity's Query together with QuerySource,
                ' before being returned for the caller to set its value.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_PatDep, Parameters.DataInicio_PatDep, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumPat_PatDep() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPat_PatDep, Parameters.NumPat_PatDep, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataTermino_PatDep() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_PatDep, Parameters.DataTermino_PatDep, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Valor_PatDep() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_PatDep, Parameters.Valor_PatDep, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValorManut_PatDep() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorManut_PatDep, Parameters.ValorManut_PatDep, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValorTotal_PatDep() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTotal_PatDep, Parameters.ValorTotal_PatDep, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumMnt_PatDep() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMnt_PatDep, Parameters.NumMnt_PatDep, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_PatDep() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_PatDep, Parameters.UsrCad_PatDep, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_PatDep() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_PatDep, Parameters.DataCad_PatDep, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAlt_PatDep() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_PatDep, Parameters.UsrAlt_PatDep, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAlt_PatDep() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_PatDep, Parameters.DataAlt_PatDep, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Observacao_PatDep() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_PatDep, Parameters.Observacao_PatDep, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Anexos_PatDep() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_PatDep, Parameters.Anexos_PatDep, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Taxa_PatDep() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Taxa_PatDep, Parameters.Taxa_PatDep, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Prazo_PatDep() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Prazo_PatDep, Parameters.Prazo_PatDep, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Private _clause as WhereClause
    End Class

    ''' <summary>
    ''' The first read creates and registers the condition through TearOff. Later reads return the
    ''' cached object without registering it again, until WhereClauseReset clears the cache.
    ''' </summary>
    Public ReadOnly Property DataInicio_PatDep() As WhereParameter 
        Get
            If _DataInicio_PatDep_W Is Nothing Then
                _DataInicio_PatDep_W = TearOff.DataInicio_PatDep
            End If
            Return _DataInicio_PatDep_W
        End Get
    End Property

    Public ReadOnly Property NumPat_PatDep() As WhereParameter 
        Get
            If _NumPat_PatDep_W Is Nothing Then
                _NumPat_PatDep_W = TearOff.NumPat_PatDep
            End If
            Return _NumPat_PatDep_W
        End Get
    End Property

    Public ReadOnly Property DataTermino_PatDep() As WhereParameter 
        Get
            If _DataTermino_PatDep_W Is Nothing Then
                _DataTermino_PatDep_W = TearOff.DataTermino_PatDep
            End If
            Return _DataTermino_PatDep_W
        End Get
    End Property

    Public ReadOnly Property Valor_PatDep() As WhereParameter 
        Get
            If _Valor_PatDep_W Is Nothing Then
                _Valor_PatDep_W = TearOff.Valor_PatDep
            End If
            Return _Valor_PatDep_W
        End Get
    End Property

    Public ReadOnly Property ValorManut_PatDep() As WhereParameter 
        Get
            If _ValorManut_PatDep_W Is Nothing Then
                _ValorManut_PatDep_W = TearOff.ValorManut_PatDep
            End If
            Return _ValorManut_PatDep_W
        End Get
    End Property

    Public ReadOnly Property ValorTotal_PatDep() As WhereParameter 
        Get
            If _ValorTotal_PatDep_W Is Nothing Then
                _ValorTotal_PatDep_W = TearOff.ValorTotal_PatDep
            End If
            Return _ValorTotal_PatDep_W
        End Get
    End Property

    Public ReadOnly Property NumMnt_PatDep() As WhereParameter 
        Get
            If _NumMnt_PatDep_W Is Nothing Then
                _NumMnt_PatDep_W = TearOff.NumMnt_PatDep
            End If
            Return _NumMnt_PatDep_W
        End Get
    End Property

    Public ReadOnly Property UsrCad_PatDep() As WhereParameter 
        Get
            If _UsrCad_PatDep_W Is Nothing Then
                _UsrCad_PatDep_W = TearOff.UsrCad_PatDep
            End If
            Return _UsrCad_PatDep_W
        End Get
    End Property

    Public ReadOnly Property DataCad_PatDep() As WhereParameter 
        Get
            If _DataCad_PatDep_W Is Nothing Then
                _DataCad_PatDep_W = TearOff.DataCad_PatDep
            End If
            Return _DataCad_PatDep_W
        End Get
    End Property

    Public ReadOnly Property UsrAlt_PatDep() As WhereParameter 
        Get
            If _UsrAlt_PatDep_W Is Nothing Then
                _UsrAlt_PatDep_W = TearOff.UsrAlt_PatDep
            End If
            Return _UsrAlt_PatDep_W
        End Get
    End Property

    Public ReadOnly Property DataAlt_PatDep() As WhereParameter 
        Get
            If _DataAlt_PatDep_W Is Nothing Then
                _DataAlt_PatDep_W = TearOff.DataAlt_PatDep
            End If
            Return _DataAlt_PatDep_W
        End Get
    End Property

    Public ReadOnly Property Observacao_PatDep() As WhereParameter 
        Get
            If _Observacao_PatDep_W Is Nothing Then
                _Observacao_PatDep_W = TearOff.Observacao_PatDep
            End If
            Return _Observacao_PatDep_W
        End Get
    End Property

    Public ReadOnly Property Anexos_PatDep() As WhereParameter 
        Get
            If _Anexos_PatDep_W Is Nothing Then
                _Anexos_PatDep_W = TearOff.Anexos_PatDep
            End If
            Return _Anexos_PatDep_W
        End Get
    End Property

    Public ReadOnly Property Taxa_PatDep() As WhereParameter 
        Get
            If _Taxa_PatDep_W Is Nothing Then
                _Taxa_PatDep_W = TearOff.Taxa_PatDep
            End If
            Return _Taxa_PatDep_W
        End Get
    End Property

    Public ReadOnly Property Prazo_PatDep() As WhereParameter 
        Get
            If _Prazo_PatDep_W Is Nothing Then
                _Prazo_PatDep_W = TearOff.Prazo_PatDep
            End If
            Return _Prazo_PatDep_W
        End Get
    End Property

    ''' <summary>
    ''' Clears every cached condition and then flushes the Query's where list. Both halves are
    ''' needed. If only the Query were flushed, later reads would return the old cached objects
    ''' without calling AddWhereParemeter again. If only the caches were cleared, the old conditions
    ''' would stay in the Query next to new ones.
    ''' </summary>
    Public Sub WhereClauseReset()

        _DataInicio_PatDep_W = Nothing
        _NumPat_PatDep_W = Nothing
        _DataTermino_PatDep_W = Nothing
        _Valor_PatDep_W = Nothing
        _ValorManut_PatDep_W = Nothing
        _ValorTotal_PatDep_W = Nothing
        _NumMnt_PatDep_W = Nothing
        _UsrCad_PatDep_W = Nothing
        _DataCad_PatDep_W = Nothing
        _UsrAlt_PatDep_W = Nothing
        _DataAlt_PatDep_W = Nothing
        _Observacao_PatDep_W = Nothing
        _Anexos_PatDep_W = Nothing
        _Taxa_PatDep_W = Nothing
        _Prazo_PatDep_W = Nothing
        Me._entity.Query.FlushWhereParameters()

    End Sub

    ''' <summary>
    ''' One cache slot per column. Each is Nothing until its first read and again after
    ''' WhereClauseReset.
    ''' </summary>
    Private _DataInicio_PatDep_W As WhereParameter = Nothing
    Private _NumPat_PatDep_W As WhereParameter = Nothing
    Private _DataTermino_PatDep_W As WhereParameter = Nothing
    Private _Valor_PatDep_W As WhereParameter = Nothing
    Private _ValorManut_PatDep_W As WhereParameter = Nothing
    Private _ValorTotal_PatDep_W As WhereParameter = Nothing
    Private _NumMnt_PatDep_W As WhereParameter = Nothing
    Private _UsrCad_PatDep_W As WhereParameter = Nothing
    Private _DataCad_PatDep_W As WhereParameter = Nothing
    Private _UsrAlt_PatDep_W As WhereParameter = Nothing
    Private _DataAlt_PatDep_W As WhereParameter = Nothing
    Private _Observacao_PatDep_W As WhereParameter = Nothing
    Private _Anexos_PatDep_W As WhereParameter = Nothing
    Private _Taxa_PatDep_W As WhereParameter = Nothing
    Private _Prazo_PatDep_W As WhereParameter = Nothing

    ''' <summary>
    ''' Entity whose Query receives the conditions. It is set once in the constructor and used by
    ''' every registration and by the reset.
    ''' </summary>
    Private _entity As BusinessEntity
    Private _tearOff As TearOffWhereParameter
End Class

''' <summary>
''' Created on first read and reused afterwards, so conditions built through Where accumulate on
''' this entity until WhereClauseReset is called.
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
''' Same structure as WhereClause, but parameters go to Query.AddAggregateParameter and carry
''' neither an operand nor the table name. Cached properties register an aggregate once; TearOff
''' registers on every read.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)>
Public Class AggregateClause

    Public Sub New(ByVal entity As BusinessEntity)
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
    ''' Each property read builds and registers a new AggregateParameter, so two reads of the same
    ''' column add two aggregate entries.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
    
Public ReadOnly Property DataInicio_PatDep() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_PatDep, Parameters.DataInicio_PatDep)
' Registration happens before the parameter is returned, so it is already in the Query even if the
' caller discards the result.
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property NumPat_PatDep() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPat_PatDep, Parameters.NumPat_PatDep)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property DataTermino_PatDep() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_PatDep, Parameters.DataTermino_PatDep)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property Valor_PatDep() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_PatDep, Parameters.Valor_PatDep)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property ValorManut_PatDep() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorManut_PatDep, Parameters.ValorManut_PatDep)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property ValorTotal_PatDep() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTotal_PatDep, Parameters.ValorTotal_PatDep)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property NumMnt_PatDep() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMnt_PatDep, Parameters.NumMnt_PatDep)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property UsrCad_PatDep() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_PatDep, Parameters.UsrCad_PatDep)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property DataCad_PatDep() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_PatDep, Parameters.DataCad_PatDep)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property UsrAlt_PatDep() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_PatDep, Parameters.UsrAlt_PatDep)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property DataAlt_PatDep() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_PatDep, Parameters.DataAlt_PatDep)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property Observacao_PatDep() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_PatDep, Parameters.Observacao_PatDep)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property Anexos_PatDep() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_PatDep, Parameters.Anexos_PatDep)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property Taxa_PatDep() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Taxa_PatDep, Parameters.Taxa_PatDep)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property Prazo_PatDep() As AggregateParameter
Get
Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prazo_PatDep, Parameters.Prazo_PatDep)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

        Private _clause as AggregateClause
    End Class


''' <summary>
''' Cached counterpart of the tear-off property: only the first read registers an aggregate for this
''' column, until AggregateClauseReset.
''' </summary>
Public ReadOnly Property DataInicio_PatDep() As AggregateParameter 
Get
If _DataInicio_PatDep_W Is Nothing Then
	_DataInicio_PatDep_W = TearOff.DataInicio_PatDep
End If
Return _DataInicio_PatDep_W
End Get
End Property

Public ReadOnly Property NumPat_PatDep() As AggregateParameter 
Get
If _NumPat_PatDep_W Is Nothing Then
	_NumPat_PatDep_W = TearOff.NumPat_PatDep
End If
Return _NumPat_PatDep_W
End Get
End Property

Public ReadOnly Property DataTermino_PatDep() As AggregateParameter 
Get
If _DataTermino_PatDep_W Is Nothing Then
	_DataTermino_PatDep_W = TearOff.DataTermino_PatDep
End If
Return _DataTermino_PatDep_W
End Get
End Property

Public ReadOnly Property Valor_PatDep() As AggregateParameter 
Get
If _Valor_PatDep_W Is Nothing Then
	_Valor_PatDep_W = TearOff.Valor_PatDep
End If
Return _Valor_PatDep_W
End Get
End Property

Public ReadOnly Property ValorManut_PatDep() As AggregateParameter 
Get
If _ValorManut_PatDep_W Is Nothing Then
	_ValorManut_PatDep_W = TearOff.ValorManut_PatDep
End If
Return _ValorManut_PatDep_W
End Get
End Property

Public ReadOnly Property ValorTotal_PatDep() As AggregateParameter 
Get
If _ValorTotal_PatDep_W Is Nothing Then
	_ValorTotal_PatDep_W = TearOff.ValorTotal_PatDep
End If
Return _ValorTotal_PatDep_W
End Get
End Property

Public ReadOnly Property NumMnt_PatDep() As AggregateParameter 
Get
If _NumMnt_PatDep_W Is Nothing Then
	_NumMnt_PatDep_W = TearOff.NumMnt_PatDep
End If
Return _NumMnt_PatDep_W
End Get
End Property

Public ReadOnly Property UsrCad_PatDep() As AggregateParameter 
Get
If _UsrCad_PatDep_W Is Nothing Then
	_UsrCad_PatDep_W = TearOff.UsrCad_PatDep
End If
Return _UsrCad_PatDep_W
End Get
End Property

Public ReadOnly Property DataCad_PatDep() As AggregateParameter 
Get
If _DataCad_PatDep_W Is Nothing Then
	_DataCad_PatDep_W = TearOff.DataCad_PatDep
End If
Return _DataCad_PatDep_W
End Get
End Property

Public ReadOnly Property UsrAlt_PatDep() As AggregateParameter 
Get
If _UsrAlt_PatDep_W Is Nothing Then
	_UsrAlt_PatDep_W = TearOff.UsrAlt_PatDep
End If
Return _UsrAlt_PatDep_W
End Get
End Property

Public ReadOnly Property DataAlt_PatDep() As AggregateParameter 
Get
If _DataAlt_PatDep_W Is Nothing Then
	_DataAlt_PatDep_W = TearOff.DataAlt_PatDep
End If
Return _DataAlt_PatDep_W
End Get
End Property

Public ReadOnly Property Observacao_PatDep() As AggregateParameter 
Get
If _Observacao_PatDep_W Is Nothing Then
	_Observacao_PatDep_W = TearOff.Observacao_PatDep
End If
Return _Observacao_PatDep_W
End Get
End Property

Public ReadOnly Property Anexos_PatDep() As AggregateParameter 
Get
If _Anexos_PatDep_W Is Nothing Then
	_Anexos_PatDep_W = TearOff.Anexos_PatDep
End If
Return _Anexos_PatDep_W
End Get
End Property

Public ReadOnly Property Taxa_PatDep() As AggregateParameter 
Get
If _Taxa_PatDep_W Is Nothing Then
	_Taxa_PatDep_W = TearOff.Taxa_PatDep
End If
Return _Taxa_PatDep_W
End Get
End Property

Public ReadOnly Property Prazo_PatDep() As AggregateParameter 
Get
If _Prazo_PatDep_W Is Nothing Then
	_Prazo_PatDep_W = TearOff.Prazo_PatDep
End If
Return _Prazo_PatDep_W
End Get
End Property

''' <summary>
''' Mirrors WhereClauseReset. The caches are cleared and the Query's aggregate list is flushed, so
''' the next cached read registers afresh.
''' </summary>
Public Sub AggregateClauseReset()

_DataInicio_PatDep_W = Nothing
_NumPat_PatDep_W = Nothing
_DataTermino_PatDep_W = Nothing
_Valor_PatDep_W = Nothing
_ValorManut_PatDep_W = Nothing
_ValorTotal_PatDep_W = Nothing
_NumMnt_PatDep_W = Nothing
_UsrCad_PatDep_W = Nothing
_DataCad_PatDep_W = Nothing
_UsrAlt_PatDep_W = Nothing
_DataAlt_PatDep_W = Nothing
_Observacao_PatDep_W = Nothing
_Anexos_PatDep_W = Nothing
_Taxa_PatDep_W = Nothing
_Prazo_PatDep_W = Nothing
Me._entity.Query.FlushAggregateParameters()

End Sub

''' <summary>
''' Cache slots for AggregateClause. They share names with the where caches but are separate fields
''' of a separate class, so the two resets do not affect each other.
''' </summary>
Private _DataInicio_PatDep_W As AggregateParameter = Nothing
Private _NumPat_PatDep_W As AggregateParameter = Nothing
Private _DataTermino_PatDep_W As AggregateParameter = Nothing
Private _Valor_PatDep_W As AggregateParameter = Nothing
Private _ValorManut_PatDep_W As AggregateParameter = Nothing
Private _ValorTotal_PatDep_W As AggregateParameter = Nothing
Private _NumMnt_PatDep_W As AggregateParameter = Nothing
Private _UsrCad_PatDep_W As AggregateParameter = Nothing
Private _DataCad_PatDep_W As AggregateParameter = Nothing
Private _UsrAlt_PatDep_W As AggregateParameter = Nothing
Private _DataAlt_PatDep_W As AggregateParameter = Nothing
Private _Observacao_PatDep_W As AggregateParameter = Nothing
Private _Anexos_PatDep_W As AggregateParameter = Nothing
Private _Taxa_PatDep_W As AggregateParameter = Nothing
Private _Prazo_PatDep_W As AggregateParameter = Nothing

Private _entity As BusinessEntity
    Private _tearOff As TearOffAggregateParameter
End Class

''' <summary>
''' Single lazily created instance per entity. Aggregates added through it stay on this entity's
''' Query until AggregateClauseReset.
''' </summary>
Public ReadOnly Property Aggregate() As AggregateClause
    Get
        If _aggregateClause Is Nothing then
            _aggregateClause = New AggregateClause(Me)
        End If

        Return _aggregateClause
    End Get
End Property

Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Join Clause"

''' <summary>
''' Wraps one JoinParameter from the Joins collection and adds conditions to its JoinConditions
''' dictionary, keyed by column text. The column properties cache the JoinCondition they get from
''' TearOff. TearOff returns any existing entry for a key before creating one, so each column yields
''' at most one condition.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)>
Public Class JoinClause

    Public Sub New(ByVal JParameter As JoinParameter)

        Me._joinparameter = JParameter

    End Sub

    Public ReadOnly Property TearOff As TearOffJoinParameter
        Get
            If _tearOff Is Nothing Then
                ' The tear-off helper receives the JoinParameter itself, not this clause, so its
                ' lookups and additions work directly on that parameter's dictionary.
                _tearOff = new TearOffJoinParameter(_joinparameter)
            End If
            Return _tearOff
        End Get
    End Property

    ''' <summary>
    ''' The result column is handed straight to the JoinParameter; this class keeps no list of its
    ''' own.
    ''' </summary>
    Public Sub AddResultColumn(ByVal ColumnName As String)
        _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub

    Public Sub ClearResultColumn()
        _joinparameter.ClearResultColumnFromJoinedTable()
    End Sub

    ''' <summary>
    ''' Empties the dictionary and every cached condition together. Clearing only the caches would
    ''' let TearOff find the old entries by key and hand them back. Clearing only the dictionary
    ''' would leave cached conditions that are no longer in it.
    ''' </summary>
    Protected Sub ClearJoinConditions()
        _joinparameter.JoinConditions.Clear()
        _DataInicio_PatDep_J = Nothing
        _NumPat_PatDep_J = Nothing
        _DataTermino_PatDep_J = Nothing
        _Valor_PatDep_J = Nothing
        _ValorManut_PatDep_J = Nothing
        _ValorTotal_PatDep_J = Nothing
        _NumMnt_PatDep_J = Nothing
        _UsrCad_PatDep_J = Nothing
        _DataCad_PatDep_J = Nothing
        _UsrAlt_PatDep_J = Nothing
        _DataAlt_PatDep_J = Nothing
        _Observacao_PatDep_J = Nothing
        _Anexos_PatDep_J = Nothing
        _Taxa_PatDep_J = Nothing
        _Prazo_PatDep_J = Nothing
    End Sub

    Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
        Dim cond As JoinCondition
        Dim ColumnString As String
        If (FromJoinClause Is Nothing) Then
            ' Without FromJoinClause the key is the bare column name, the same form
            ' TearOffJoinParameter uses. Both routes therefore share one dictionary entry for a
            ' column.
            ColumnString = ColumnParameter.Name.Replace("@", "")
        Else
            ColumnString = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
        End If
        If (_joinparameter.JoinConditions.ContainsKey(ColumnString)) Then
            cond = _joinparameter.JoinConditions(ColumnString)
        Else
            ' New conditions here get an empty third argument and Nothing for the last two. The
            ' TearOff conditions instead pass the table name PatrimonioDepreciacao as the last
            ' argument.
            cond = New JoinCondition(ColumnString, ColumnParameter, "", Operand, False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(cond)
        End If

        Return cond
    End Function


    ''' <summary>
    ''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on each indexer read, so
    ''' this cache helps only within one instance. Across instances, the dictionary lookup in
    ''' TearOff still returns the same condition.
    ''' </summary>
    Public ReadOnly Property DataInicio_PatDep() As JoinCondition
        Get
            If _DataInicio_PatDep_J Is Nothing Then
                _DataInicio_PatDep_J = TearOff.DataInicio_PatDep
            End If
            Return _DataInicio_PatDep_J
        End Get
    End Property

    Public ReadOnly Property NumPat_PatDep() As JoinCondition
        Get
            If _NumPat_PatDep_J Is Nothing Then
                _NumPat_PatDep_J = TearOff.NumPat_PatDep
            End If
            Return _NumPat_PatDep_J
        End Get
    End Property

    Public ReadOnly Property DataTermino_PatDep() As JoinCondition
        Get
            If _DataTermino_PatDep_J Is Nothing Then
                _DataTermino_PatDep_J = TearOff.DataTermino_PatDep
            End If
            Return _DataTermino_PatDep_J
        End Get
    End Property

    Public ReadOnly Property Valor_PatDep() As JoinCondition
        Get
            If _Valor_PatDep_J Is Nothing Then
                _Valor_PatDep_J = TearOff.Valor_PatDep
            End If
            Return _Valor_PatDep_J
        End Get
    End Property

    Public ReadOnly Property ValorManut_PatDep() As JoinCondition
        Get
            If _ValorManut_PatDep_J Is Nothing Then
                _ValorManut_PatDep_J = TearOff.ValorManut_PatDep
            End If
            Return _ValorManut_PatDep_J
        End Get
    End Property

    Public ReadOnly Property ValorTotal_PatDep() As JoinCondition
        Get
            If _ValorTotal_PatDep_J Is Nothing Then
                _ValorTotal_PatDep_J = TearOff.ValorTotal_PatDep
            End If
            Return _ValorTotal_PatDep_J
        End Get
    End Property

    Public ReadOnly Property NumMnt_PatDep() As JoinCondition
        Get
            If _NumMnt_PatDep_J Is Nothing Then
                _NumMnt_PatDep_J = TearOff.NumMnt_PatDep
            End If
            Return _NumMnt_PatDep_J
        End Get
    End Property

    Public ReadOnly Property UsrCad_PatDep() As JoinCondition
        Get
            If _UsrCad_PatDep_J Is Nothing Then
                _UsrCad_PatDep_J = TearOff.UsrCad_PatDep
            End If
            Return _UsrCad_PatDep_J
        End Get
    End Property

    Public ReadOnly Property DataCad_PatDep() As JoinCondition
        Get
            If _DataCad_PatDep_J Is Nothing Then
                _DataCad_PatDep_J = TearOff.DataCad_PatDep
            End If
            Return _DataCad_PatDep_J
        End Get
    End Property

    Public ReadOnly Property UsrAlt_PatDep() As JoinCondition
        Get
            If _UsrAlt_PatDep_J Is Nothing Then
                _UsrAlt_PatDep_J = TearOff.UsrAlt_PatDep
            End If
            Return _UsrAlt_PatDep_J
        End Get
    End Property

    Public ReadOnly Property DataAlt_PatDep() As JoinCondition
        Get
            If _DataAlt_PatDep_J Is Nothing Then
                _DataAlt_PatDep_J = TearOff.DataAlt_PatDep
            End If
            Return _DataAlt_PatDep_J
        End Get
    End Property

    Public ReadOnly Property Observacao_PatDep() As JoinCondition
        Get
            If _Observacao_PatDep_J Is Nothing Then
                _Observacao_PatDep_J = TearOff.Observacao_PatDep
            End If
            Return _Observacao_PatDep_J
        End Get
    End Property

    Public ReadOnly Property Anexos_PatDep() As JoinCondition
        Get
            If _Anexos_PatDep_J Is Nothing Then
                _Anexos_PatDep_J = TearOff.Anexos_PatDep
            End If
            Return _Anexos_PatDep_J
        End Get
    End Property

    Public ReadOnly Property Taxa_PatDep() As JoinCondition
        Get
            If _Taxa_PatDep_J Is Nothing Then
                _Taxa_PatDep_J = TearOff.Taxa_PatDep
            End If
            Return _Taxa_PatDep_J
        End Get
    End Property

    Public ReadOnly Property Prazo_PatDep() As JoinCondition
        Get
            If _Prazo_PatDep_J Is Nothing Then
                _Prazo_PatDep_J = TearOff.Prazo_PatDep
            End If
            Return _Prazo_PatDep_J
        End Get
    End Property

    ''' <summary>
    ''' Looks each column up in JoinConditions by its plain column name and creates the condition
    ''' only when that key is absent. Repeated reads, even from different JoinClause instances over
    ''' the same JoinParameter, return one condition per column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class TearOffJoinParameter


        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub

        Public ReadOnly Property DataInicio_PatDep() As JoinCondition
            Get
                Dim where As JoinCondition
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_PatDep)) Then
                    where = Me._clause.JoinConditions(ColumnNames.DataInicio_PatDep)
                Else
                    ' A new condition uses the plain column name as key, the matching Parameters
                    ' entry, the Equal operand and the table name PatrimonioDepreciacao. It is
                    ' added to the dictionary before being returned.
                    where = New JoinCondition(ColumnNames.DataInicio_PatDep, Parameters.DataInicio_PatDep, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioDepreciacao")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property NumPat_PatDep() As JoinCondition
            Get
                Dim where As JoinCondition
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPat_PatDep)) Then
                    where = Me._clause.JoinConditions(ColumnNames.NumPat_PatDep)
                Else
                    where = New JoinCondition(ColumnNames.NumPat_PatDep, Parameters.NumPat_PatDep, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioDepreciacao")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property DataTermino_PatDep() As JoinCondition
            Get
                Dim where As JoinCondition
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_PatDep)) Then
                    where = Me._clause.JoinConditions(ColumnNames.DataTermino_PatDep)
                Else
                    where = New JoinCondition(ColumnNames.DataTermino_PatDep, Parameters.DataTermino_PatDep, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioDepreciacao")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Valor_PatDep() As JoinCondition
            Get
                Dim where As JoinCondition
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_PatDep)) Then
                    where = Me._clause.JoinConditions(ColumnNames.Valor_PatDep)
                Else
                    where = New JoinCondition(ColumnNames.Valor_PatDep, Parameters.Valor_PatDep, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioDepreciacao")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property ValorManut_PatDep() As JoinCondition
            Get
                Dim where As JoinCondition
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorManut_PatDep)) Then
                    where = Me._clause.JoinConditions(ColumnNames.ValorManut_PatDep)
                Else
                    where = New JoinCondition(ColumnNames.ValorManut_PatDep, Parameters.ValorManut_PatDep, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioDepreciacao")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property ValorTotal_PatDep() As JoinCondition
            Get
                Dim where As JoinCondition
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorTotal_PatDep)) Then
                    where = Me._clause.JoinConditions(ColumnNames.ValorTotal_PatDep)
                Else
                    where = New JoinCondition(ColumnNames.ValorTotal_PatDep, Parameters.ValorTotal_PatDep, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioDepreciacao")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property NumMnt_PatDep() As JoinCondition
            Get
                Dim where As JoinCondition
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMnt_PatDep)) Then
                    where = Me._clause.JoinConditions(ColumnNames.NumMnt_PatDep)
                Else
                    where = New JoinCondition(ColumnNames.NumMnt_PatDep, Parameters.NumMnt_PatDep, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioDepreciacao")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_PatDep() As JoinCondition
            Get
                Dim where As JoinCondition
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_PatDep)) Then
                    where = Me._clause.JoinConditions(ColumnNames.UsrCad_PatDep)
                Else
                    where = New JoinCondition(ColumnNames.UsrCad_PatDep, Parameters.UsrCad_PatDep, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioDepreciacao")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_PatDep() As JoinCondition
            Get
                Dim where As JoinCondition
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_PatDep)) Then
                    where = Me._clause.JoinConditions(ColumnNames.DataCad_PatDep)
                Else
                    where = New JoinCondition(ColumnNames.DataCad_PatDep, Parameters.DataCad_PatDep, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioDepreciacao")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAlt_PatDep() As JoinCondition
            Get
                Dim where As JoinCondition
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_PatDep)) Then
                    where = Me._clause.JoinConditions(ColumnNames.UsrAlt_PatDep)
                Else
                    where = New JoinCondition(ColumnNames.UsrAlt_PatDep, Parameters.UsrAlt_PatDep, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioDepreciacao")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAlt_PatDep() As JoinCondition
            Get
                Dim where As JoinCondition
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_PatDep)) Then
                    where = Me._clause.JoinConditions(ColumnNames.DataAlt_PatDep)
                Else
                    where = New JoinCondition(ColumnNames.DataAlt_PatDep, Parameters.DataAlt_PatDep, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioDepreciacao")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Observacao_PatDep() As JoinCondition
            Get
                Dim where As JoinCondition
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Observacao_PatDep)) Then
                    where = Me._clause.JoinConditions(ColumnNames.Observacao_PatDep)
                Else
                    where = New JoinCondition(ColumnNames.Observacao_PatDep, Parameters.Observacao_PatDep, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioDepreciacao")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Anexos_PatDep() As JoinCondition
            Get
                Dim where As JoinCondition
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_PatDep)) Then
                    where = Me._clause.JoinConditions(ColumnNames.Anexos_PatDep)
                Else
                    where = New JoinCondition(ColumnNames.Anexos_PatDep, Parameters.Anexos_PatDep, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioDepreciacao")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Taxa_PatDep() As JoinCondition
            Get
                Dim where As JoinCondition
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Taxa_PatDep)) Then
                    where = Me._clause.JoinConditions(ColumnNames.Taxa_PatDep)
                Else
                    where = New JoinCondition(ColumnNames.Taxa_PatDep, Parameters.Taxa_PatDep, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioDepreciacao")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Prazo_PatDep() As JoinCondition
            Get
                Dim where As JoinCondition
                If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Prazo_PatDep)) Then
                    where = Me._clause.JoinConditions(ColumnNames.Prazo_PatDep)
                Else
                    where = New JoinCondition(ColumnNames.Prazo_PatDep, Parameters.Prazo_PatDep, "", WhereParameter.Operand.Equal, False, Nothing, "PatrimonioDepreciacao")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property
        ''' <summary>
        ''' The JoinParameter whose dictionary every property here searches and extends.
        ''' </summary>
        Private _clause as JoinParameter
    End Class

    ''' <summary>
    ''' Per-instance caches filled by the column properties and cleared by ClearJoinConditions.
    ''' </summary>
    Private _DataInicio_PatDep_J As JoinCondition = Nothing
    Private _NumPat_PatDep_J As JoinCondition = Nothing
    Private _DataTermino_PatDep_J As JoinCondition = Nothing
    Private _Valor_PatDep_J As JoinCondition = Nothing
    Private _ValorManut_PatDep_J As JoinCondition = Nothing
    Private _ValorTotal_PatDep_J As JoinCondition = Nothing
    Private _NumMnt_PatDep_J As JoinCondition = Nothing
    Private _UsrCad_PatDep_J As JoinCondition = Nothing
    Private _DataCad_PatDep_J As JoinCondition = Nothing
    Private _UsrAlt_PatDep_J As JoinCondition = Nothing
    Private _DataAlt_PatDep_J As JoinCondition = Nothing
    Private _Observacao_PatDep_J As JoinCondition = Nothing
    Private _Anexos_PatDep_J As JoinCondition = Nothing
    Private _Taxa_PatDep_J As JoinCondition = Nothing
    Private _Prazo_PatDep_J As JoinCondition = Nothing

    Private _joinparameter As JoinParameter
    Private _tearOff As TearOffJoinParameter
End Class

''' <summary>
''' Indexer over the joins list. A known alias yields a new JoinClause wrapping the stored
''' JoinParameter, and an unknown alias yields Nothing, so callers must check the result before
''' using it.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)> _
Public Class JoinsProxy
    Inherits DynamicQuery.ListJoinsParameter

    Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
        Get
            If (MyBase.Contains(JoinedAlias)) Then
                Return New JoinClause(MyBase.Item(JoinedAlias))
            Else
                Return Nothing
            End If
        End Get
    End Property
End Class

Public ReadOnly Property Joins As JoinsProxy
    Get
        If _joins Is Nothing then
            _joins = new JoinsProxy
            ' The proxy is handed to the Query only once, when first created, so every later read
            ' returns the same collection already attached to this entity's query.
            Me.Query.SetJoins(_joins)
        End If

        Return _joins
    End Get
End Property

Private _joins As JoinsProxy = Nothing
#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Factory for the ADODB parameter of each column; every property read calls
    ''' CriaADODBAParameter again. The names minus the leading @ are used as column names by
    ''' GetInsertCommand and AddJoinCondition, so each must match its ColumnNames constant exactly.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public Class Parameters

        Public Shared ReadOnly Property DataInicio_PatDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_PatDep", SqlDbType.DateTime, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property NumPat_PatDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPat_PatDep", SqlDbType.Int, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property DataTermino_PatDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_PatDep", SqlDbType.DateTime, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property Valor_PatDep() As UAUADODB.Parameter
            Get
                ' The double-valued columns are declared with DataTypeEnum.adDouble and two
                ' numeric arguments, while the other columns pass a SqlDbType value and a single
                ' number.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_PatDep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property ValorManut_PatDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorManut_PatDep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property ValorTotal_PatDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTotal_PatDep", DataTypeEnum.adDouble, 19, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property NumMnt_PatDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMnt_PatDep", SqlDbType.Int, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property UsrCad_PatDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_PatDep", SqlDbType.VarChar, 8)
            End Get
        End Property
    
        Public Shared ReadOnly Property DataCad_PatDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_PatDep", SqlDbType.DateTime, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property UsrAlt_PatDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_PatDep", SqlDbType.VarChar, 8)
            End Get
        End Property
    
        Public Shared ReadOnly Property DataAlt_PatDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_PatDep", SqlDbType.DateTime, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property Observacao_PatDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_PatDep", SqlDbType.VarChar, 500)
            End Get
        End Property
    
        Public Shared ReadOnly Property Anexos_PatDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_PatDep", SqlDbType.TinyInt, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property Taxa_PatDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Taxa_PatDep", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property Prazo_PatDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prazo_PatDep", SqlDbType.TinyInt, 0)
            End Get
        End Property
    
    End Class
#End Region	

    ''' <summary>
    ''' Builds a positional INSERT whose column list and ? placeholders both come from the same
    ''' parameter collection, so their order always agrees with CreateParameters. With the fifteen
    ''' parameters that method appends, the text reads INSERT INTO [PatrimonioDepreciacao]
    ''' ([DataInicio_PatDep],…,[Prazo_PatDep]) VALUES (?,…,?), with fifteen placeholders.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command
        Dim cols As StringBuilder = New StringBuilder
        Dim vals As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Each name loses its @ and is bracketed, so @Taxa_PatDep becomes [Taxa_PatDep]. Every
            ' entry, including the last, is followed by a comma.
            cols.Append("[") : cols.Append(p.Name.Replace("@", "")) : cols.Append("],")
            vals.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the final comma from both lists. The lists are never
        ' empty, because CreateParameters always appends parameters before this loop runs.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cols.ToString(0, cols.Length - 1), vals.ToString(0, vals.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Hands all fifteen parameters, in the order set by CreateParameters, to GetSQLUpdate, which
    ''' produces the statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the three key parameters. The command text is the declaration prefix from
    ''' CriaDeclaracaoParametros, followed by DELETE FROM [PatrimonioDepreciacao] WHERE and the key
    ''' condition from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim temp As StringBuilder = New StringBuilder
        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.DataInicio_PatDep)
        cmd.Parameters.Append(Parameters.NumPat_PatDep)
        cmd.Parameters.Append(Parameters.DataTermino_PatDep)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The += keeps the declaration prefix written on the previous line in front of the DELETE
        ' statement.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "]" + " WHERE " + MyBase.GetWherePrimaryKey()

        Return (cmd)
    End Function

    ''' <summary>
    ''' Appends all fifteen column parameters in the same order as ColumnNames. GetInsertCommand
    ''' derives its column list from this order, so a new column must be appended here and also
    ''' added to Parameters.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.DataInicio_PatDep)
        cmd.Parameters.Append(Parameters.NumPat_PatDep)
        cmd.Parameters.Append(Parameters.DataTermino_PatDep)
        cmd.Parameters.Append(Parameters.Valor_PatDep)
        cmd.Parameters.Append(Parameters.ValorManut_PatDep)
        cmd.Parameters.Append(Parameters.ValorTotal_PatDep)
        cmd.Parameters.Append(Parameters.NumMnt_PatDep)
        cmd.Parameters.Append(Parameters.UsrCad_PatDep)
        cmd.Parameters.Append(Parameters.DataCad_PatDep)
        cmd.Parameters.Append(Parameters.UsrAlt_PatDep)
        cmd.Parameters.Append(Parameters.DataAlt_PatDep)
        cmd.Parameters.Append(Parameters.Observacao_PatDep)
        cmd.Parameters.Append(Parameters.Anexos_PatDep)
        cmd.Parameters.Append(Parameters.Taxa_PatDep)
        cmd.Parameters.Append(Parameters.Prazo_PatDep)
    End Sub


    ''' <summary>
    ''' Lists the composite key as DataInicio_PatDep, DataTermino_PatDep, NumPat_PatDep. A row is
    ''' identified only by all three together, so several rows with the same NumPat_PatDep can exist
    ''' with different date pairs.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"DataInicio_PatDep", "DataTermino_PatDep", "NumPat_PatDep"}
    End Function


    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward, so
    ''' each call costs up to Index moves. An index at or below zero selects the first row. An
    ''' index at or past RowCount steps RowCount - 1 times and ends on the last row. With 3
    ''' rows, Item(1) rewinds and moves once to the second row. Item(7) moves twice and ends on
    ''' the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim count As Integer


        ' With zero rows and an Index of 0, this branch is taken because 0 >= 0. Rewind runs, and
        ' the loop from 0 to -2 does nothing.
        If Index >= MyBase.RowCount Then

            MyBase.Rewind()

            For count = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next

        ElseIf Index <= 0 Then

            MyBase.Rewind()

        Else

            MyBase.Rewind()

            ' For Index 2 the loop runs for count 0 and 1, moving twice from the first row to the
            ' third.
            For count = 0 To Index - 1
                MyBase.MoveNext()
            Next

        End If

    End Sub

    ''' <summary>
    ''' Single validation entry point used by AddNew(info), Insert and Alter. A lone Throw rethrows
    ''' the same exception with its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPatrimonioDepreciacaoInfo As PatrimonioDepreciacaoInfo)
        Try
            Me.ValidaDadosNotNull(objPatrimonioDepreciacaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal DataInicio_PatDep As DateTime, ByVal DataTermino_PatDep As DateTime, ByVal NumPat_PatDep As Integer)
        'Validações Para delete por filtro
    End Sub

    ''' <summary>
    ''' Collects the names of failing required fields into a comma-terminated list and throws
    ''' ExceptionValoresInvalidos once with all of them, instead of stopping at the first. If
    ''' UsrCad_PatDep is Nothing and the DataCad_PatDep check also fails, the list is
    ''' "UsrCad_PatDep,DataCad_PatDep,". When nothing fails, the list stays empty and no exception
    ''' is raised.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPatrimonioDepreciacaoInfo As PatrimonioDepreciacaoInfo)
        Dim camposExceptionValoresInvalidos As String = ""
        Try
            If objPatrimonioDepreciacaoInfo.DataInicio_PatDep = "#12:00:00 AM#" Then 
                camposExceptionValoresInvalidos += "DataInicio_PatDep,"
            End If 
            If objPatrimonioDepreciacaoInfo.DataTermino_PatDep = "#12:00:00 AM#" Then 
                camposExceptionValoresInvalidos += "DataTermino_PatDep,"
            End If 
            If objPatrimonioDepreciacaoInfo.UsrCad_PatDep is nothing Then 
                camposExceptionValoresInvalidos += "UsrCad_PatDep,"
            End If 
            If objPatrimonioDepreciacaoInfo.DataCad_PatDep = "#12:00:00 AM#" Then 
                camposExceptionValoresInvalidos += "DataCad_PatDep,"
            End If 
            If camposExceptionValoresInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", camposExceptionValoresInvalidos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then chooses the row to fill. When rows are loaded it looks for one with the same
    ''' key and adds a new row only if the search ends at EOF, so an existing row is overwritten in
    ''' place. With no rows loaded it always adds. Values are then copied from the info object onto
    ''' the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPatrimonioDepreciacaoInfo As PatrimonioDepreciacaoInfo)
        Try
            Me.ValidaDados(objPatrimonioDepreciacaoInfo)

            If (MyBase.RowCount <> 0) Then
                ' The search moves the cursor. On a match, the assignments below overwrite that
                ' row rather than a new one.
                MyBase.FindByPrimaryKey(objPatrimonioDepreciacaoInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If		
	
            ' Key and required fields are copied without a null check; validation has already run
            ' on the required ones.
            Me.DataInicio_PatDep = objPatrimonioDepreciacaoInfo.DataInicio_PatDep
            Me.NumPat_PatDep = objPatrimonioDepreciacaoInfo.NumPat_PatDep
            Me.DataTermino_PatDep = objPatrimonioDepreciacaoInfo.DataTermino_PatDep
            Me.Valor_PatDep = objPatrimonioDepreciacaoInfo.Valor_PatDep
            ' Optional columns pass a null in the info object through as a null, instead of the
            ' default value its property would return. ValorTotal_PatDep is not copied because it
            ' has no setter.
            If ( objPatrimonioDepreciacaoInfo.IsColumnNull(objPatrimonioDepreciacaoInfo.ColumnNames().ValorManut_PatDep) ) Then
                MyBase.SetColumnNull(objPatrimonioDepreciacaoInfo.ColumnNames().ValorManut_PatDep)
            Else		
                Me.ValorManut_PatDep = objPatrimonioDepreciacaoInfo.ValorManut_PatDep
            End If
            If ( objPatrimonioDepreciacaoInfo.IsColumnNull(objPatrimonioDepreciacaoInfo.ColumnNames().NumMnt_PatDep) ) Then
                MyBase.SetColumnNull(objPatrimonioDepreciacaoInfo.ColumnNames().NumMnt_PatDep)
            Else		
                Me.NumMnt_PatDep = objPatrimonioDepreciacaoInfo.NumMnt_PatDep
            End If
            Me.UsrCad_PatDep = objPatrimonioDepreciacaoInfo.UsrCad_PatDep
            Me.DataCad_PatDep = objPatrimonioDepreciacaoInfo.DataCad_PatDep
            If ( objPatrimonioDepreciacaoInfo.IsColumnNull(objPatrimonioDepreciacaoInfo.ColumnNames().UsrAlt_PatDep) ) Then
                MyBase.SetColumnNull(objPatrimonioDepreciacaoInfo.ColumnNames().UsrAlt_PatDep)
            Else		
                Me.UsrAlt_PatDep = objPatrimonioDepreciacaoInfo.UsrAlt_PatDep
            End If
            If ( objPatrimonioDepreciacaoInfo.IsColumnNull(objPatrimonioDepreciacaoInfo.ColumnNames().DataAlt_PatDep) ) Then
                MyBase.SetColumnNull(objPatrimonioDepreciacaoInfo.ColumnNames().DataAlt_PatDep)
            Else		
                Me.DataAlt_PatDep = objPatrimonioDepreciacaoInfo.DataAlt_PatDep
            End If
            If ( objPatrimonioDepreciacaoInfo.IsColumnNull(objPatrimonioDepreciacaoInfo.ColumnNames().Observacao_PatDep) ) Then
                MyBase.SetColumnNull(objPatrimonioDepreciacaoInfo.ColumnNames().Observacao_PatDep)
            Else		
                Me.Observacao_PatDep = objPatrimonioDepreciacaoInfo.Observacao_PatDep
            End If
            If ( objPatrimonioDepreciacaoInfo.IsColumnNull(objPatrimonioDepreciacaoInfo.ColumnNames().Anexos_PatDep) ) Then
                MyBase.SetColumnNull(objPatrimonioDepreciacaoInfo.ColumnNames().Anexos_PatDep)
            Else		
                Me.Anexos_PatDep = objPatrimonioDepreciacaoInfo.Anexos_PatDep
            End If
            If ( objPatrimonioDepreciacaoInfo.IsColumnNull(objPatrimonioDepreciacaoInfo.ColumnNames().Taxa_PatDep) ) Then
                MyBase.SetColumnNull(objPatrimonioDepreciacaoInfo.ColumnNames().Taxa_PatDep)
            Else		
                Me.Taxa_PatDep = objPatrimonioDepreciacaoInfo.Taxa_PatDep
            End If
            If ( objPatrimonioDepreciacaoInfo.IsColumnNull(objPatrimonioDepreciacaoInfo.ColumnNames().Prazo_PatDep) ) Then
                MyBase.SetColumnNull(objPatrimonioDepreciacaoInfo.ColumnNames().Prazo_PatDep)
            Else		
                Me.Prazo_PatDep = objPatrimonioDepreciacaoInfo.Prazo_PatDep
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an invalid info object throws before the base Insert is reached.
    ''' </summary>
    Public Sub Insert(ByVal objPatrimonioDepreciacaoInfo As PatrimonioDepreciacaoInfo)
        Try
            Me.ValidaDados(objPatrimonioDepreciacaoInfo)

            MyBase.Insert(objPatrimonioDepreciacaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validate, then let the base class perform the alteration.
    ''' </summary>
    Public Sub Alter(ByVal objPatrimonioDepreciacaoInfo As PatrimonioDepreciacaoInfo)
        Try
            Me.ValidaDados(objPatrimonioDepreciacaoInfo)

            MyBase.Alter(objPatrimonioDepreciacaoInfo)
            
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the three key fields and passes it to the info overload,
    ''' so both overloads share one delete path.
    ''' </summary>
    Public Sub Delete(ByVal DataInicio_PatDep As DateTime, ByVal DataTermino_PatDep As DateTime, ByVal NumPat_PatDep As Integer)
        Try
            Me.ValidaDELETE(DataInicio_PatDep, DataTermino_PatDep, NumPat_PatDep)		
            Dim objPatrimonioDepreciacaoInfo As New PatrimonioDepreciacaoInfo
            objPatrimonioDepreciacaoInfo.DataInicio_PatDep = DataInicio_PatDep
            objPatrimonioDepreciacaoInfo.NumPat_PatDep = NumPat_PatDep
            objPatrimonioDepreciacaoInfo.DataTermino_PatDep = DataTermino_PatDep
            Me.Delete(objPatrimonioDepreciacaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then keeps the loaded rows in step with the deletion. When
    ''' rows are loaded, it saves the position and filter, looks up the deleted key, removes that
    ''' row from the view, accepts the change, and restores the position and filter.
    ''' </summary>
    Public Sub Delete(ByVal objPatrimonioDepreciacaoInfo As PatrimonioDepreciacaoInfo)
        Dim objPatrimonioDepreciacao As PatrimonioDepreciacao = New PatrimonioDepreciacao
        Try
            Me.ValidaDELETE(objPatrimonioDepreciacaoInfo.DataInicio_PatDep,objPatrimonioDepreciacaoInfo.DataTermino_PatDep,objPatrimonioDepreciacaoInfo.NumPat_PatDep)
            MyBase.Delete(objPatrimonioDepreciacaoInfo)
            ' With no rows loaded there is nothing to keep in step, so the lookup and the position
            ' bookkeeping are skipped.
            If (MyBase.RowCount <> 0) Then
                MyBase.ArmazenarPosicaoEFiltro()				
                ' A fresh info object holding only the key is used for the search, so no other
                ' field of the caller's object influences it.
                Dim objPatrimonioDepreciacaoInfoAchar As PatrimonioDepreciacaoInfo = New PatrimonioDepreciacaoInfo
                objPatrimonioDepreciacaoInfoAchar.DataInicio_PatDep = objPatrimonioDepreciacaoInfo.DataInicio_PatDep
                objPatrimonioDepreciacaoInfoAchar.NumPat_PatDep = objPatrimonioDepreciacaoInfo.NumPat_PatDep
                objPatrimonioDepreciacaoInfoAchar.DataTermino_PatDep = objPatrimonioDepreciacaoInfo.DataTermino_PatDep
                MyBase.FindByPrimaryKey(objPatrimonioDepreciacaoInfoAchar)
                ' If the key is not among the loaded rows, the view is left untouched apart from
                ' the restore below.
                If (Not Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepting only the current row confirms this local removal without affecting
                    ' pending changes on other rows.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, returning the cursor and filter saved
                ' before the search.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. Optional columns are copied only when not
    ''' null, so a null column leaves the matching info property at its default.
    ''' </summary>
    Public Function GetInfoData() As PatrimonioDepreciacaoInfo
        Dim objInfo As PatrimonioDepreciacaoInfo = New PatrimonioDepreciacaoInfo()
        ' The copy is skipped when the view is at EOF or BOF, that is, when there is no
        ' current row. An info object with no values set is then returned.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            objInfo.DataInicio_PatDep = Me.DataInicio_PatDep
            objInfo.NumPat_PatDep = Me.NumPat_PatDep
            objInfo.DataTermino_PatDep = Me.DataTermino_PatDep
            objInfo.Valor_PatDep = Me.Valor_PatDep
            If Not Me.IsColumnNull("ValorManut_PatDep") Then
                objInfo.ValorManut_PatDep = Me.ValorManut_PatDep
            End If
            If Not Me.IsColumnNull("NumMnt_PatDep") Then
                objInfo.NumMnt_PatDep = Me.NumMnt_PatDep
            End If
            objInfo.UsrCad_PatDep = Me.UsrCad_PatDep
            objInfo.DataCad_PatDep = Me.DataCad_PatDep
            If Not Me.IsColumnNull("UsrAlt_PatDep") Then
                objInfo.UsrAlt_PatDep = Me.UsrAlt_PatDep
            End If

            If Not Me.IsColumnNull("DataAlt_PatDep") Then
                objInfo.DataAlt_PatDep = Me.DataAlt_PatDep
            End If
            If Not Me.IsColumnNull("Observacao_PatDep") Then
                objInfo.Observacao_PatDep = Me.Observacao_PatDep
            End If
            If Not Me.IsColumnNull("Anexos_PatDep") Then
                objInfo.Anexos_PatDep = Me.Anexos_PatDep
            End If
            If Not Me.IsColumnNull("Taxa_PatDep") Then
                objInfo.Taxa_PatDep = Me.Taxa_PatDep
            End If
            If Not Me.IsColumnNull("Prazo_PatDep") Then
                objInfo.Prazo_PatDep = Me.Prazo_PatDep
            End If
        End If
        ' The caller always receives an object and never Nothing, even when there is no current
        ' row.
        Return objInfo
    End Function
End Class
