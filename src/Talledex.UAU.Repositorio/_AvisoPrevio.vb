' Maps one database table to an entity whose typed and string properties read and write columns of
' the current recordset row through the base class, using the nested Parameters, ColumnNames and
' MyFields classes for parameter objects, names and field references. Where, Aggregate and Joins
' create clause builders on first read and register conditions on the base Query; the named
' properties add a condition once until a reset, while TearOff adds one on every read.
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand build ADO text commands from
' CreateParameters and the key list in GetPrimaryKeyFields. AddNew, Insert and Alter take an
' AvisoPrevioInfo and check required fields through ValidaDados before touching data; Delete
' removes the row in the database and then from the loaded rows, and GetInfoData copies the
' current row back out.
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Base entity for the AvisoPrevio table. QuerySource is the table name placed in every SQL
''' text built here, and the primary key is NumCapRH_AvPr plus NumSeq_AvPr.
''' </summary>
Public MustInherit Class _AvisoPrevio
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds the Field references that every typed accessor passes to GetField together with
    ''' the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

''' <summary>
''' No other set-up runs here; the where, aggregate and join builders and the joins list are each
''' created the first time their property is read.
''' </summary>
Public Sub New() 
        ' All SELECT, INSERT and DELETE text built in this class uses this name, so changing
        ' it redirects every command.
        Me.QuerySource = "AvisoPrevio"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base class with no validation and no key search, unlike the
    ''' overload that takes an AvisoPrevioInfo.
    ''' </summary>
    Public Overrides Sub AddNew() 
        MyBase.AddNew()
    End Sub

''' <summary>
''' Loads every column of every row, since the text has no WHERE and no parameters are passed; the
''' result is whatever LoadFromSql returns.
''' </summary>
Public Function LoadAll() As Boolean
    ' Unlike the other commands built in this class, the table name in this text has no square
    ' brackets around it.
    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText) 
    End Function

    ''' <summary>
    ''' Loads the single row whose composite key matches the two arguments, and returns the base
    ''' LoadFromSql result.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(NumCapRH_AvPr as Int32, NumSeq_AvPr as Int32) As Boolean

' The dictionary maps each key Parameter object to its value, and the same instance feeds both the
' declaration text and the LoadFromSql call.
Dim _params As New ListDictionary
Dim _where As String = ""

' The key values go in the order GetPrimaryKeyFields lists the key columns, NumCapRH_AvPr first
' and NumSeq_AvPr second.
_params.Add(_AvisoPrevio.Parameters.NumCapRH_AvPr, NumCapRH_AvPr)
_params.Add(_AvisoPrevio.Parameters.NumSeq_AvPr, NumSeq_AvPr)

' The declaration text for the two parameters is placed before the SELECT, so it comes
' first in the command.
Dim __cmdString As String = UAUADODBUtil.CriaDeclaracaoParametros(_params) 
' _where is still empty here, so the text ends at "WHERE ". The key condition is
' appended only when LoadFromSql is called, after GetWherePrimaryKey has filled
' _where.
__cmdString += "SELECT * FROM [" + Me.QuerySource + "] WHERE " +_where
_where = MyBase.GetWherePrimaryKey()

' The same _params dictionary is passed so the declared parameters receive the two key values when
' the command runs.
Return MyBase.LoadFromSql(__cmdString + _where, _params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The Static local keeps one instance per entity. It is created on the first call and
    ''' returned on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As AvisoPrevioColumnNames
        Static objColumnNames As AvisoPrevioColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New AvisoPrevioColumnNames()
        End If
        Return objColumnNames
    End Function

    ''' <summary>
    ''' Every typed property follows this pattern: the MyFields entry and the column name go to
    ''' GetField, and the matching Get or Set helper converts the value. What the getter returns for
    ''' a NULL column depends on GetInteger, so use s_NumCapRH_AvPr or IsColumnNull to tell NULL
    ''' apart from a real value.
    ''' </summary>
    Public Overridable Property NumCapRH_AvPr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_AvPr, "NumCapRH_AvPr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_AvPr, "NumCapRH_AvPr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Second half of the composite key; together with NumCapRH_AvPr it identifies the row that
    ''' FindByPrimaryKey, LoadByPrimaryKey and the Delete overloads look for.
    ''' </summary>
    Public Overridable Property NumSeq_AvPr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSeq_AvPr, "NumSeq_AvPr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumSeq_AvPr, "NumSeq_AvPr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Date columns go through GetDateTime and SetDateTime. ValidaDadosNotNull checks this one on
    ''' the info object, so it must be filled before Insert, Alter or the validating AddNew.
    ''' </summary>
    Public Overridable Property DataAviso_AvPr() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAviso_AvPr, "DataAviso_AvPr"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAviso_AvPr, "DataAviso_AvPr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Also checked by ValidaDadosNotNull as a required date, in the same way as DataAviso_AvPr.
    ''' </summary>
    Public Overridable Property DataPrevDeslig_AvPr() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataPrevDeslig_AvPr, "DataPrevDeslig_AvPr"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataPrevDeslig_AvPr, "DataPrevDeslig_AvPr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column whose VarChar parameter is declared with size 2; ValidaDadosNotNull reports it
    ''' when the info value is Nothing.
    ''' </summary>
    Public Overridable Property TipoRescisao_AvPr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoRescisao_AvPr, "TipoRescisao_AvPr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoRescisao_AvPr, "TipoRescisao_AvPr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Typed as Byte, so only 0 to 255 can be assigned; this column is not among the fields
    ''' ValidaDadosNotNull checks.
    ''' </summary>
    Public Overridable Property TipoAviso_AvPr() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoAviso_AvPr, "TipoAviso_AvPr"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoAviso_AvPr, "TipoAviso_AvPr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of the four columns whose NULL state AddNew copies from the info object and GetInfoData
    ''' skips when NULL; its VarChar parameter has size 255.
    ''' </summary>
    Public Overridable Property Observacao_AvPr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Observacao_AvPr, "Observacao_AvPr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Observacao_AvPr, "Observacao_AvPr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable like Observacao_AvPr, so check IsColumnNull before relying on this value for a row
    ''' loaded from the database.
    ''' </summary>
    Public Overridable Property DataCanc_AvPr() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCanc_AvPr, "DataCanc_AvPr"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCanc_AvPr, "DataCanc_AvPr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable text column with a VarChar parameter of size 255, handled like Observacao_AvPr in
    ''' AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property ObservCanc_AvPr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObservCanc_AvPr, "ObservCanc_AvPr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObservCanc_AvPr, "ObservCanc_AvPr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable Byte column; AddNew copies its NULL state from the info object instead of writing a
    ''' default byte.
    ''' </summary>
    Public Overridable Property MotivCanc_AvPr() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.MotivCanc_AvPr, "MotivCanc_AvPr"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.MotivCanc_AvPr, "MotivCanc_AvPr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required on the info object by ValidaDadosNotNull, so Insert, Alter and the validating
    ''' AddNew stop with an exception when it is blank.
    ''' </summary>
    Public Overridable Property DataAlt_AvPr() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_AvPr, "DataAlt_AvPr"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_AvPr, "DataAlt_AvPr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required by ValidaDadosNotNull, where only Nothing counts as blank; its VarChar parameter
    ''' has size 8.
    ''' </summary>
    Public Overridable Property UsrAlt_AvPr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_AvPr, "UsrAlt_AvPr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_AvPr, "UsrAlt_AvPr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column with no NULL handling in AddNew or GetInfoData, so it is copied as a plain value
    ''' in both directions.
    ''' </summary>
    Public Overridable Property Status_AvPr() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_AvPr, "Status_AvPr"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_AvPr, "Status_AvPr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required date on the info object, checked the same way as DataAviso_AvPr and DataAlt_AvPr.
    ''' </summary>
    Public Overridable Property DataComu_AvPr() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataComu_AvPr, "DataComu_AvPr"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataComu_AvPr, "DataComu_AvPr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required string, checked for Nothing by ValidaDadosNotNull; its VarChar parameter has size
    ''' 2, the same as TipoRescisao_AvPr.
    ''' </summary>
    Public Overridable Property MotDesligamento_AvPr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.MotDesligamento_AvPr, "MotDesligamento_AvPr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.MotDesligamento_AvPr, "MotDesligamento_AvPr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Setting String.Empty stores NULL, and reading a NULL returns String.Empty. An empty
    ''' string therefore round-trips as NULL and can never be stored as an empty value through
    ''' these s_ properties.
    ''' </summary>
    Public Overridable Property s_NumCapRH_AvPr() As String
        Get
            If MyBase.IsColumnNull("NumCapRH_AvPr") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_AvPr, "NumCapRH_AvPr"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also takes this branch and stores NULL.
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumCapRH_AvPr")
            Else
                ' SetIntegerAsString converts the text, and the typed setter then stores the
                ' number in the current row.
                Me.NumCapRH_AvPr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumSeq_AvPr() As String
        Get
            ' NumSeq_AvPr is a key column, so making it NULL here leaves a row that
            ' FindByPrimaryKey and the key WHERE text cannot match by value.
            If MyBase.IsColumnNull("NumSeq_AvPr") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSeq_AvPr, "NumSeq_AvPr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumSeq_AvPr")
            Else
                Me.NumSeq_AvPr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text is formatted by GetDateTimeAsString and parsed by SetDateTimeAsString, so the
    ''' accepted date format is whatever those base helpers use.
    ''' </summary>
    Public Overridable Property s_DataAviso_AvPr() As String
        Get
            If MyBase.IsColumnNull("DataAviso_AvPr") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAviso_AvPr, "DataAviso_AvPr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAviso_AvPr")
            Else
                ' A date that SetDateTimeAsString accepts is stored through DataAviso_AvPr, the
                ' same path as a direct typed assignment.
                Me.DataAviso_AvPr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataPrevDeslig_AvPr() As String
        Get
            If MyBase.IsColumnNull("DataPrevDeslig_AvPr") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPrevDeslig_AvPr, "DataPrevDeslig_AvPr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataPrevDeslig_AvPr")
            Else
                Me.DataPrevDeslig_AvPr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only these s_ setters turn an empty string into NULL; the typed TipoRescisao_AvPr setter
    ''' passes any string, empty or not, to SetString.
    ''' </summary>
    Public Overridable Property s_TipoRescisao_AvPr() As String
        Get
            If MyBase.IsColumnNull("TipoRescisao_AvPr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoRescisao_AvPr, "TipoRescisao_AvPr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoRescisao_AvPr")
            Else
                ' A non-empty value passes through SetStringAsString before the typed setter
                ' stores it.
                Me.TipoRescisao_AvPr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte columns accept 0 to 255, matching the TinyInt parameters declared for them.
    ''' </summary>
    Public Overridable Property s_TipoAviso_AvPr() As String
        Get
            ' Returns the byte as text, for example "3", or String.Empty when the column is NULL.
            If MyBase.IsColumnNull("TipoAviso_AvPr") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoAviso_AvPr, "TipoAviso_AvPr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoAviso_AvPr")
            Else
                ' SetByteAsString converts the text to a Byte before it is stored, so the value
                ' must fit in 0 to 255.
                Me.TipoAviso_AvPr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String.Empty marks NULL both ways here, which matches how AddNew and GetInfoData treat this
    ''' nullable column.
    ''' </summary>
    Public Overridable Property s_Observacao_AvPr() As String
        Get
            If MyBase.IsColumnNull("Observacao_AvPr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_AvPr, "Observacao_AvPr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Observacao_AvPr")
            Else
                Me.Observacao_AvPr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The read returns String.Empty for a NULL cancellation date, so callers can test the text
    ''' instead of calling IsColumnNull.
    ''' </summary>
    Public Overridable Property s_DataCanc_AvPr() As String
        Get
            If MyBase.IsColumnNull("DataCanc_AvPr") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCanc_AvPr, "DataCanc_AvPr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCanc_AvPr")
            Else
                Me.DataCanc_AvPr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-NULL rule as the other text s_ properties.
    ''' </summary>
    Public Overridable Property s_ObservCanc_AvPr() As String
        Get
            If MyBase.IsColumnNull("ObservCanc_AvPr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObservCanc_AvPr, "ObservCanc_AvPr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObservCanc_AvPr")
            Else
                Me.ObservCanc_AvPr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NULL reads as String.Empty, and a stored 0 reads as the text of the number, so the two cases
    ''' stay distinct here.
    ''' </summary>
    Public Overridable Property s_MotivCanc_AvPr() As String
        Get
            If MyBase.IsColumnNull("MotivCanc_AvPr") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.MotivCanc_AvPr, "MotivCanc_AvPr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("MotivCanc_AvPr")
            Else
                Me.MotivCanc_AvPr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes DataAlt_AvPr as text, with String.Empty standing for NULL.
    ''' </summary>
    Public Overridable Property s_DataAlt_AvPr() As String
        Get
            If MyBase.IsColumnNull("DataAlt_AvPr") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_AvPr, "DataAlt_AvPr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_AvPr")
            Else
                Me.DataAlt_AvPr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting String.Empty stores NULL in the row, even though ValidaDadosNotNull on an info
    ''' object accepts an empty string for this field.
    ''' </summary>
    Public Overridable Property s_UsrAlt_AvPr() As String
        Get
            If MyBase.IsColumnNull("UsrAlt_AvPr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_AvPr, "UsrAlt_AvPr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_AvPr")
            Else
                Me.UsrAlt_AvPr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text access to the Byte status column, with String.Empty standing for NULL.
    ''' </summary>
    Public Overridable Property s_Status_AvPr() As String
        Get
            If MyBase.IsColumnNull("Status_AvPr") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_AvPr, "Status_AvPr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Status_AvPr")
            Else
                Me.Status_AvPr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text access to DataComu_AvPr, with String.Empty standing for NULL.
    ''' </summary>
    Public Overridable Property s_DataComu_AvPr() As String
        Get
            If MyBase.IsColumnNull("DataComu_AvPr") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataComu_AvPr, "DataComu_AvPr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataComu_AvPr")
            Else
                Me.DataComu_AvPr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last of the s_ properties; same NULL rule as the other string columns.
    ''' </summary>
    Public Overridable Property s_MotDesligamento_AvPr() As String
        Get
            If MyBase.IsColumnNull("MotDesligamento_AvPr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.MotDesligamento_AvPr, "MotDesligamento_AvPr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("MotDesligamento_AvPr")
            Else
                Me.MotDesligamento_AvPr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

''' <summary>
''' One parameter per column. The name with "@" removed is also the column name used in the
''' INSERT text. The varchar sizes given here are 2, 255 and 8, and zero is passed for the
''' fixed-size types.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _                  
    Public Class Parameters 

''' <summary>
''' Each read calls CriaADODBAParameter again instead of returning a stored object, so every command
''' and condition that reads this property gets the result of a new call.
''' </summary>
Public Shared ReadOnly Property NumCapRH_AvPr As Parameter
Get
	' The name keeps the "@" prefix; the INSERT builder, AddJoinCondition and the declaration text
	' all work from this name.
	Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_AvPr", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property NumSeq_AvPr As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_AvPr", SqlDbType.Int, 0)
End Get
End Property

''' <summary>
''' DateTime parameters pass zero as the size, like the other fixed-size types.
''' </summary>
Public Shared ReadOnly Property DataAviso_AvPr As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@DataAviso_AvPr", SqlDbType.DateTime, 0)
End Get
End Property

Public Shared ReadOnly Property DataPrevDeslig_AvPr As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@DataPrevDeslig_AvPr", SqlDbType.DateTime, 0)
End Get
End Property

Public Shared ReadOnly Property TipoRescisao_AvPr As Parameter
Get
	' Size 2 for this VarChar column.
	Return UAUADODBUtil.CriaADODBAParameter("@TipoRescisao_AvPr", SqlDbType.VarChar, 2)
End Get
End Property

Public Shared ReadOnly Property TipoAviso_AvPr As Parameter
Get
	' TinyInt matches the Byte type of the TipoAviso_AvPr property.
	Return UAUADODBUtil.CriaADODBAParameter("@TipoAviso_AvPr", SqlDbType.TinyInt, 0)
End Get
End Property

''' <summary>
''' Size 255, the same as ObservCanc_AvPr.
''' </summary>
Public Shared ReadOnly Property Observacao_AvPr As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@Observacao_AvPr", SqlDbType.VarChar, 255)
End Get
End Property

Public Shared ReadOnly Property DataCanc_AvPr As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@DataCanc_AvPr", SqlDbType.DateTime, 0)
End Get
End Property

Public Shared ReadOnly Property ObservCanc_AvPr As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@ObservCanc_AvPr", SqlDbType.VarChar, 255)
End Get
End Property

Public Shared ReadOnly Property MotivCanc_AvPr As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@MotivCanc_AvPr", SqlDbType.TinyInt, 0)
End Get
End Property

Public Shared ReadOnly Property DataAlt_AvPr As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_AvPr", SqlDbType.DateTime, 0)
End Get
End Property

Public Shared ReadOnly Property UsrAlt_AvPr As Parameter
Get
	' Size 8 for the user column.
	Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_AvPr", SqlDbType.VarChar, 8)
End Get
End Property

Public Shared ReadOnly Property Status_AvPr As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@Status_AvPr", SqlDbType.TinyInt, 0)
End Get
End Property

Public Shared ReadOnly Property DataComu_AvPr As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@DataComu_AvPr", SqlDbType.DateTime, 0)
End Get
End Property

Public Shared ReadOnly Property MotDesligamento_AvPr As Parameter
Get
	' Size 2, the same as TipoRescisao_AvPr.
	Return UAUADODBUtil.CriaADODBAParameter("@MotDesligamento_AvPr", SqlDbType.VarChar, 2)
End Get
End Property

End Class

    ''' <summary>
    ''' COM-visible mirror of ColumnNames. The constants in ColumnNames are hidden from COM, so
    ''' COM clients read the names through these properties.
    ''' </summary>
    <ComClass()>
    Public Class AvisoPrevioColumnNames

''' <summary>
''' Each property returns the matching ColumnNames constant, so the two classes cannot drift apart.
''' </summary>
Public ReadOnly Property NumCapRH_AvPr As String
Get
	Return ColumnNames.NumCapRH_AvPr
End Get
End Property

Public ReadOnly Property NumSeq_AvPr As String
Get
	Return ColumnNames.NumSeq_AvPr
End Get
End Property

Public ReadOnly Property DataAviso_AvPr As String
Get
	Return ColumnNames.DataAviso_AvPr
End Get
End Property

Public ReadOnly Property DataPrevDeslig_AvPr As String
Get
	Return ColumnNames.DataPrevDeslig_AvPr
End Get
End Property

Public ReadOnly Property TipoRescisao_AvPr As String
Get
	Return ColumnNames.TipoRescisao_AvPr
End Get
End Property

Public ReadOnly Property TipoAviso_AvPr As String
Get
	Return ColumnNames.TipoAviso_AvPr
End Get
End Property

Public ReadOnly Property Observacao_AvPr As String
Get
	Return ColumnNames.Observacao_AvPr
End Get
End Property

Public ReadOnly Property DataCanc_AvPr As String
Get
	Return ColumnNames.DataCanc_AvPr
End Get
End Property

Public ReadOnly Property ObservCanc_AvPr As String
Get
	Return ColumnNames.ObservCanc_AvPr
End Get
End Property

Public ReadOnly Property MotivCanc_AvPr As String
Get
	Return ColumnNames.MotivCanc_AvPr
End Get
End Property

Public ReadOnly Property DataAlt_AvPr As String
Get
	Return ColumnNames.DataAlt_AvPr
End Get
End Property

Public ReadOnly Property UsrAlt_AvPr As String
Get
	Return ColumnNames.UsrAlt_AvPr
End Get
End Property

Public ReadOnly Property Status_AvPr As String
Get
	Return ColumnNames.Status_AvPr
End Get
End Property

Public ReadOnly Property DataComu_AvPr As String
Get
	Return ColumnNames.DataComu_AvPr
End Get
End Property

Public ReadOnly Property MotDesligamento_AvPr As String
Get
	Return ColumnNames.MotDesligamento_AvPr
End Get
End Property

    End Class

''' <summary>
''' Column name constants used for filters, joins and null checks. Each value must equal the
''' parameter name without "@", because the INSERT text is built from the parameter names.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _                  
Public Class ColumnNames

''' <summary>
''' The two key constants must also match the strings returned by GetPrimaryKeyFields, which writes
''' them out instead of using these constants.
''' </summary>
Public Const NumCapRH_AvPr As String = "NumCapRH_AvPr"
Public Const NumSeq_AvPr As String = "NumSeq_AvPr"
Public Const DataAviso_AvPr As String = "DataAviso_AvPr"
Public Const DataPrevDeslig_AvPr As String = "DataPrevDeslig_AvPr"
Public Const TipoRescisao_AvPr As String = "TipoRescisao_AvPr"
Public Const TipoAviso_AvPr As String = "TipoAviso_AvPr"
Public Const Observacao_AvPr As String = "Observacao_AvPr"
Public Const DataCanc_AvPr As String = "DataCanc_AvPr"
Public Const ObservCanc_AvPr As String = "ObservCanc_AvPr"
Public Const MotivCanc_AvPr As String = "MotivCanc_AvPr"
Public Const DataAlt_AvPr As String = "DataAlt_AvPr"
Public Const UsrAlt_AvPr As String = "UsrAlt_AvPr"
Public Const Status_AvPr As String = "Status_AvPr"
Public Const DataComu_AvPr As String = "DataComu_AvPr"
Public Const MotDesligamento_AvPr As String = "MotDesligamento_AvPr"

End Class


    ''' <summary>
    ''' Nothing in this class assigns these properties; each one is only handed to GetField together
    ''' with its column name.
    ''' </summary>
    Private Class MyFields
Public Property NumCapRH_AvPr As Field
Public Property NumSeq_AvPr As Field
Public Property DataAviso_AvPr As Field
Public Property DataPrevDeslig_AvPr As Field
Public Property TipoRescisao_AvPr As Field
Public Property TipoAviso_AvPr As Field
Public Property Observacao_AvPr As Field
Public Property DataCanc_AvPr As Field
Public Property ObservCanc_AvPr As Field
Public Property MotivCanc_AvPr As Field
Public Property DataAlt_AvPr As Field
Public Property UsrAlt_AvPr As Field
Public Property Status_AvPr As Field
Public Property DataComu_AvPr As Field
Public Property MotDesligamento_AvPr As Field

    End Class

    ''' <summary>
    ''' Builds equality filters on the entity's query, one property per column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _                  
    Public Class WhereClause

        ''' <summary>
        ''' The entity gives the clause its Query and QuerySource, and every condition added here
        ''' goes to that query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    	
''' <summary>
''' Each property read on TearOff adds a new WhereParameter to the query. Use it when
''' the same column needs more than one condition, for example a lower and an upper date
''' bound.
''' </summary>
Public ReadOnly Property TearOff As TearOffWhereParameter
Get
	' One TearOffWhereParameter per clause; the tear-off caches nothing itself, and each column
	' property read on it adds a condition.
	If _tearOff Is Nothing Then
		_tearOff = new TearOffWhereParameter(Me)
	End If

	Return _tearOff
End Get
End Property

#Region "WhereParameter TearOff's"
<System.Runtime.InteropServices.ComVisible(False)> _                  
Public class TearOffWhereParameter

''' <summary>
''' The tear-off reaches the entity through the clause's private _entity, which a nested class is
''' allowed to read.
''' </summary>
Public Sub New(ByVal clause As WhereClause)
	Me._clause = clause
End Sub


Public ReadOnly Property NumCapRH_AvPr() As WhereParameter
	Get
		' The operand is Equal here; the returned WhereParameter is the object handed to
		' AddWhereParemeter, so callers set its value on that object.
		Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_AvPr, Parameters.NumCapRH_AvPr, WhereParameter.Operand.Equal)
		' QuerySource goes along with the condition, tying it to this entity's table.
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property NumSeq_AvPr() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeq_AvPr, Parameters.NumSeq_AvPr, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property DataAviso_AvPr() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAviso_AvPr, Parameters.DataAviso_AvPr, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property DataPrevDeslig_AvPr() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPrevDeslig_AvPr, Parameters.DataPrevDeslig_AvPr, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property TipoRescisao_AvPr() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoRescisao_AvPr, Parameters.TipoRescisao_AvPr, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property TipoAviso_AvPr() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAviso_AvPr, Parameters.TipoAviso_AvPr, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property Observacao_AvPr() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_AvPr, Parameters.Observacao_AvPr, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property DataCanc_AvPr() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCanc_AvPr, Parameters.DataCanc_AvPr, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property ObservCanc_AvPr() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.ObservCanc_AvPr, Parameters.ObservCanc_AvPr, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property MotivCanc_AvPr() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.MotivCanc_AvPr, Parameters.MotivCanc_AvPr, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property DataAlt_AvPr() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_AvPr, Parameters.DataAlt_AvPr, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property UsrAlt_AvPr() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_AvPr, Parameters.UsrAlt_AvPr, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property Status_AvPr() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_AvPr, Parameters.Status_AvPr, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property DataComu_AvPr() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.DataComu_AvPr, Parameters.DataComu_AvPr, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property MotDesligamento_AvPr() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.MotDesligamento_AvPr, Parameters.MotDesligamento_AvPr, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property


Private _clause as WhereClause
End Class		
#End Region	

''' <summary>
''' Cached, so reading this property several times adds the column's condition to the
''' query only once, until WhereClauseReset.
''' </summary>
Public ReadOnly Property NumCapRH_AvPr() As WhereParameter 
Get
	If _NumCapRH_AvPr_W Is Nothing Then
		' The tear-off does the adding; this line runs only while the cache field is empty, which
		' is what limits the condition to one.
		_NumCapRH_AvPr_W = TearOff.NumCapRH_AvPr
	End If
	Return _NumCapRH_AvPr_W
End Get
End Property

Public ReadOnly Property NumSeq_AvPr() As WhereParameter 
Get
	If _NumSeq_AvPr_W Is Nothing Then
		_NumSeq_AvPr_W = TearOff.NumSeq_AvPr
	End If
	Return _NumSeq_AvPr_W
End Get
End Property

Public ReadOnly Property DataAviso_AvPr() As WhereParameter 
Get
	If _DataAviso_AvPr_W Is Nothing Then
		_DataAviso_AvPr_W = TearOff.DataAviso_AvPr
	End If
	Return _DataAviso_AvPr_W
End Get
End Property

Public ReadOnly Property DataPrevDeslig_AvPr() As WhereParameter 
Get
	If _DataPrevDeslig_AvPr_W Is Nothing Then
		_DataPrevDeslig_AvPr_W = TearOff.DataPrevDeslig_AvPr
	End If
	Return _DataPrevDeslig_AvPr_W
End Get
End Property

Public ReadOnly Property TipoRescisao_AvPr() As WhereParameter 
Get
	If _TipoRescisao_AvPr_W Is Nothing Then
		_TipoRescisao_AvPr_W = TearOff.TipoRescisao_AvPr
	End If
	Return _TipoRescisao_AvPr_W
End Get
End Property

Public ReadOnly Property TipoAviso_AvPr() As WhereParameter 
Get
	If _TipoAviso_AvPr_W Is Nothing Then
		_TipoAviso_AvPr_W = TearOff.TipoAviso_AvPr
	End If
	Return _TipoAviso_AvPr_W
End Get
End Property

Public ReadOnly Property Observacao_AvPr() As WhereParameter 
Get
	If _Observacao_AvPr_W Is Nothing Then
		_Observacao_AvPr_W = TearOff.Observacao_AvPr
	End If
	Return _Observacao_AvPr_W
End Get
End Property

Public ReadOnly Property DataCanc_AvPr() As WhereParameter 
Get
	If _DataCanc_AvPr_W Is Nothing Then
		_DataCanc_AvPr_W = TearOff.DataCanc_AvPr
	End If
	Return _DataCanc_AvPr_W
End Get
End Property

Public ReadOnly Property ObservCanc_AvPr() As WhereParameter 
Get
	If _ObservCanc_AvPr_W Is Nothing Then
		_ObservCanc_AvPr_W = TearOff.ObservCanc_AvPr
	End If
	Return _ObservCanc_AvPr_W
End Get
End Property

Public ReadOnly Property MotivCanc_AvPr() As WhereParameter 
Get
	If _MotivCanc_AvPr_W Is Nothing Then
		_MotivCanc_AvPr_W = TearOff.MotivCanc_AvPr
	End If
	Return _MotivCanc_AvPr_W
End Get
End Property

Public ReadOnly Property DataAlt_AvPr() As WhereParameter 
Get
	If _DataAlt_AvPr_W Is Nothing Then
		_DataAlt_AvPr_W = TearOff.DataAlt_AvPr
	End If
	Return _DataAlt_AvPr_W
End Get
End Property

Public ReadOnly Property UsrAlt_AvPr() As WhereParameter 
Get
	If _UsrAlt_AvPr_W Is Nothing Then
		_UsrAlt_AvPr_W = TearOff.UsrAlt_AvPr
	End If
	Return _UsrAlt_AvPr_W
End Get
End Property

Public ReadOnly Property Status_AvPr() As WhereParameter 
Get
	If _Status_AvPr_W Is Nothing Then
		_Status_AvPr_W = TearOff.Status_AvPr
	End If
	Return _Status_AvPr_W
End Get
End Property

Public ReadOnly Property DataComu_AvPr() As WhereParameter 
Get
	If _DataComu_AvPr_W Is Nothing Then
		_DataComu_AvPr_W = TearOff.DataComu_AvPr
	End If
	Return _DataComu_AvPr_W
End Get
End Property

Public ReadOnly Property MotDesligamento_AvPr() As WhereParameter 
Get
	If _MotDesligamento_AvPr_W Is Nothing Then
		_MotDesligamento_AvPr_W = TearOff.MotDesligamento_AvPr
	End If
	Return _MotDesligamento_AvPr_W
End Get
End Property

''' <summary>
''' Cache fields for the named where properties; Nothing means no condition has been added for that
''' column since the last reset.
''' </summary>
Private _NumCapRH_AvPr_W As WhereParameter = Nothing
Private _NumSeq_AvPr_W As WhereParameter = Nothing
Private _DataAviso_AvPr_W As WhereParameter = Nothing
Private _DataPrevDeslig_AvPr_W As WhereParameter = Nothing
Private _TipoRescisao_AvPr_W As WhereParameter = Nothing
Private _TipoAviso_AvPr_W As WhereParameter = Nothing
Private _Observacao_AvPr_W As WhereParameter = Nothing
Private _DataCanc_AvPr_W As WhereParameter = Nothing
Private _ObservCanc_AvPr_W As WhereParameter = Nothing
Private _MotivCanc_AvPr_W As WhereParameter = Nothing
Private _DataAlt_AvPr_W As WhereParameter = Nothing
Private _UsrAlt_AvPr_W As WhereParameter = Nothing
Private _Status_AvPr_W As WhereParameter = Nothing
Private _DataComu_AvPr_W As WhereParameter = Nothing
Private _MotDesligamento_AvPr_W As WhereParameter = Nothing

''' <summary>
''' Both steps are needed. Without clearing the cache, a later read would return a
''' parameter that FlushWhereParameters has already removed from the query, and it would
''' not be added again.
''' </summary>
Public Sub WhereClauseReset()

_NumCapRH_AvPr_W = Nothing
_NumSeq_AvPr_W = Nothing
_DataAviso_AvPr_W = Nothing
_DataPrevDeslig_AvPr_W = Nothing
_TipoRescisao_AvPr_W = Nothing
_TipoAviso_AvPr_W = Nothing
_Observacao_AvPr_W = Nothing
_DataCanc_AvPr_W = Nothing
_ObservCanc_AvPr_W = Nothing
_MotivCanc_AvPr_W = Nothing
_DataAlt_AvPr_W = Nothing
_UsrAlt_AvPr_W = Nothing
_Status_AvPr_W = Nothing
_DataComu_AvPr_W = Nothing
_MotDesligamento_AvPr_W = Nothing
' Tear-off conditions are never held in the fields above, so this call is the only step here that
' can affect them.
Me._entity.Query.FlushWhereParameters()

End Sub

''' <summary>
''' Read by the tear-off as _clause._entity, so both objects use the same query.
''' </summary>
Private _entity As BusinessEntity
''' <summary>
''' Created on first read of TearOff and kept for the life of the clause.
''' </summary>
Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first use, so its cached parameters persist
    ''' across reads.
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
''' Stays Nothing until Where is first read.
''' </summary>
Private _whereClause As WhereClause = Nothing


    ''' <summary>
    ''' Builds aggregate parameters for the query. It has the same tear-off and caching rules as
    ''' WhereClause: TearOff adds a parameter on every read, and the named properties add one
    ''' once per reset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _                  
    Public Class AggregateClause

        ''' <summary>
        ''' The entity supplies the Query that every aggregate parameter is added to.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    	
Public ReadOnly Property TearOff As TearOffAggregateParameter
Get
	' One TearOffAggregateParameter per clause, created on first read.
	If _tearOff Is Nothing Then
		_tearOff = new TearOffAggregateParameter(Me)
	End If

	Return _tearOff
End Get
End Property

#Region "AggregateParameter TearOff's"
<System.Runtime.InteropServices.ComVisible(False)> _                  
Public class TearOffAggregateParameter

''' <summary>
''' The tear-off keeps the clause so it can reach the entity's Query.
''' </summary>
Public Sub New(ByVal clause As AggregateClause)
	Me._clause = clause
End Sub

Public ReadOnly Property NumCapRH_AvPr() As AggregateParameter
	Get
		' Unlike a where condition, an AggregateParameter is built from the column name and
		' parameter alone, with no operand.
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_AvPr, Parameters.NumCapRH_AvPr)
		' No QuerySource is passed to AddAggregateParameter, unlike AddWhereParemeter in the where
		' tear-off.
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property NumSeq_AvPr() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeq_AvPr, Parameters.NumSeq_AvPr)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property DataAviso_AvPr() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAviso_AvPr, Parameters.DataAviso_AvPr)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property DataPrevDeslig_AvPr() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPrevDeslig_AvPr, Parameters.DataPrevDeslig_AvPr)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property TipoRescisao_AvPr() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoRescisao_AvPr, Parameters.TipoRescisao_AvPr)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property TipoAviso_AvPr() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAviso_AvPr, Parameters.TipoAviso_AvPr)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property Observacao_AvPr() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_AvPr, Parameters.Observacao_AvPr)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property DataCanc_AvPr() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCanc_AvPr, Parameters.DataCanc_AvPr)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property ObservCanc_AvPr() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObservCanc_AvPr, Parameters.ObservCanc_AvPr)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property MotivCanc_AvPr() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MotivCanc_AvPr, Parameters.MotivCanc_AvPr)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property DataAlt_AvPr() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_AvPr, Parameters.DataAlt_AvPr)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property UsrAlt_AvPr() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_AvPr, Parameters.UsrAlt_AvPr)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property Status_AvPr() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_AvPr, Parameters.Status_AvPr)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property DataComu_AvPr() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataComu_AvPr, Parameters.DataComu_AvPr)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property MotDesligamento_AvPr() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MotDesligamento_AvPr, Parameters.MotDesligamento_AvPr)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property


Private _clause as AggregateClause
End Class		
#End Region	

''' <summary>
''' Cached as in WhereClause: the first read adds the parameter and later reads return it until
''' AggregateClauseReset. The fields reuse the _W suffix but hold AggregateParameter values.
''' </summary>
Public ReadOnly Property NumCapRH_AvPr() As AggregateParameter 
Get
	If _NumCapRH_AvPr_W Is Nothing Then
		_NumCapRH_AvPr_W = TearOff.NumCapRH_AvPr
	End If
	Return _NumCapRH_AvPr_W
End Get
End Property

Public ReadOnly Property NumSeq_AvPr() As AggregateParameter 
Get
	If _NumSeq_AvPr_W Is Nothing Then
		_NumSeq_AvPr_W = TearOff.NumSeq_AvPr
	End If
	Return _NumSeq_AvPr_W
End Get
End Property

Public ReadOnly Property DataAviso_AvPr() As AggregateParameter 
Get
	If _DataAviso_AvPr_W Is Nothing Then
		_DataAviso_AvPr_W = TearOff.DataAviso_AvPr
	End If
	Return _DataAviso_AvPr_W
End Get
End Property

Public ReadOnly Property DataPrevDeslig_AvPr() As AggregateParameter 
Get
	If _DataPrevDeslig_AvPr_W Is Nothing Then
		_DataPrevDeslig_AvPr_W = TearOff.DataPrevDeslig_AvPr
	End If
	Return _DataPrevDeslig_AvPr_W
End Get
End Property

Public ReadOnly Property TipoRescisao_AvPr() As AggregateParameter 
Get
	If _TipoRescisao_AvPr_W Is Nothing Then
		_TipoRescisao_AvPr_W = TearOff.TipoRescisao_AvPr
	End If
	Return _TipoRescisao_AvPr_W
End Get
End Property

Public ReadOnly Property TipoAviso_AvPr() As AggregateParameter 
Get
	If _TipoAviso_AvPr_W Is Nothing Then
		_TipoAviso_AvPr_W = TearOff.TipoAviso_AvPr
	End If
	Return _TipoAviso_AvPr_W
End Get
End Property

Public ReadOnly Property Observacao_AvPr() As AggregateParameter 
Get
	If _Observacao_AvPr_W Is Nothing Then
		_Observacao_AvPr_W = TearOff.Observacao_AvPr
	End If
	Return _Observacao_AvPr_W
End Get
End Property

Public ReadOnly Property DataCanc_AvPr() As AggregateParameter 
Get
	If _DataCanc_AvPr_W Is Nothing Then
		_DataCanc_AvPr_W = TearOff.DataCanc_AvPr
	End If
	Return _DataCanc_AvPr_W
End Get
End Property

Public ReadOnly Property ObservCanc_AvPr() As AggregateParameter 
Get
	If _ObservCanc_AvPr_W Is Nothing Then
		_ObservCanc_AvPr_W = TearOff.ObservCanc_AvPr
	End If
	Return _ObservCanc_AvPr_W
End Get
End Property

Public ReadOnly Property MotivCanc_AvPr() As AggregateParameter 
Get
	If _MotivCanc_AvPr_W Is Nothing Then
		_MotivCanc_AvPr_W = TearOff.MotivCanc_AvPr
	End If
	Return _MotivCanc_AvPr_W
End Get
End Property

Public ReadOnly Property DataAlt_AvPr() As AggregateParameter 
Get
	If _DataAlt_AvPr_W Is Nothing Then
		_DataAlt_AvPr_W = TearOff.DataAlt_AvPr
	End If
	Return _DataAlt_AvPr_W
End Get
End Property

Public ReadOnly Property UsrAlt_AvPr() As AggregateParameter 
Get
	If _UsrAlt_AvPr_W Is Nothing Then
		_UsrAlt_AvPr_W = TearOff.UsrAlt_AvPr
	End If
	Return _UsrAlt_AvPr_W
End Get
End Property

Public ReadOnly Property Status_AvPr() As AggregateParameter 
Get
	If _Status_AvPr_W Is Nothing Then
		_Status_AvPr_W = TearOff.Status_AvPr
	End If
	Return _Status_AvPr_W
End Get
End Property

Public ReadOnly Property DataComu_AvPr() As AggregateParameter 
Get
	If _DataComu_AvPr_W Is Nothing Then
		_DataComu_AvPr_W = TearOff.DataComu_AvPr
	End If
	Return _DataComu_AvPr_W
End Get
End Property

Public ReadOnly Property MotDesligamento_AvPr() As AggregateParameter 
Get
	If _MotDesligamento_AvPr_W Is Nothing Then
		_MotDesligamento_AvPr_W = TearOff.MotDesligamento_AvPr
	End If
	Return _MotDesligamento_AvPr_W
End Get
End Property

''' <summary>
''' Cache fields for the named aggregate properties; Nothing means the column has no cached
''' parameter.
''' </summary>
Private _NumCapRH_AvPr_W As AggregateParameter = Nothing
Private _NumSeq_AvPr_W As AggregateParameter = Nothing
Private _DataAviso_AvPr_W As AggregateParameter = Nothing
Private _DataPrevDeslig_AvPr_W As AggregateParameter = Nothing
Private _TipoRescisao_AvPr_W As AggregateParameter = Nothing
Private _TipoAviso_AvPr_W As AggregateParameter = Nothing
Private _Observacao_AvPr_W As AggregateParameter = Nothing
Private _DataCanc_AvPr_W As AggregateParameter = Nothing
Private _ObservCanc_AvPr_W As AggregateParameter = Nothing
Private _MotivCanc_AvPr_W As AggregateParameter = Nothing
Private _DataAlt_AvPr_W As AggregateParameter = Nothing
Private _UsrAlt_AvPr_W As AggregateParameter = Nothing
Private _Status_AvPr_W As AggregateParameter = Nothing
Private _DataComu_AvPr_W As AggregateParameter = Nothing
Private _MotDesligamento_AvPr_W As AggregateParameter = Nothing

''' <summary>
''' Clears the cache together with the query's aggregate parameters, for the same reason
''' as WhereClauseReset.
''' </summary>
Public Sub AggregateClauseReset()

_NumCapRH_AvPr_W = Nothing
_NumSeq_AvPr_W = Nothing
_DataAviso_AvPr_W = Nothing
_DataPrevDeslig_AvPr_W = Nothing
_TipoRescisao_AvPr_W = Nothing
_TipoAviso_AvPr_W = Nothing
_Observacao_AvPr_W = Nothing
_DataCanc_AvPr_W = Nothing
_ObservCanc_AvPr_W = Nothing
_MotivCanc_AvPr_W = Nothing
_DataAlt_AvPr_W = Nothing
_UsrAlt_AvPr_W = Nothing
_Status_AvPr_W = Nothing
_DataComu_AvPr_W = Nothing
_MotDesligamento_AvPr_W = Nothing
' Aggregate parameters added through TearOff are not cached, so only this flush can reach them.
Me._entity.Query.FlushAggregateParameters()

End Sub

''' <summary>
''' Read by the aggregate tear-off as _clause._entity.
''' </summary>
Private _entity As BusinessEntity
''' <summary>
''' Created on first read of TearOff.
''' </summary>
Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first use.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
    
            Return _aggregateClause
        End Get
    End Property

''' <summary>
''' Stays Nothing until Aggregate is first read.
''' </summary>
Private _aggregateClause As AggregateClause = Nothing


''' <summary>
''' Builds one INSERT covering all fifteen columns, key columns included, with one positional
''' placeholder per column.
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command


' A new Command on every call, so each insert has its own parameter collection.
Dim cmd As Command = New UAUADODB.CommandClass()
Dim val1 As New StringBuilder()
Dim val2 As New StringBuilder()
' adCmdText marks CommandText as SQL text rather than a table or procedure name.
cmd.CommandType = CommandTypeEnum.adCmdText
' Must run before the loop, since the column list is built from cmd.Parameters.
CreateParameters(cmd)

' Column names come from the parameter names with "@" removed. Renaming a parameter in
' the Parameters class therefore renames the column in the INSERT text.
For Each p As Parameter In cmd.Parameters
val1.Append("[")
val1.Append(p.Name.Replace("@", ""))
val1.Append("],")
' One "?" per parameter keeps the value list as long as the column list.
val2.Append("?,")
Next

' ToString(0, Length - 1) drops the trailing comma from each list. With the first two
' parameters, the result is "([NumCapRH_AvPr],[NumSeq_AvPr]) VALUES (?,?)". The
' placeholders are positional, so values bind in the order CreateParameters appended
' them.
cmd.CommandText = String.Format(("INSERT INTO [{0}] ({1}) VALUES ({2})  "), Me.QuerySource, val1.ToString(0, val1.Length - 1), val2.ToString(0, val2.Length - 1))

' The command is returned with its parameters in place; the text holds no values, only
' placeholders.
Return cmd

End Function

    ''' <summary>
    ''' Uses the same fifteen parameters as the insert; the UPDATE text comes from GetSQLUpdate,
    ''' which receives them in CreateParameters order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' A new Command on each call, as in GetInsertCommand.
        Dim cmd As Command = New UAUADODB.CommandClass()

cmd.CommandType = CommandTypeEnum.adCmdText
CreateParameters(cmd)

' GetSQLUpdate builds the text from the parameter collection passed to it.
cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

Return cmd

    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, in the same order GetPrimaryKeyFields lists
    ''' the key columns. The declaration text comes first, and the DELETE and the key WHERE
    ''' clause follow it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim pk As New StringBuilder()
Dim cmd As Command = New UAUADODB.CommandClass()

cmd.CommandType = CommandTypeEnum.adCmdText
' The key parameters are appended directly instead of through CreateParameters, so the declaration
' text covers only the two key columns.
cmd.Parameters.Append(Parameters.NumCapRH_AvPr)
cmd.Parameters.Append(Parameters.NumSeq_AvPr)

        ' This assignment replaces CommandText, so it must run before the line that appends the
        ' DELETE.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

' GetWherePrimaryKey supplies the key condition, in the same form LoadByPrimaryKey appends to its
' SELECT.
cmd.CommandText += ("DELETE FROM [" + Me.QuerySource + "] WHERE ") & MyBase.GetWherePrimaryKey()

Return cmd

    End Function

	''' <summary>
	''' The append order here sets both the INSERT column order and the positional binding of
	''' its "?" placeholders. GetUpdateCommand passes the same collection to GetSQLUpdate.
	''' Reordering, adding or dropping a line changes which value lands in which column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)


cmd.Parameters.Append(Parameters.NumCapRH_AvPr)
cmd.Parameters.Append(Parameters.NumSeq_AvPr)
cmd.Parameters.Append(Parameters.DataAviso_AvPr)
cmd.Parameters.Append(Parameters.DataPrevDeslig_AvPr)
cmd.Parameters.Append(Parameters.TipoRescisao_AvPr)
cmd.Parameters.Append(Parameters.TipoAviso_AvPr)
cmd.Parameters.Append(Parameters.Observacao_AvPr)
cmd.Parameters.Append(Parameters.DataCanc_AvPr)
cmd.Parameters.Append(Parameters.ObservCanc_AvPr)
cmd.Parameters.Append(Parameters.MotivCanc_AvPr)
cmd.Parameters.Append(Parameters.DataAlt_AvPr)
cmd.Parameters.Append(Parameters.UsrAlt_AvPr)
cmd.Parameters.Append(Parameters.Status_AvPr)
cmd.Parameters.Append(Parameters.DataComu_AvPr)
cmd.Parameters.Append(Parameters.MotDesligamento_AvPr)

    End Sub

    ''' <summary>
    ''' The composite key is NumCapRH_AvPr then NumSeq_AvPr. LoadByPrimaryKey, GetDeleteCommand
    ''' and the Delete overloads all supply the key in this order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Written out as literals; they must stay equal to ColumnNames.NumCapRH_AvPr and
        ' ColumnNames.NumSeq_AvPr.
        Return New String() {"NumCapRH_AvPr", "NumSeq_AvPr"}
    End Function

''' <summary>
''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Index at
''' or past RowCount leaves the cursor on the last row, and zero or a negative Index leaves
''' it on the first row. With RowCount 3, Item(2) makes two moves and lands on the third
''' row, while Item(5) makes two moves and ends on the last row.
''' </summary>
Public Sub Item(ByVal Index As Integer)

Dim i As Integer
' This branch must run before the Index <= 0 test. With RowCount 0, every Index takes
' it, so the loop makes no moves and the cursor stays rewound.
If Index >= Me.RowCount Then

' Rewinding first makes the moves count from the first row.
Me.Rewind()
For i = 0 To Me.RowCount - 2
	Me.MoveNext()
Next

Exit Sub
End If

' Reached only when RowCount is above zero and Index is below it.
If Index <= 0 Then
Me.Rewind()
Exit Sub
End If

Me.Rewind()

' Index moves from the first row reach the zero-based row Index; Item(1) makes one move and lands
' on the second row.
For i = 0 To Index - 1
Me.MoveNext()
Next

End Sub


''' <summary>
''' Wraps one JoinParameter from the joins list and offers a join condition for each column of this
''' table.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class JoinClause

''' <summary>
''' The JoinParameter is the stored one from the list, so conditions added here change the join the
''' query uses.
''' </summary>
Public Sub New(ByVal JParameter As JoinParameter)
Me._joinparameter = JParameter
End Sub

''' <summary>
''' The tear-off wraps the same JoinParameter, so conditions it adds are found by AddJoinCondition's
''' key check and the other way round.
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
''' The column name is passed through as given, without brackets or alias.
''' </summary>
Public Sub AddResultColumn(ByVal ColumnName As String)

_joinparameter.AddResultColumnFromJoinedTable(ColumnName)

End Sub

''' <summary>
''' Clears the joined table's result columns only; join conditions are left untouched.
''' </summary>
Public Sub ClearResultColumn()

_joinparameter.ClearResultColumnFromJoinedTable()

End Sub

''' <summary>
''' Protected, so only code in JoinClause or a class derived from it can call this.
''' </summary>
Protected Sub ClearJoinConditions()

' Conditions and the cache fields below are cleared together, so a later property read adds a
' fresh condition instead of returning one that was removed.
_joinparameter.JoinConditions.Clear()
_NumCapRH_AvPr_J = Nothing
_NumSeq_AvPr_J = Nothing
_DataAviso_AvPr_J = Nothing
_DataPrevDeslig_AvPr_J = Nothing
_TipoRescisao_AvPr_J = Nothing
_TipoAviso_AvPr_J = Nothing
_Observacao_AvPr_J = Nothing
_DataCanc_AvPr_J = Nothing
_ObservCanc_AvPr_J = Nothing
_MotivCanc_AvPr_J = Nothing
_DataAlt_AvPr_J = Nothing
_UsrAlt_AvPr_J = Nothing
_Status_AvPr_J = Nothing
_DataComu_AvPr_J = Nothing
_MotDesligamento_AvPr_J = Nothing

End Sub

''' <summary>
''' Adds a join condition keyed by the source column name, or returns the existing one
''' for that key. When FromJoinClause is Nothing, the key is the bare column name.
''' Otherwise it is qualified with the other join's alias, as in
''' "[alias].[NumSeq_AvPr]". A repeat call with the same key returns the existing
''' condition, and the new Operand is not applied.
''' </summary>
Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

Dim JoinCond As JoinCondition
Dim SourceColumnName As String

If FromJoinClause Is Nothing Then
	' The "@" prefix is stripped so that the key is the column name rather than
	' the parameter name.
	SourceColumnName = ColumnParameter.Name.Replace("@", "")
Else
	SourceColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
End If

If _joinparameter.JoinConditions.ContainsKey(SourceColumnName) Then
	JoinCond = _joinparameter.JoinConditions.Item(SourceColumnName)
Else
	' The last argument is Nothing here, while the tear-off passes "AvisoPrevio"; the empty
	' string, Operand and False arguments follow the same pattern as the tear-off.
	JoinCond = New JoinCondition(SourceColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
	_joinparameter.AddJoinCondition(JoinCond)
End If
Return JoinCond

End Function

''' <summary>
''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on every lookup,
''' so this cache lasts only as long as that instance. The dictionary check in the
''' tear-off still prevents duplicates across lookups.
''' </summary>
Public ReadOnly Property NumCapRH_AvPr() As JoinCondition
Get
	' The tear-off first looks up an existing condition under this column name, so even without
	' this cache no duplicate is added.
	If _NumCapRH_AvPr_J Is Nothing Then
		_NumCapRH_AvPr_J = TearOff.NumCapRH_AvPr
	End If
	Return _NumCapRH_AvPr_J
End Get
End Property

Public ReadOnly Property NumSeq_AvPr() As JoinCondition
Get
	If _NumSeq_AvPr_J Is Nothing Then
		_NumSeq_AvPr_J = TearOff.NumSeq_AvPr
	End If
	Return _NumSeq_AvPr_J
End Get
End Property

Public ReadOnly Property DataAviso_AvPr() As JoinCondition
Get
	If _DataAviso_AvPr_J Is Nothing Then
		_DataAviso_AvPr_J = TearOff.DataAviso_AvPr
	End If
	Return _DataAviso_AvPr_J
End Get
End Property

Public ReadOnly Property DataPrevDeslig_AvPr() As JoinCondition
Get
	If _DataPrevDeslig_AvPr_J Is Nothing Then
		_DataPrevDeslig_AvPr_J = TearOff.DataPrevDeslig_AvPr
	End If
	Return _DataPrevDeslig_AvPr_J
End Get
End Property

Public ReadOnly Property TipoRescisao_AvPr() As JoinCondition
Get
	If _TipoRescisao_AvPr_J Is Nothing Then
		_TipoRescisao_AvPr_J = TearOff.TipoRescisao_AvPr
	End If
	Return _TipoRescisao_AvPr_J
End Get
End Property

Public ReadOnly Property TipoAviso_AvPr() As JoinCondition
Get
	If _TipoAviso_AvPr_J Is Nothing Then
		_TipoAviso_AvPr_J = TearOff.TipoAviso_AvPr
	End If
	Return _TipoAviso_AvPr_J
End Get
End Property

Public ReadOnly Property Observacao_AvPr() As JoinCondition
Get
	If _Observacao_AvPr_J Is Nothing Then
		_Observacao_AvPr_J = TearOff.Observacao_AvPr
	End If
	Return _Observacao_AvPr_J
End Get
End Property

Public ReadOnly Property DataCanc_AvPr() As JoinCondition
Get
	If _DataCanc_AvPr_J Is Nothing Then
		_DataCanc_AvPr_J = TearOff.DataCanc_AvPr
	End If
	Return _DataCanc_AvPr_J
End Get
End Property

Public ReadOnly Property ObservCanc_AvPr() As JoinCondition
Get
	If _ObservCanc_AvPr_J Is Nothing Then
		_ObservCanc_AvPr_J = TearOff.ObservCanc_AvPr
	End If
	Return _ObservCanc_AvPr_J
End Get
End Property

Public ReadOnly Property MotivCanc_AvPr() As JoinCondition
Get
	If _MotivCanc_AvPr_J Is Nothing Then
		_MotivCanc_AvPr_J = TearOff.MotivCanc_AvPr
	End If
	Return _MotivCanc_AvPr_J
End Get
End Property

Public ReadOnly Property DataAlt_AvPr() As JoinCondition
Get
	If _DataAlt_AvPr_J Is Nothing Then
		_DataAlt_AvPr_J = TearOff.DataAlt_AvPr
	End If
	Return _DataAlt_AvPr_J
End Get
End Property

Public ReadOnly Property UsrAlt_AvPr() As JoinCondition
Get
	If _UsrAlt_AvPr_J Is Nothing Then
		_UsrAlt_AvPr_J = TearOff.UsrAlt_AvPr
	End If
	Return _UsrAlt_AvPr_J
End Get
End Property

Public ReadOnly Property Status_AvPr() As JoinCondition
Get
	If _Status_AvPr_J Is Nothing Then
		_Status_AvPr_J = TearOff.Status_AvPr
	End If
	Return _Status_AvPr_J
End Get
End Property

Public ReadOnly Property DataComu_AvPr() As JoinCondition
Get
	If _DataComu_AvPr_J Is Nothing Then
		_DataComu_AvPr_J = TearOff.DataComu_AvPr
	End If
	Return _DataComu_AvPr_J
End Get
End Property

Public ReadOnly Property MotDesligamento_AvPr() As JoinCondition
Get
	If _MotDesligamento_AvPr_J Is Nothing Then
		_MotDesligamento_AvPr_J = TearOff.MotDesligamento_AvPr
	End If
	Return _MotDesligamento_AvPr_J
End Get
End Property

<System.Runtime.InteropServices.ComVisible(False)>
Public Class TearOffJoinParameter

''' <summary>
''' Holds the JoinParameter directly, not the JoinClause, so it works on the join's own conditions
''' dictionary.
''' </summary>
Public Sub New(ByVal clause As JoinParameter)
	Me._clause = clause
End Sub

''' <summary>
''' Reuses the condition already registered under this column name, so repeated
''' access never adds a duplicate condition to the JoinParameter. The table name
''' "AvisoPrevio" is passed with every condition built here.
''' </summary>
Public ReadOnly Property NumCapRH_AvPr() As JoinCondition
	Get

		Dim _join As JoinCondition

		' The key is the bare column name, the same form AddJoinCondition uses when FromJoinClause
		' is Nothing, so either route finds a condition the other added for this column.
		If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_AvPr) Then
			_join = _clause.JoinConditions.Item(ColumnNames.NumCapRH_AvPr)
		Else
			' Operand is always Equal for conditions built here; for another operand call
			' AddJoinCondition before reading this property.
			_join = New JoinCondition(ColumnNames.NumCapRH_AvPr, Parameters.NumCapRH_AvPr, "", WhereParameter.Operand.Equal, False, Nothing, "AvisoPrevio")
			_clause.AddJoinCondition(_join)
		End If

		Return _join

	End Get
End Property

Public ReadOnly Property NumSeq_AvPr() As JoinCondition
	Get

		Dim _join As JoinCondition

		If _clause.JoinConditions.ContainsKey(ColumnNames.NumSeq_AvPr) Then
			_join = _clause.JoinConditions.Item(ColumnNames.NumSeq_AvPr)
		Else
			_join = New JoinCondition(ColumnNames.NumSeq_AvPr, Parameters.NumSeq_AvPr, "", WhereParameter.Operand.Equal, False, Nothing, "AvisoPrevio")
			_clause.AddJoinCondition(_join)
		End If

		Return _join

	End Get
End Property

Public ReadOnly Property DataAviso_AvPr() As JoinCondition
	Get

		Dim _join As JoinCondition

		If _clause.JoinConditions.ContainsKey(ColumnNames.DataAviso_AvPr) Then
			_join = _clause.JoinConditions.Item(ColumnNames.DataAviso_AvPr)
		Else
			_join = New JoinCondition(ColumnNames.DataAviso_AvPr, Parameters.DataAviso_AvPr, "", WhereParameter.Operand.Equal, False, Nothing, "AvisoPrevio")
			_clause.AddJoinCondition(_join)
		End If

		Return _join

	End Get
End Property

Public ReadOnly Property DataPrevDeslig_AvPr() As JoinCondition
	Get

		Dim _join As JoinCondition

		If _clause.JoinConditions.ContainsKey(ColumnNames.DataPrevDeslig_AvPr) Then
			_join = _clause.JoinConditions.Item(ColumnNames.DataPrevDeslig_AvPr)
		Else
			_join = New JoinCondition(ColumnNames.DataPrevDeslig_AvPr, Parameters.DataPrevDeslig_AvPr, "", WhereParameter.Operand.Equal, False, Nothing, "AvisoPrevio")
			_clause.AddJoinCondition(_join)
		End If

		Return _join

	End Get
End Property

Public ReadOnly Property TipoRescisao_AvPr() As JoinCondition
	Get

		Dim _join As JoinCondition

		If _clause.JoinConditions.ContainsKey(ColumnNames.TipoRescisao_AvPr) Then
			_join = _clause.JoinConditions.Item(ColumnNames.TipoRescisao_AvPr)
		Else
			_join = New JoinCondition(ColumnNames.TipoRescisao_AvPr, Parameters.TipoRescisao_AvPr, "", WhereParameter.Operand.Equal, False, Nothing, "AvisoPrevio")
			_clause.AddJoinCondition(_join)
		End If

		Return _join

	End Get
End Property

Public ReadOnly Property TipoAviso_AvPr() As JoinCondition
	Get

		Dim _join As JoinCondition

		If _clause.JoinConditions.ContainsKey(ColumnNames.TipoAviso_AvPr) Then
			_join = _clause.JoinConditions.Item(ColumnNames.TipoAviso_AvPr)
		Else
			_join = New JoinCondition(ColumnNames.TipoAviso_AvPr, Parameters.TipoAviso_AvPr, "", WhereParameter.Operand.Equal, False, Nothing, "AvisoPrevio")
			_clause.AddJoinCondition(_join)
		End If

		Return _join

	End Get
End Property

Public ReadOnly Property Observacao_AvPr() As JoinCondition
	Get

		Dim _join As JoinCondition

		If _clause.JoinConditions.ContainsKey(ColumnNames.Observacao_AvPr) Then
			_join = _clause.JoinConditions.Item(ColumnNames.Observacao_AvPr)
		Else
			_join = New JoinCondition(ColumnNames.Observacao_AvPr, Parameters.Observacao_AvPr, "", WhereParameter.Operand.Equal, False, Nothing, "AvisoPrevio")
			_clause.AddJoinCondition(_join)
		End If

		Return _join

	End Get
End Property

Public ReadOnly Property DataCanc_AvPr() As JoinCondition
	Get

		Dim _join As JoinCondition

		If _clause.JoinConditions.ContainsKey(ColumnNames.DataCanc_AvPr) Then
			_join = _clause.JoinConditions.Item(ColumnNames.DataCanc_AvPr)
		Else
			_join = New JoinCondition(ColumnNames.DataCanc_AvPr, Parameters.DataCanc_AvPr, "", WhereParameter.Operand.Equal, False, Nothing, "AvisoPrevio")
			_clause.AddJoinCondition(_join)
		End If

		Return _join

	End Get
End Property

Public ReadOnly Property ObservCanc_AvPr() As JoinCondition
	Get

		Dim _join As JoinCondition

		If _clause.JoinConditions.ContainsKey(ColumnNames.ObservCanc_AvPr) Then
			_join = _clause.JoinConditions.Item(ColumnNames.ObservCanc_AvPr)
		Else
			_join = New JoinCondition(ColumnNames.ObservCanc_AvPr, Parameters.ObservCanc_AvPr, "", WhereParameter.Operand.Equal, False, Nothing, "AvisoPrevio")
			_clause.AddJoinCondition(_join)
		End If

		Return _join

	End Get
End Property

Public ReadOnly Property MotivCanc_AvPr() As JoinCondition
	Get

		Dim _join As JoinCondition

		If _clause.JoinConditions.ContainsKey(ColumnNames.MotivCanc_AvPr) Then
			_join = _clause.JoinConditions.Item(ColumnNames.MotivCanc_AvPr)
		Else
			_join = New JoinCondition(ColumnNames.MotivCanc_AvPr, Parameters.MotivCanc_AvPr, "", WhereParameter.Operand.Equal, False, Nothing, "AvisoPrevio")
			_clause.AddJoinCondition(_join)
		End If

		Return _join

	End Get
End Property

Public ReadOnly Property DataAlt_AvPr() As JoinCondition
	Get

		Dim _join As JoinCondition

		If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_AvPr) Then
			_join = _clause.JoinConditions.Item(ColumnNames.DataAlt_AvPr)
		Else
			_join = New JoinCondition(ColumnNames.DataAlt_AvPr, Parameters.DataAlt_AvPr, "", WhereParameter.Operand.Equal, False, Nothing, "AvisoPrevio")
			_clause.AddJoinCondition(_join)
		End If

		Return _join

	End Get
End Property

Public ReadOnly Property UsrAlt_AvPr() As JoinCondition
	Get

		Dim _join As JoinCondition

		If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_AvPr) Then
			_join = _clause.JoinConditions.Item(ColumnNames.UsrAlt_AvPr)
		Else
			_join = New JoinCondition(ColumnNames.UsrAlt_AvPr, Parameters.UsrAlt_AvPr, "", WhereParameter.Operand.Equal, False, Nothing, "AvisoPrevio")
			_clause.AddJoinCondition(_join)
		End If

		Return _join

	End Get
End Property

Public ReadOnly Property Status_AvPr() As JoinCondition
	Get

		Dim _join As JoinCondition

		If _clause.JoinConditions.ContainsKey(ColumnNames.Status_AvPr) Then
			_join = _clause.JoinConditions.Item(ColumnNames.Status_AvPr)
		Else
			_join = New JoinCondition(ColumnNames.Status_AvPr, Parameters.Status_AvPr, "", WhereParameter.Operand.Equal, False, Nothing, "AvisoPrevio")
			_clause.AddJoinCondition(_join)
		End If

		Return _join

	End Get
End Property

Public ReadOnly Property DataComu_AvPr() As JoinCondition
	Get

		Dim _join As JoinCondition

		If _clause.JoinConditions.ContainsKey(ColumnNames.DataComu_AvPr) Then
			_join = _clause.JoinConditions.Item(ColumnNames.DataComu_AvPr)
		Else
			_join = New JoinCondition(ColumnNames.DataComu_AvPr, Parameters.DataComu_AvPr, "", WhereParameter.Operand.Equal, False, Nothing, "AvisoPrevio")
			_clause.AddJoinCondition(_join)
		End If

		Return _join

	End Get
End Property

Public ReadOnly Property MotDesligamento_AvPr() As JoinCondition
	Get

		Dim _join As JoinCondition

		If _clause.JoinConditions.ContainsKey(ColumnNames.MotDesligamento_AvPr) Then
			_join = _clause.JoinConditions.Item(ColumnNames.MotDesligamento_AvPr)
		Else
			_join = New JoinCondition(ColumnNames.MotDesligamento_AvPr, Parameters.MotDesligamento_AvPr, "", WhereParameter.Operand.Equal, False, Nothing, "AvisoPrevio")
			_clause.AddJoinCondition(_join)
		End If

		Return _join

	End Get
End Property

''' <summary>
''' The JoinParameter this tear-off adds to, shared with the JoinClause that created it.
''' </summary>
Private _clause As JoinParameter

End Class

''' <summary>
''' Cache fields for the named join properties, cleared only by ClearJoinConditions.
''' </summary>
Private _NumCapRH_AvPr_J As JoinCondition = Nothing
Private _NumSeq_AvPr_J As JoinCondition = Nothing
Private _DataAviso_AvPr_J As JoinCondition = Nothing
Private _DataPrevDeslig_AvPr_J As JoinCondition = Nothing
Private _TipoRescisao_AvPr_J As JoinCondition = Nothing
Private _TipoAviso_AvPr_J As JoinCondition = Nothing
Private _Observacao_AvPr_J As JoinCondition = Nothing
Private _DataCanc_AvPr_J As JoinCondition = Nothing
Private _ObservCanc_AvPr_J As JoinCondition = Nothing
Private _MotivCanc_AvPr_J As JoinCondition = Nothing
Private _DataAlt_AvPr_J As JoinCondition = Nothing
Private _UsrAlt_AvPr_J As JoinCondition = Nothing
Private _Status_AvPr_J As JoinCondition = Nothing
Private _DataComu_AvPr_J As JoinCondition = Nothing
Private _MotDesligamento_AvPr_J As JoinCondition = Nothing

''' <summary>
''' The wrapped JoinParameter, shared with the tear-off and with the joins list.
''' </summary>
Private _joinparameter As JoinParameter

''' <summary>
''' Created on first read of TearOff.
''' </summary>
Private _tearOff As TearOffJoinParameter

End Class

''' <summary>
''' Join list registered with the entity's query. Lookups by alias wrap the stored
''' JoinParameter in a JoinClause.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class JoinsProxy
Inherits ListJoinsParameter
''' <summary>
''' Starts empty; entries are added through the ListJoinsParameter base class.
''' </summary>
Public Sub New()
MyBase.New()
End Sub

''' <summary>
''' Returns a new JoinClause on each access, or Nothing for an alias that is not in the
''' list. Callers must check for Nothing before using the result.
''' </summary>
Default Public ReadOnly Property JoinedTables(ByVal JoinedAlias As String) As JoinClause
Get
	' Contains and Item come from ListJoinsParameter and are keyed by the joined alias.
	If MyBase.Contains(JoinedAlias) Then
		' The JoinClause is new, so its cached condition fields start empty on each lookup, while
		' the JoinParameter it wraps is the stored one.
		Return New JoinClause(MyBase.Item(JoinedAlias))
	Else
		Return Nothing
	End If
End Get
End Property
End Class

''' <summary>
''' Stays Nothing until Joins is first read.
''' </summary>
Private _joins As JoinsProxy = Nothing

''' <summary>
''' Created on first access and handed to the query once. Later accesses return the same
''' list, so joins added through it reach the query.
''' </summary>
Public ReadOnly Property Joins() As JoinsProxy

Get
If _joins Is Nothing Then
	_joins = New JoinsProxy()
	' SetJoins runs only here, once, so the query keeps this same list object for the entity's
	' life.
	MyBase.Query.SetJoins(_joins)
End If

Return _joins
End Get
End Property

    ''' <summary>
    ''' Insert, Alter and AddNew all call this before touching data. Throw without an argument
    ''' rethrows the original exception with its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAvisoPrevioInfo As AvisoPrevioInfo)

        Try
            ' All checks are in ValidaDadosNotNull, and the rethrow below hands its exception to
            ' the caller unchanged.
            ValidaDadosNotNull(objAvisoPrevioInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal NumCapRH_AvPr As Integer, ByVal NumSeq_AvPr As Integer)

    End Sub

    'destinado a validar dados trazendo somente os campos que estao Null.
    Private Sub ValidaDadosNotNull(ByVal objAvisoPrevioInfo As AvisoPrevioInfo)

        ' Collects blank field names, each followed by a comma; with DataAviso_AvPr and
        ' UsrAlt_AvPr both blank the text is "DataAviso_AvPr,UsrAlt_AvPr," and the trailing comma
        ' is kept.
        Dim strCamposBranco As String = ""

        Try

            ' Only seven fields are checked: four dates are compared with the text "#12:00:00 AM#"
            ' and three strings are tested for Nothing. The key fields, the byte fields and the
            ' four nullable columns are not checked.
            If objAvisoPrevioInfo.DataAviso_AvPr = "#12:00:00 AM#" Then
                strCamposBranco = strCamposBranco + "DataAviso_AvPr,"
            End If

            If objAvisoPrevioInfo.DataPrevDeslig_AvPr = "#12:00:00 AM#" Then
                strCamposBranco = strCamposBranco + "DataPrevDeslig_AvPr,"
            End If

            ' The test is Is Nothing, so an empty string passes and is not reported as blank.
            If objAvisoPrevioInfo.TipoRescisao_AvPr Is Nothing Then
                strCamposBranco = strCamposBranco + "TipoRescisao_AvPr,"
            End If

            If objAvisoPrevioInfo.DataAlt_AvPr = "#12:00:00 AM#" Then
                strCamposBranco = strCamposBranco + "DataAlt_AvPr,"
            End If

            ' Same Nothing test as TipoRescisao_AvPr.
            If objAvisoPrevioInfo.UsrAlt_AvPr Is Nothing Then
                strCamposBranco = strCamposBranco + "UsrAlt_AvPr,"
            End If

            If objAvisoPrevioInfo.DataComu_AvPr = "#12:00:00 AM#" Then
                strCamposBranco = strCamposBranco + "DataComu_AvPr,"
            End If

            If objAvisoPrevioInfo.MotDesligamento_AvPr Is Nothing Then
                strCamposBranco = strCamposBranco + "MotDesligamento_AvPr,"
            End If


            ' One throw after all checks, so the caller sees every blank field at once instead
            ' of only the first one.
            If Not strCamposBranco = "" Then
                ' The first argument is an empty string and the second is the comma-ended list of
                ' blank fields.
                Throw New Talledex.UAU.Repositorio.ExceptionValoresInvalidos("", strCamposBranco)
            End If

        Catch ex As Exception
            ' The Catch rethrows everything, so the exception above and any error from reading the
            ' info object both reach ValidaDados unchanged.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates first, so a record with blank required fields throws before any row is added
    ''' or changed. When rows are loaded and a row with the same key already exists, that row
    ''' becomes current and is overwritten instead of a second row being added. Otherwise a new
    ''' row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAvisoPrevioInfo As Talledex.UAU.Repositorio.AvisoPrevioInfo)

        Try

            ' An invalid record throws here, before any key search moves the cursor.
            Me.ValidaDados(objAvisoPrevioInfo)

            ' An empty recordset skips the key search and always adds a new row.
            If (RowCount <> 0) Then

                ' FindByPrimaryKey takes the info object as its base Info type and moves the
                ' cursor to the matching row if there is one.
                Me.FindByPrimaryKey(CType(objAvisoPrevioInfo, Talledex.UAU.DAL.Info))

                ' EOF after the search means no loaded row has this key, so only then is a new
                ' row added.
                If (Me.DefaultView.EOF = True) Then
                    MyBase.AddNew()
                End If

            Else
                ' With nothing loaded there is no row to match, so a new row is added directly.
                MyBase.AddNew()
            End If

            ' On a found row the key is written back with the values it was found by.
            Me.NumCapRH_AvPr = objAvisoPrevioInfo.NumCapRH_AvPr
            Me.NumSeq_AvPr = objAvisoPrevioInfo.NumSeq_AvPr
            Me.DataAviso_AvPr = objAvisoPrevioInfo.DataAviso_AvPr
            Me.DataPrevDeslig_AvPr = objAvisoPrevioInfo.DataPrevDeslig_AvPr
            Me.TipoRescisao_AvPr = objAvisoPrevioInfo.TipoRescisao_AvPr
            Me.TipoAviso_AvPr = objAvisoPrevioInfo.TipoAviso_AvPr
            ' Observacao_AvPr, DataCanc_AvPr, ObservCanc_AvPr and MotivCanc_AvPr copy the NULL
            ' state from the info object. Every other column is copied as a plain value, so a
            ' NULL there arrives as whatever the info property returns.
            If (objAvisoPrevioInfo.IsColumnNull(objAvisoPrevioInfo.ColumnNames().Observacao_AvPr)) Then
                ' The name comes from the info's ColumnNames and is passed to this entity's
                ' SetColumnNull, so both classes must use the same column name.
                MyBase.SetColumnNull(objAvisoPrevioInfo.ColumnNames().Observacao_AvPr)
            Else
                Me.Observacao_AvPr = objAvisoPrevioInfo.Observacao_AvPr
            End If
            If (objAvisoPrevioInfo.IsColumnNull(objAvisoPrevioInfo.ColumnNames().DataCanc_AvPr)) Then
                MyBase.SetColumnNull(objAvisoPrevioInfo.ColumnNames().DataCanc_AvPr)
            Else
                ' Runs only when the info's DataCanc_AvPr is not NULL.
                Me.DataCanc_AvPr = objAvisoPrevioInfo.DataCanc_AvPr
            End If
            If (objAvisoPrevioInfo.IsColumnNull(objAvisoPrevioInfo.ColumnNames().ObservCanc_AvPr)) Then
                MyBase.SetColumnNull(objAvisoPrevioInfo.ColumnNames().ObservCanc_AvPr)
            Else
                Me.ObservCanc_AvPr = objAvisoPrevioInfo.ObservCanc_AvPr
            End If
            If (objAvisoPrevioInfo.IsColumnNull(objAvisoPrevioInfo.ColumnNames().MotivCanc_AvPr)) Then
                MyBase.SetColumnNull(objAvisoPrevioInfo.ColumnNames().MotivCanc_AvPr)
            Else
                Me.MotivCanc_AvPr = objAvisoPrevioInfo.MotivCanc_AvPr
            End If
            Me.DataAlt_AvPr = objAvisoPrevioInfo.DataAlt_AvPr
            Me.UsrAlt_AvPr = objAvisoPrevioInfo.UsrAlt_AvPr
            ' Status_AvPr is not validated, so whatever byte the info holds is written.
            Me.Status_AvPr = objAvisoPrevioInfo.Status_AvPr
            Me.DataComu_AvPr = objAvisoPrevioInfo.DataComu_AvPr
            Me.MotDesligamento_AvPr = objAvisoPrevioInfo.MotDesligamento_AvPr

        Catch ex As Exception
            ' Rethrows with the original stack trace; rows already added or changed before a
            ' failure stay as they are.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates before the base insert, so an invalid record never reaches the database.
    ''' </summary>
    Public Sub Insert(ByVal objAvisoPrevioInfo As Talledex.UAU.Repositorio.AvisoPrevioInfo)

        Try

            Me.ValidaDados(objAvisoPrevioInfo)
            ' The base Insert receives the same info object that was just validated.
            MyBase.Insert(objAvisoPrevioInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates before the base update, following the same rule as Insert.
    ''' </summary>
    Public Sub Alter(ByVal objAvisoPrevioInfo As Talledex.UAU.Repositorio.AvisoPrevioInfo)

        Try

            Me.ValidaDados(objAvisoPrevioInfo)
            ' The base Alter receives the validated info object, as Insert does.
            MyBase.Alter(objAvisoPrevioInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object carrying only the two key values and delegates to the info
    ''' overload. The other fields are left at their defaults because deletion uses the key
    ''' alone.
    ''' </summary>
    Public Sub Delete(ByVal NumCapRH_AvPr As Integer, ByVal NumSeq_AvPr As Integer)

        Try

            ' Called with the key values before the info object is built.
            Me.ValidaDELETE(NumCapRH_AvPr, NumSeq_AvPr)

            Dim objAvisoPrevioInfo As New AvisoPrevioInfo
            objAvisoPrevioInfo.NumCapRH_AvPr = NumCapRH_AvPr
            objAvisoPrevioInfo.NumSeq_AvPr = NumSeq_AvPr

            ' Calls the info overload, which deletes the row in the database and then removes it
            ' from the loaded rows.
            Me.Delete(objAvisoPrevioInfo)


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base class. It then removes the same row
    ''' from the loaded recordset, so the in-memory rows match without a reload.
    ''' </summary>
    Public Sub Delete(ByVal objAvisoPrevioInfo As Talledex.UAU.Repositorio.AvisoPrevioInfo)

        Dim objAvisoPrevio As New AvisoPrevio

        Try

            Me.ValidaDELETE(objAvisoPrevioInfo.NumCapRH_AvPr, objAvisoPrevioInfo.NumSeq_AvPr)

            ' Runs before any recordset work, so the database delete happens even when no rows are
            ' loaded.
            MyBase.Delete(objAvisoPrevioInfo)

            ' With no rows loaded there is nothing to remove locally, and position and filter are
            ' left as they are.
            If RowCount <> 0 Then

                ' The key search below moves the cursor and may change the filter. Position
                ' and filter are saved here and restored afterwards, so the caller's current
                ' row survives the delete.
                Me.ArmazenarPosicaoEFiltro()

                Dim objgruppe As AvisoPrevioInfo
                objgruppe = New AvisoPrevioInfo
                objgruppe.NumCapRH_AvPr = objAvisoPrevioInfo.NumCapRH_AvPr
                objgruppe.NumSeq_AvPr = objAvisoPrevioInfo.NumSeq_AvPr

                ' Only the two key fields are set on the search object, because
                ' FindByPrimaryKey needs nothing else.
                Me.FindByPrimaryKey(objgruppe)

                ' If the row is not loaded (EOF), nothing is removed locally. The database
                ' delete above has already run either way.
                If Me.DefaultView.EOF = False Then
                    ' The row is deleted and then accepted, so it does not stay in the
                    ' recordset as a pending change.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs on both the found and not-found paths, pairing with ArmazenarPosicaoEFiltro
                ' above.
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. Only a recordset at BOF or EOF (that is, with
    ''' no current row) makes the test false, and then an info with default values is returned.
    ''' </summary>
    Public Function GetInfoData() As AvisoPrevioInfo

        ' A new info object on every call.
        Dim objAvisoPrevioInfo As AvisoPrevioInfo
        objAvisoPrevioInfo = New AvisoPrevioInfo

        If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then

            ' The typed getters read the current row, so the cursor picks which row is copied;
            ' move it with Item or FindByPrimaryKey first.
            objAvisoPrevioInfo.NumCapRH_AvPr = Me.NumCapRH_AvPr
            objAvisoPrevioInfo.NumSeq_AvPr = Me.NumSeq_AvPr
            objAvisoPrevioInfo.DataAviso_AvPr = Me.DataAviso_AvPr
            objAvisoPrevioInfo.DataPrevDeslig_AvPr = Me.DataPrevDeslig_AvPr
            objAvisoPrevioInfo.TipoRescisao_AvPr = Me.TipoRescisao_AvPr
            objAvisoPrevioInfo.TipoAviso_AvPr = Me.TipoAviso_AvPr
            ' For the four nullable columns, a NULL leaves the matching info property at its
            ' default instead of reading the typed getter.
            If Not MyBase.IsColumnNull("Observacao_AvPr") Then
                objAvisoPrevioInfo.Observacao_AvPr = Me.Observacao_AvPr
            End If
            If Not MyBase.IsColumnNull("DataCanc_AvPr") Then
                objAvisoPrevioInfo.DataCanc_AvPr = Me.DataCanc_AvPr
            End If
            If Not MyBase.IsColumnNull("ObservCanc_AvPr") Then
                objAvisoPrevioInfo.ObservCanc_AvPr = Me.ObservCanc_AvPr
            End If
            If Not MyBase.IsColumnNull("MotivCanc_AvPr") Then
                objAvisoPrevioInfo.MotivCanc_AvPr = Me.MotivCanc_AvPr
            End If
            ' The remaining columns are copied with no NULL test, so a NULL here arrives as
            ' whatever the typed getter returns.
            objAvisoPrevioInfo.DataAlt_AvPr = Me.DataAlt_AvPr
            objAvisoPrevioInfo.UsrAlt_AvPr = Me.UsrAlt_AvPr
            ' Status_AvPr is copied as a plain byte, with no NULL check.
            objAvisoPrevioInfo.Status_AvPr = Me.Status_AvPr
            objAvisoPrevioInfo.DataComu_AvPr = Me.DataComu_AvPr
            objAvisoPrevioInfo.MotDesligamento_AvPr = Me.MotDesligamento_AvPr

        End If

        ' Editing the returned object changes no row until it is passed to AddNew, Insert or
        ' Alter.
        Return (objAvisoPrevioInfo)

    End Function

End Class
