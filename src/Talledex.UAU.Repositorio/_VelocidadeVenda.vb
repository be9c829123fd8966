' Maps the VelocidadeVenda table onto a SqlClientEntity row set. Typed properties read and write
' the current row's fields, and the s_ string twins turn an empty string into a database null and
' back. Insert, update and delete commands are built from one shared set of parameter descriptors;
' each descriptor's name without the "@" is its column name. The Where, Aggregate and Joins
' builders are created on first use and register their conditions on the entity's Query. The
' methods that take an info object check the required fields first and then hand the object to the
' base class, and Delete also drops the matching row from rows already loaded.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB

''' <summary>
''' Abstract, so a subclass is what gets created. Besides the row set held by the base class, an
''' instance keeps four helpers that are built lazily and reused: the COM column-name object, the
''' Where clause, the Aggregate clause and the Joins proxy. None of them is rebuilt after a load, so
''' conditions registered through them stay until their reset methods clear them.
''' </summary>
Public MustInherit Class _VelocidadeVenda
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name spliced into LoadAll, LoadByPrimaryKey, the insert and the
        ' delete statements. It is also the source under which each WHERE parameter is registered,
        ' so changing it changes all of these together. It is set once here and not touched again
        ' in this class.
        Me.QuerySource = "VelocidadeVenda"
    End Sub

    ''' <summary>
    ''' Forwards straight to the base. Fields of the new row are filled by the caller, or by the
    ''' AddNew overload further down, which takes an info object and can reuse an existing row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    Public Function LoadAll() As Boolean
        ' The statement has no placeholders, so no parameter dictionary is needed. The whole table
        ' comes back in one load, and the Boolean from LoadFromSql is passed straight back to the
        ' caller.
        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.wcsCommandTypeText)
    End Function

    ''' <summary>
    ''' Loads by the three-column composite key, so all three values are needed. Each value goes
    ''' into the dictionary under its descriptor from Parameters. CriaDeclaracaoParametros turns
    ''' that dictionary into a text prefix ahead of the SELECT, and the condition itself comes from
    ''' the base GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodTipoUnid_VV As String, ByVal Mes_VV As DateTime, ByVal NumBloco_VV As Int32) As Boolean

        Dim parameters As New ListDictionary()
        Dim sqlAccess As String = ""
        parameters.Add(_VelocidadeVenda.Parameters.CodTipoUnid_VV, CodTipoUnid_VV)
        parameters.Add(_VelocidadeVenda.Parameters.NumBloco_VV, NumBloco_VV)
        parameters.Add(_VelocidadeVenda.Parameters.Mes_VV, Mes_VV)

        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' sqlAccess is still empty at this point, so strSQL ends with "WHERE ". The key condition
        ' is added only in the LoadFromSql call below, after the next statement fills sqlAccess.
        ' Keep that order if the two statements are rearranged, or the WHERE is left without a
        ' condition.
        strSQL = strSQL & "SELECT * FROM [" & QuerySource & "] WHERE " & sqlAccess

        sqlAccess = MyBase.GetWherePrimaryKey()

        ' Runs the declaration prefix, the SELECT and the key condition as one text command. The
        ' Boolean returned by LoadFromSql is passed back unchanged.
        Return MyBase.LoadFromSql(strSQL + sqlAccess, parameters, CommandTypeEnum.wcsCommandTypeText)

    End Function

    ''' <summary>
    ''' Cache for the COM-facing column-name object. It stays Nothing until the first ColumnNamesCOM
    ''' call, and every later call returns the same instance.
    ''' </summary>
    Dim _VelocidadeVendaColumnNames As VelocidadeVendaColumnNames
    'cria um objeto com os nomes das colunas para passar como parametro para uma ComClass
    Public Function ColumnNamesCOM() As VelocidadeVendaColumnNames
        ' Creates the object only on first use. The names it returns are fixed strings, so sharing
        ' one instance across calls changes nothing for the caller.
        If _VelocidadeVendaColumnNames Is Nothing Then _VelocidadeVendaColumnNames = New VelocidadeVendaColumnNames
        Return _VelocidadeVendaColumnNames
    End Function

    ''' <summary>
    ''' Holds one Field slot per column. Nothing in this class writes a slot directly: each typed
    ''' property passes its slot, together with the column name, to GetField on every get and set.
    ''' </summary>
    Private memberFields As MyFields = New MyFields()

    ''' <summary>
    ''' Each typed accessor reaches the current row's field through GetField, then converts with the
    ''' base helper for its type (GetString/SetString here). The accessors are Overridable, and the
    ''' s_ string properties write through them. An override here therefore also applies when a
    ''' value is assigned as text.
    ''' </summary>
    Public Overridable Property CodTipoUnid_VV() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.memberFields.CodTipoUnid_VV, ColumnNames.CodTipoUnid_VV))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.memberFields.CodTipoUnid_VV, ColumnNames.CodTipoUnid_VV), value)
        End Set
    End Property


    ''' <summary>
    ''' Integer part of the three-column key listed by GetPrimaryKeyFields. LoadByPrimaryKey,
    ''' GetDeleteCommand and the key-based row search all use this column.
    ''' </summary>
    Public Overridable Property NumBloco_VV() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.memberFields.NumBloco_VV, ColumnNames.NumBloco_VV))
        End Get
        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.memberFields.NumBloco_VV, ColumnNames.NumBloco_VV), value)
        End Set
    End Property


    ''' <summary>
    ''' Date part of the key. ValidaDadosNotNull checks it before AddNew, Insert and Alter, and
    ''' Delete copies it into the key-only info it searches with.
    ''' </summary>
    Public Overridable Property Mes_VV() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.memberFields.Mes_VV, ColumnNames.Mes_VV))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.memberFields.Mes_VV, ColumnNames.Mes_VV), value)
        End Set
    End Property


    ''' <summary>
    ''' Plain double column. AddNew copies it from the info object without a null check, so a null
    ''' in the info arrives here as whatever value the info's property returns.
    ''' </summary>
    Public Overridable Property Qtde_VV() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.memberFields.Qtde_VV, ColumnNames.Qtde_VV))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.memberFields.Qtde_VV, ColumnNames.Qtde_VV), value)
        End Set
    End Property


    ''' <summary>
    ''' Required column: ValidaDadosNotNull rejects an info whose UsrCad_VV is Nothing, so AddNew,
    ''' Insert and Alter never pass Nothing through here.
    ''' </summary>
    Public Overridable Property UsrCad_VV() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.memberFields.UsrCad_VV, ColumnNames.UsrCad_VV))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.memberFields.UsrCad_VV, ColumnNames.UsrCad_VV), value)
        End Set
    End Property


    ''' <summary>
    ''' Required date column, checked together with Mes_VV in ValidaDadosNotNull before any write
    ''' that starts from an info object.
    ''' </summary>
    Public Overridable Property DataCad_VV() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.memberFields.DataCad_VV, ColumnNames.DataCad_VV))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.memberFields.DataCad_VV, ColumnNames.DataCad_VV), value)
        End Set
    End Property


    ''' <summary>
    ''' Optional column. AddNew sets it to null when the info's column is null instead of copying a
    ''' value, and GetInfoData reads it only when it is not null.
    ''' </summary>
    Public Overridable Property UsrAlt_VV() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.memberFields.UsrAlt_VV, ColumnNames.UsrAlt_VV))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.memberFields.UsrAlt_VV, ColumnNames.UsrAlt_VV), value)
        End Set
    End Property


    ''' <summary>
    ''' Optional date column, handled like UsrAlt_VV: null is carried over as null in AddNew and
    ''' skipped in GetInfoData.
    ''' </summary>
    Public Overridable Property DataAlt_VV() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.memberFields.DataAlt_VV, ColumnNames.DataAlt_VV))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.memberFields.DataAlt_VV, ColumnNames.DataAlt_VV), value)
        End Set
    End Property


    ''' <summary>
    ''' Copied unconditionally by both AddNew and GetInfoData. Unlike the optional columns, a null
    ''' in the row is not checked before it is read.
    ''' </summary>
    Public Overridable Property Valor_VV() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.memberFields.Valor_VV, ColumnNames.Valor_VV))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.memberFields.Valor_VV, ColumnNames.Valor_VV), value)
        End Set
    End Property


    ''' <summary>
    ''' Copied unconditionally, like Valor_VV. Use s_Percentual_VV when the column may be null and
    ''' the caller needs to tell null from a value.
    ''' </summary>
    Public Overridable Property Percentual_VV() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.memberFields.Percentual_VV, ColumnNames.Percentual_VV))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.memberFields.Percentual_VV, ColumnNames.Percentual_VV), value)
        End Set
    End Property


    ''' <summary>
    ''' Optional double column. AddNew and GetInfoData treat it the same way as the other two
    ''' *PerFisica_VV columns.
    ''' </summary>
    Public Overridable Property QtdePerFisica_VV() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.memberFields.QtdePerFisica_VV, ColumnNames.QtdePerFisica_VV))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.memberFields.QtdePerFisica_VV, ColumnNames.QtdePerFisica_VV), value)
        End Set
    End Property


    ''' <summary>
    ''' Optional double column. Its null handling matches QtdePerFisica_VV in both directions.
    ''' </summary>
    Public Overridable Property ValorPerFisica_VV() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.memberFields.ValorPerFisica_VV, ColumnNames.ValorPerFisica_VV))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.memberFields.ValorPerFisica_VV, ColumnNames.ValorPerFisica_VV), value)
        End Set
    End Property


    ''' <summary>
    ''' Optional double column. It is the last of the 13 columns in CreateParameters, so it is also
    ''' the last column and placeholder in the built INSERT.
    ''' </summary>
    Public Overridable Property PercPemFisica_VV() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.memberFields.PercPemFisica_VV, ColumnNames.PercPemFisica_VV))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.memberFields.PercPemFisica_VV, ColumnNames.PercPemFisica_VV), value)
        End Set
    End Property

    ''' <summary>
    ''' String twin of CodTipoUnid_VV. The getter checks IsColumnNull first and returns an empty
    ''' string without converting, so a null column never reaches the conversion helper. The setter
    ''' maps empty back to null. Any other text is converted and then stored through the Overridable
    ''' typed property, not written to the field directly.
    ''' </summary>
    Public Overridable Property s_CodTipoUnid_VV() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodTipoUnid_VV) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.memberFields.CodTipoUnid_VV, ColumnNames.CodTipoUnid_VV))
            End If
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either ""
            ' or Nothing sets the column to null. Only non-empty text reaches the conversion
            ' branch.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodTipoUnid_VV)
            Else
                Me.CodTipoUnid_VV = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Example: assigning "" makes NumBloco_VV null, and this getter then returns "" instead of
    ''' calling GetIntegerAsString. Assigning "7" goes through SetIntegerAsString and then the
    ''' NumBloco_VV setter. Whatever that helper does with text that is not a number decides what
    ''' happens next.
    ''' </summary>
    Public Overridable Property s_NumBloco_VV() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumBloco_VV) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.memberFields.NumBloco_VV, ColumnNames.NumBloco_VV))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumBloco_VV)
            Else
                Me.NumBloco_VV = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Date twin of a key column. Nulling Mes_VV through this setter clears one part of the row's
    ''' key, and the other key-based methods then work with that state.
    ''' </summary>
    Public Overridable Property s_Mes_VV() As String
        Get
            If Me.IsColumnNull(ColumnNames.Mes_VV) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.memberFields.Mes_VV, ColumnNames.Mes_VV))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Mes_VV)
            Else
                Me.Mes_VV = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Numeric text goes through SetDoubleAsString and then the Qtde_VV setter. Reading returns ""
    ''' for null, so a caller can tell a missing quantity from a stored zero.
    ''' </summary>
    Public Overridable Property s_Qtde_VV() As String
        Get
            If Me.IsColumnNull(ColumnNames.Qtde_VV) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.memberFields.Qtde_VV, ColumnNames.Qtde_VV))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Qtde_VV)
            Else
                Me.Qtde_VV = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text twin of a required column. Assigning "" here makes it null in the row, even though
    ''' ValidaDadosNotNull rejects Nothing for the same field on an info object.
    ''' </summary>
    Public Overridable Property s_UsrCad_VV() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_VV) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.memberFields.UsrCad_VV, ColumnNames.UsrCad_VV))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_VV)
            Else
                Me.UsrCad_VV = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Date text is turned into a value by SetDateTimeAsString and formatted back by
    ''' GetDateTimeAsString; both formats are set by the base helpers.
    ''' </summary>
    Public Overridable Property s_DataCad_VV() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_VV) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.memberFields.DataCad_VV, ColumnNames.DataCad_VV))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_VV)
            Else
                Me.DataCad_VV = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Null and empty are the same value through this property. Whatever the column holds, an empty
    ''' string read here always means the column is null.
    ''' </summary>
    Public Overridable Property s_UsrAlt_VV() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_VV) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.memberFields.UsrAlt_VV, ColumnNames.UsrAlt_VV))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_VV)
            Else
                Me.UsrAlt_VV = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Follows the same null mapping as s_DataCad_VV, for the optional change date.
    ''' </summary>
    Public Overridable Property s_DataAlt_VV() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_VV) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.memberFields.DataAlt_VV, ColumnNames.DataAlt_VV))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataAlt_VV)
            Else
                Me.DataAlt_VV = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Double twin. Through this property a null column can be told apart from zero, which the
    ''' typed Valor_VV getter does not check.
    ''' </summary>
    Public Overridable Property s_Valor_VV() As String
        Get
            If Me.IsColumnNull(ColumnNames.Valor_VV) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.memberFields.Valor_VV, ColumnNames.Valor_VV))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Valor_VV)
            Else
                Me.Valor_VV = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same pattern as s_Valor_VV, for Percentual_VV.
    ''' </summary>
    Public Overridable Property s_Percentual_VV() As String
        Get
            If Me.IsColumnNull(ColumnNames.Percentual_VV) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.memberFields.Percentual_VV, ColumnNames.Percentual_VV))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Percentual_VV)
            Else
                Me.Percentual_VV = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same pattern, for QtdePerFisica_VV. AddNew and GetInfoData also treat this column as able to
    ''' hold null.
    ''' </summary>
    Public Overridable Property s_QtdePerFisica_VV() As String
        Get
            If Me.IsColumnNull(ColumnNames.QtdePerFisica_VV) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.memberFields.QtdePerFisica_VV, ColumnNames.QtdePerFisica_VV))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.QtdePerFisica_VV)
            Else
                Me.QtdePerFisica_VV = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same pattern, for ValorPerFisica_VV.
    ''' </summary>
    Public Overridable Property s_ValorPerFisica_VV() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorPerFisica_VV) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.memberFields.ValorPerFisica_VV, ColumnNames.ValorPerFisica_VV))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorPerFisica_VV)
            Else
                Me.ValorPerFisica_VV = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same pattern, for PercPemFisica_VV, the last of the thirteen string twins.
    ''' </summary>
    Public Overridable Property s_PercPemFisica_VV() As String
        Get
            If Me.IsColumnNull(ColumnNames.PercPemFisica_VV) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.memberFields.PercPemFisica_VV, ColumnNames.PercPemFisica_VV))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PercPemFisica_VV)
            Else
                Me.PercPemFisica_VV = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on first access and bound to this entity. Its conditions therefore land in this
    ''' entity's Query under this QuerySource, and the same clause object is returned from then on.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Lazily created like Where and bound to this entity. Aggregate parameters it registers go to
    ''' the same Query object that WHERE parameters use.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds the INSERT from the parameter list itself, so the column list always matches
    ''' CreateParameters. Each name loses its "@" to become the bracketed column, and each parameter
    ''' gets one "?" placeholder.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmdInsert As Command = New Command
        Dim parameterNames As New StringBuilder
        Dim parameterValues As New StringBuilder
        cmdInsert.CommandType = CommandTypeEnum.wcsCommandTypeText

        CreateParameters(cmdInsert)

        Dim param As UAUADODB.Parameter
        ' The placeholders carry no names, so the only link between a column and its value is
        ' position. Reordering CreateParameters changes which column each value lands in.
        For Each param In cmdInsert.Parameters
            parameterNames.Append("[")
            parameterNames.Append(param.Name.Replace("@", ""))
            parameterNames.Append("],")
            parameterValues.Append("?,")
        Next

        ' Both lists end with a comma, so ToString(0, Length - 1) drops the last character. With
        ' the 13 parameters this gives "[CodTipoUnid_VV],...,[PercPemFisica_VV]" and thirteen "?"
        ' separated by commas. With no parameters, Length - 1 would be -1 and ToString would
        ' throw, but CreateParameters always appends all 13.
        cmdInsert.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, parameterNames.ToString(0, parameterNames.Length - 1), parameterValues.ToString(0, parameterValues.Length - 1))

        Return cmdInsert
    End Function

    ''' <summary>
    ''' Uses the same 13 parameters as the insert. The SET and WHERE text comes from the base
    ''' GetSQLUpdate, which receives the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As [Command]
        Dim cmdInsert As Command = New Command
        cmdInsert.CommandType = CommandTypeEnum.wcsCommandTypeText

        CreateParameters(cmdInsert)
        cmdInsert.CommandText = MyBase.GetSQLUpdate(cmdInsert.Parameters)

        Return cmdInsert
    End Function

    ''' <summary>
    ''' Needs only the three key parameters. They are appended in the same order as in
    ''' LoadByPrimaryKey: CodTipoUnid_VV, NumBloco_VV, Mes_VV.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As [Command]
        Dim whereParameter As New StringBuilder
        Dim cmdDelete As New Command
        cmdDelete.CommandType = CommandTypeEnum.wcsCommandTypeText
        cmdDelete.Parameters.Append(Parameters.CodTipoUnid_VV)
        cmdDelete.Parameters.Append(Parameters.NumBloco_VV)
        cmdDelete.Parameters.Append(Parameters.Mes_VV)


        ' CommandText starts with the declaration text made from the command's own parameters, and
        ' the DELETE is appended after it. The prefix has to come first, so assign it before
        ' appending.
        cmdDelete.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdDelete)

        ' The condition text comes from the base GetWherePrimaryKey. The table name is bracketed,
        ' as in LoadByPrimaryKey and the insert.
        cmdDelete.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()


        Return cmdDelete
    End Function

    ''' <summary>
    ''' The single source of the column order for both insert and update: the three key columns
    ''' first, then the other ten. The "?" placeholders of the INSERT follow this order exactly.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.CodTipoUnid_VV)
        cmd.Parameters.Append(Parameters.NumBloco_VV)
        cmd.Parameters.Append(Parameters.Mes_VV)
        cmd.Parameters.Append(Parameters.Qtde_VV)
        cmd.Parameters.Append(Parameters.UsrCad_VV)
        cmd.Parameters.Append(Parameters.DataCad_VV)
        cmd.Parameters.Append(Parameters.UsrAlt_VV)
        cmd.Parameters.Append(Parameters.DataAlt_VV)
        cmd.Parameters.Append(Parameters.Valor_VV)
        cmd.Parameters.Append(Parameters.Percentual_VV)
        cmd.Parameters.Append(Parameters.QtdePerFisica_VV)
        cmd.Parameters.Append(Parameters.ValorPerFisica_VV)
        cmd.Parameters.Append(Parameters.PercPemFisica_VV)
    End Sub

    ''' <summary>
    ''' Lists the key columns for the base class as CodTipoUnid_VV, Mes_VV, NumBloco_VV. The names
    ''' must match ColumnNames and the descriptor names without the "@".
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New [String]() {"CodTipoUnid_VV", "Mes_VV", "NumBloco_VV"}
    End Function

    ''' <summary>
    ''' Puts the cursor on the zero-based row Index by rewinding and stepping forward, so each
    ''' call costs up to Index moves. Index 0 or below lands on the first row. Index 3 makes
    ''' three MoveNext calls and lands on the fourth row. Index at or above RowCount steps once
    ''' per row after the first, leaving the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' This branch is tested before Index <= 0. When no rows are loaded (RowCount 0), any
        ' Index, even 0 or negative, lands here. The loop then runs from 0 to -2, which is zero
        ' steps, so only Rewind happens.
        If Index >= RowCount Then
            MyBase.Rewind()
            Dim i As Integer
            ' The upper bound RowCount - 2 gives RowCount - 1 moves. With RowCount 5 the loop runs
            ' i = 0..3, four moves, ending on the fifth row.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            Dim i As Integer
            ' Loops from 0 to Index - 1, so Index counts rows passed over after Rewind. Index 1
            ' makes one move and lands on the second row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Stays Nothing until Joins is first read. After that the same proxy lives as long as the
    ''' entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins runs only when the proxy is created, so the Query is handed one proxy
                ' once. Later reads return that same object without calling SetJoins again.
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
#Region "CODIGO"

    ''' <summary>
    ''' The single entry point for checks before AddNew, Insert and Alter. Throw with no argument
    ''' rethrows the caught exception with its stack trace, so callers see the exception raised by
    ''' ValidaDadosNotNull.
    ''' </summary>
    Private Sub ValidaDados(objVelocidadeVendaInfo As VelocidadeVendaInfo)
        Try
            ValidaDadosNotNull(objVelocidadeVendaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(CodTipoUnid_VV As String, Mes_VV As Date, NumBloco_VV As Integer)

    End Sub

    ''' <summary>
    ''' Collects the name of each failing field, each followed by a comma, and throws once at the
    ''' end. The caller therefore sees all failures together rather than only the first.
    ''' CodTipoUnid_VV and UsrCad_VV fail when Nothing; the two dates are compared with the literal
    ''' shown.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objVelocidadeVendaInfo As VelocidadeVendaInfo)
        Dim ColunasInvalidas As String = ""
        Try
            If objVelocidadeVendaInfo.CodTipoUnid_VV Is Nothing Then ColunasInvalidas += "CodTipoUnid_VV,"
            If objVelocidadeVendaInfo.Mes_VV = "#12:00:00 AM#" Then ColunasInvalidas += "Mes_VV,"
            If objVelocidadeVendaInfo.UsrCad_VV Is Nothing Then ColunasInvalidas += "UsrCad_VV,"
            If objVelocidadeVendaInfo.DataCad_VV = "#12:00:00 AM#" Then ColunasInvalidas += "DataCad_VV,"
            ' Example: with CodTipoUnid_VV and UsrCad_VV both Nothing and the dates set, the list
            ' is "CodTipoUnid_VV,UsrCad_VV,", trailing comma included, and it is passed as the
            ' second argument. When all checks pass, the list stays empty and nothing is thrown.
            If ColunasInvalidas <> "" Then Throw New ExceptionValoresInvalidos("", ColunasInvalidas)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as insert-or-overwrite within the loaded rows. If a loaded row with the same key is
    ''' found, its fields are overwritten; otherwise a new row is added. The fields are then copied
    ''' from the info. Validation runs first, so an info missing a required field throws before any
    ''' row is added or changed.
    ''' </summary>
    Public Overloads Sub AddNew(objVelocidadeVendaInfo As VelocidadeVendaInfo)
        Try
            ValidaDados(objVelocidadeVendaInfo)
            ' With no rows loaded, the key search is skipped and a new row is always added.
            ' FindByPrimaryKey runs only when there are rows to search.
            If Me.RowCount <> 0 Then
                FindByPrimaryKey(objVelocidadeVendaInfo)
                ' EOF after the search means no loaded row has this key, so a new row is added.
                ' Otherwise the current row is the match, and the assignments below overwrite it
                ' in place.
                If Me.DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If
            ' The key fields are assigned first, through the typed properties. An overwritten row
            ' thus keeps the same key it was found by.
            Me.CodTipoUnid_VV = objVelocidadeVendaInfo.CodTipoUnid_VV
            Me.NumBloco_VV = objVelocidadeVendaInfo.NumBloco_VV
            Me.Mes_VV = objVelocidadeVendaInfo.Mes_VV
            Me.Qtde_VV = objVelocidadeVendaInfo.Qtde_VV
            Me.UsrCad_VV = objVelocidadeVendaInfo.UsrCad_VV
            Me.DataCad_VV = objVelocidadeVendaInfo.DataCad_VV
            ' For optional columns, a null in the info is carried over as a null in the row rather
            ' than as the info's default value. The five optional columns are UsrAlt_VV,
            ' DataAlt_VV, QtdePerFisica_VV, ValorPerFisica_VV and PercPemFisica_VV.
            If objVelocidadeVendaInfo.IsColumnNull(objVelocidadeVendaInfo.ColumnNames().UsrAlt_VV) Then Me.SetColumnNull(objVelocidadeVendaInfo.ColumnNames().UsrAlt_VV) Else Me.UsrAlt_VV = objVelocidadeVendaInfo.UsrAlt_VV
            If objVelocidadeVendaInfo.IsColumnNull(objVelocidadeVendaInfo.ColumnNames().DataAlt_VV) Then Me.SetColumnNull(objVelocidadeVendaInfo.ColumnNames().DataAlt_VV) Else Me.DataAlt_VV = objVelocidadeVendaInfo.DataAlt_VV
            ' Valor_VV and Percentual_VV are copied without a null check, like the key and
            ' required fields.
            Me.Valor_VV = objVelocidadeVendaInfo.Valor_VV
            Me.Percentual_VV = objVelocidadeVendaInfo.Percentual_VV
            If objVelocidadeVendaInfo.IsColumnNull(objVelocidadeVendaInfo.ColumnNames().QtdePerFisica_VV) Then Me.SetColumnNull(objVelocidadeVendaInfo.ColumnNames().QtdePerFisica_VV) Else Me.QtdePerFisica_VV = objVelocidadeVendaInfo.QtdePerFisica_VV
            If objVelocidadeVendaInfo.IsColumnNull(objVelocidadeVendaInfo.ColumnNames().ValorPerFisica_VV) Then Me.SetColumnNull(objVelocidadeVendaInfo.ColumnNames().ValorPerFisica_VV) Else Me.ValorPerFisica_VV = objVelocidadeVendaInfo.ValorPerFisica_VV
            If objVelocidadeVendaInfo.IsColumnNull(objVelocidadeVendaInfo.ColumnNames().PercPemFisica_VV) Then Me.SetColumnNull(objVelocidadeVendaInfo.ColumnNames().PercPemFisica_VV) Else Me.PercPemFisica_VV = objVelocidadeVendaInfo.PercPemFisica_VV
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then passes the whole info object to the base Insert. This method does not touch
    ''' the loaded rows.
    ''' </summary>
    Public Sub Insert(objVelocidadeVendaInfo As VelocidadeVendaInfo)
        Try
            ValidaDados(objVelocidadeVendaInfo)
            MyBase.Insert(objVelocidadeVendaInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same shape as Insert, handing the info object to the base Alter after the same
    ''' required-field checks.
    ''' </summary>
    Public Sub Alter(objVelocidadeVendaInfo As VelocidadeVendaInfo)
        Try
            ValidaDados(objVelocidadeVendaInfo)
            MyBase.Alter(objVelocidadeVendaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that holds only the three key values and passes it to the other overload. The
    ''' remaining fields keep their defaults, and only the key is used for the delete below.
    ''' </summary>
    Public Sub Delete(CodTipoUnid_VV As String, Mes_VV As Date, NumBloco_VV As Integer)
        Try
            ValidaDELETE(CodTipoUnid_VV, Mes_VV, NumBloco_VV)
            Dim objVelocidadeVendaInfo As New VelocidadeVendaInfo
            objVelocidadeVendaInfo.CodTipoUnid_VV = CodTipoUnid_VV
            objVelocidadeVendaInfo.NumBloco_VV = NumBloco_VV
            objVelocidadeVendaInfo.Mes_VV = Mes_VV
            Delete(objVelocidadeVendaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in two steps: first through the base Delete with the info object, then from the rows
    ''' already loaded, if there are any. The loaded set then no longer shows a row removed from the
    ''' table.
    ''' </summary>
    Public Sub Delete(objVelocidadeVendaInfo As VelocidadeVendaInfo)
        Dim objVelocidadeVenda As New VelocidadeVenda
        Try
            ValidaDELETE(objVelocidadeVendaInfo.CodTipoUnid_VV, objVelocidadeVendaInfo.Mes_VV, objVelocidadeVendaInfo.NumBloco_VV)
            ' The base delete runs before the in-memory removal. If it throws, the loaded rows are
            ' left untouched, because the exception leaves the method before the search.
            MyBase.Delete(objVelocidadeVendaInfo)
            If Me.RowCount <> 0 Then
                ' The key search moves the view, so the current position and filter are stored
                ' here. They are put back after the removal, and the caller's view ends where it
                ' was, minus the deleted row.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info carrying only the key is used for the search, so the caller's
                ' object is not used for it.
                Dim objVelocidadeVendaInfoKey As New VelocidadeVendaInfo
                objVelocidadeVendaInfoKey.CodTipoUnid_VV = objVelocidadeVendaInfo.CodTipoUnid_VV
                objVelocidadeVendaInfoKey.NumBloco_VV = objVelocidadeVendaInfo.NumBloco_VV
                objVelocidadeVendaInfoKey.Mes_VV = objVelocidadeVendaInfo.Mes_VV
                FindByPrimaryKey(objVelocidadeVendaInfoKey)
                ' Not EOF means a loaded row has this key. When none matches, only the position
                ' and filter are restored.
                If Not (Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(AffectEnum.wcsAffectCurrent)
                    ' Accepting the change on the current row only makes the removal final in
                    ' memory. The row is not sent to the database a second time, since the base
                    ' Delete already removed it there.
                    Me.AcceptChanges(AffectEnum.wcsAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. Fields are read only when the view is
    ''' at neither BOF nor EOF. Otherwise the info comes back with every field at its
    ''' default, never Nothing.
    ''' </summary>
    Public Function GetInfoData() As VelocidadeVendaInfo
        ' A new info object on every call, so changing the returned object never changes the
        ' entity's row.
        Dim objVelocidadeVendaInfo As New VelocidadeVendaInfo
        If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then
            objVelocidadeVendaInfo.CodTipoUnid_VV = Me.CodTipoUnid_VV
            objVelocidadeVendaInfo.NumBloco_VV = Me.NumBloco_VV
            objVelocidadeVendaInfo.Mes_VV = Me.Mes_VV
            objVelocidadeVendaInfo.Qtde_VV = Me.Qtde_VV
            objVelocidadeVendaInfo.UsrCad_VV = Me.UsrCad_VV
            objVelocidadeVendaInfo.DataCad_VV = Me.DataCad_VV
            ' For the five optional columns, a null in the row leaves the info's property unset at
            ' its own default. This is the reverse of AddNew, which turns a null in the info back
            ' into a null column.
            If Not Me.IsColumnNull("UsrAlt_VV") Then objVelocidadeVendaInfo.UsrAlt_VV = Me.UsrAlt_VV
            If Not Me.IsColumnNull("DataAlt_VV") Then objVelocidadeVendaInfo.DataAlt_VV = Me.DataAlt_VV
            objVelocidadeVendaInfo.Valor_VV = Me.Valor_VV
            objVelocidadeVendaInfo.Percentual_VV = Me.Percentual_VV
            If Not Me.IsColumnNull("QtdePerFisica_VV") Then objVelocidadeVendaInfo.QtdePerFisica_VV = Me.QtdePerFisica_VV
            If Not Me.IsColumnNull("ValorPerFisica_VV") Then objVelocidadeVendaInfo.ValorPerFisica_VV = Me.ValorPerFisica_VV
            If Not Me.IsColumnNull("PercPemFisica_VV") Then objVelocidadeVendaInfo.PercPemFisica_VV = Me.PercPemFisica_VV
        End If
        Return objVelocidadeVendaInfo
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Hidden from COM. Every property builds its descriptor by calling the factory on each access;
    ''' nothing is cached here.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' The name after "@" must equal the column name, because GetInsertCommand strips the "@"
        ''' to produce the column list. The size passed is 20.
        ''' </summary>
        Public Shared ReadOnly Property CodTipoUnid_VV() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodTipoUnid_VV", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property NumBloco_VV() As UAUADODB.Parameter
            Get
                ' Integer and date descriptors pass 0 as the size, while the text columns pass a
                ' length.
                Return UAUADODBUtil.CriaADODBAParameter("@NumBloco_VV", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Mes_VV() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Mes_VV", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_VV() As UAUADODB.Parameter
            Get
                ' Double descriptors use the DataTypeEnum overload with two extra numbers, 18 and
                ' 6. The other five double columns below use the same values.
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_VV", UAUADODB.DataTypeEnum.wcsDataTypeDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_VV() As UAUADODB.Parameter
            Get
                ' Same text descriptor shape as CodTipoUnid_VV, with 50 as the size. UsrAlt_VV
                ' below uses the same.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_VV", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_VV() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_VV", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_VV() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_VV", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_VV() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_VV", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_VV() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_VV", UAUADODB.DataTypeEnum.wcsDataTypeDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Percentual_VV() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Percentual_VV", UAUADODB.DataTypeEnum.wcsDataTypeDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property QtdePerFisica_VV() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdePerFisica_VV", UAUADODB.DataTypeEnum.wcsDataTypeDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorPerFisica_VV() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorPerFisica_VV", UAUADODB.DataTypeEnum.wcsDataTypeDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PercPemFisica_VV() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PercPemFisica_VV", UAUADODB.DataTypeEnum.wcsDataTypeDouble, 18, 6)
            End Get
        End Property


    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible twin of ColumnNames that exposes the same 13 names as read-only properties.
    ''' ColumnNamesCOM hands out one cached instance of it.
    ''' </summary>
    <ComClass()>
    Public Class VelocidadeVendaColumnNames
        Public ReadOnly Property CodTipoUnid_VV() As String
            Get
                Return "CodTipoUnid_VV"
            End Get
        End Property
        Public ReadOnly Property NumBloco_VV() As String
            Get
                Return "NumBloco_VV"
            End Get
        End Property
        Public ReadOnly Property Mes_VV() As String
            Get
                Return "Mes_VV"
            End Get
        End Property
        Public ReadOnly Property Qtde_VV() As String
            Get
                Return "Qtde_VV"
            End Get
        End Property
        Public ReadOnly Property UsrCad_VV() As String
            Get
                Return "UsrCad_VV"
            End Get
        End Property
        Public ReadOnly Property DataCad_VV() As String
            Get
                Return "DataCad_VV"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_VV() As String
            Get
                Return "UsrAlt_VV"
            End Get
        End Property
        Public ReadOnly Property DataAlt_VV() As String
            Get
                Return "DataAlt_VV"
            End Get
        End Property
        Public ReadOnly Property Valor_VV() As String
            Get
                Return "Valor_VV"
            End Get
        End Property
        Public ReadOnly Property Percentual_VV() As String
            Get
                Return "Percentual_VV"
            End Get
        End Property
        Public ReadOnly Property QtdePerFisica_VV() As String
            Get
                Return "QtdePerFisica_VV"
            End Get
        End Property
        Public ReadOnly Property ValorPerFisica_VV() As String
            Get
                Return "ValorPerFisica_VV"
            End Get
        End Property
        Public ReadOnly Property PercPemFisica_VV() As String
            Get
                Return "PercPemFisica_VV"
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Constants used by the .NET code in this class: IsColumnNull, SetColumnNull, GetField and the
    ''' Where and Join builders. The names must stay the same as the COM class, the descriptor names
    ''' without "@", and GetPrimaryKeyFields.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const CodTipoUnid_VV As String = "CodTipoUnid_VV"
        Public Const NumBloco_VV As String = "NumBloco_VV"
        Public Const Mes_VV As String = "Mes_VV"
        Public Const Qtde_VV As String = "Qtde_VV"
        Public Const UsrCad_VV As String = "UsrCad_VV"
        Public Const DataCad_VV As String = "DataCad_VV"
        Public Const UsrAlt_VV As String = "UsrAlt_VV"
        Public Const DataAlt_VV As String = "DataAlt_VV"
        Public Const Valor_VV As String = "Valor_VV"
        Public Const Percentual_VV As String = "Percentual_VV"
        Public Const QtdePerFisica_VV As String = "QtdePerFisica_VV"
        Public Const ValorPerFisica_VV As String = "ValorPerFisica_VV"
        Public Const PercPemFisica_VV As String = "PercPemFisica_VV"

    End Class
#End Region

#Region "MyFields"
    ''' <summary>
    ''' Private holder with one Field slot per column. memberFields is its only instance, and each
    ''' slot is only ever passed to GetField.
    ''' </summary>
    Private Class MyFields
        Public Property CodTipoUnid_VV() As UAUADODB.Field
        Public Property NumBloco_VV() As UAUADODB.Field
        Public Property Mes_VV() As UAUADODB.Field
        Public Property Qtde_VV() As UAUADODB.Field
        Public Property UsrCad_VV() As UAUADODB.Field
        Public Property DataCad_VV() As UAUADODB.Field
        Public Property UsrAlt_VV() As UAUADODB.Field
        Public Property DataAlt_VV() As UAUADODB.Field
        Public Property Valor_VV() As UAUADODB.Field
        Public Property Percentual_VV() As UAUADODB.Field
        Public Property QtdePerFisica_VV() As UAUADODB.Field
        Public Property ValorPerFisica_VV() As UAUADODB.Field
        Public Property PercPemFisica_VV() As UAUADODB.Field
    End Class
#End Region

#Region "WhereClause"

    ''' <summary>
    ''' Fluent condition builder. Each column property returns a WhereParameter that is already
    ''' registered on the entity's Query. The caller then sets its value or operator on the returned
    ''' object.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Builds uncached conditions: every property access creates and registers a new
        ''' WhereParameter. Reading TearOff.Qtde_VV twice gives two conditions on Qtde_VV, for
        ''' example two bounds of a range.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodTipoUnid_VV() As WhereParameter
                Get
                    ' Each condition starts with the Equal operand and this column's descriptor.
                    ' It is registered under the entity's QuerySource before it is returned.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTipoUnid_VV, Parameters.CodTipoUnid_VV, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumBloco_VV() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBloco_VV, Parameters.NumBloco_VV, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mes_VV() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_VV, Parameters.Mes_VV, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_VV() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_VV, Parameters.Qtde_VV, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_VV() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_VV, Parameters.UsrCad_VV, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_VV() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_VV, Parameters.DataCad_VV, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_VV() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_VV, Parameters.UsrAlt_VV, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_VV() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_VV, Parameters.DataAlt_VV, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_VV() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_VV, Parameters.Valor_VV, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Percentual_VV() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Percentual_VV, Parameters.Percentual_VV, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdePerFisica_VV() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdePerFisica_VV, Parameters.QtdePerFisica_VV, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorPerFisica_VV() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorPerFisica_VV, Parameters.ValorPerFisica_VV, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PercPemFisica_VV() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PercPemFisica_VV, Parameters.PercPemFisica_VV, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' One tear-off per clause, created on first use. Its properties themselves register a new
        ''' condition on every access.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

        Dim _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Cached access: the first read registers one condition through the tear-off, and later
        ''' reads return that same object without registering again. Any change to it therefore
        ''' changes the one condition already in the Query.
        ''' </summary>
        Public ReadOnly Property CodTipoUnid_VV() As WhereParameter 
            Get
                If _CodTipoUnid_VV_W Is Nothing Then
                    _CodTipoUnid_VV_W = TearOff.CodTipoUnid_VV
                End If
                Return _CodTipoUnid_VV_W
            End Get
        End Property

        Public ReadOnly Property NumBloco_VV() As WhereParameter 
            Get
                If _NumBloco_VV_W Is Nothing Then
                    _NumBloco_VV_W = TearOff.NumBloco_VV
                End If
                Return _NumBloco_VV_W
            End Get
        End Property

        Public ReadOnly Property Mes_VV() As WhereParameter 
            Get
                If _Mes_VV_W Is Nothing Then
                    _Mes_VV_W = TearOff.Mes_VV
                End If
                Return _Mes_VV_W
            End Get
        End Property

        Public ReadOnly Property Qtde_VV() As WhereParameter 
            Get
                If _Qtde_VV_W Is Nothing Then
                    _Qtde_VV_W = TearOff.Qtde_VV
                End If
                Return _Qtde_VV_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_VV() As WhereParameter 
            Get
                If _UsrCad_VV_W Is Nothing Then
                    _UsrCad_VV_W = TearOff.UsrCad_VV
                End If
                Return _UsrCad_VV_W
            End Get
        End Property

        Public ReadOnly Property DataCad_VV() As WhereParameter 
            Get
                If _DataCad_VV_W Is Nothing Then
                    _DataCad_VV_W = TearOff.DataCad_VV
                End If
                Return _DataCad_VV_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_VV() As WhereParameter 
            Get
                If _UsrAlt_VV_W Is Nothing Then
                    _UsrAlt_VV_W = TearOff.UsrAlt_VV
                End If
                Return _UsrAlt_VV_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_VV() As WhereParameter 
            Get
                If _DataAlt_VV_W Is Nothing Then
                    _DataAlt_VV_W = TearOff.DataAlt_VV
                End If
                Return _DataAlt_VV_W
            End Get
        End Property

        Public ReadOnly Property Valor_VV() As WhereParameter 
            Get
                If _Valor_VV_W Is Nothing Then
                    _Valor_VV_W = TearOff.Valor_VV
                End If
                Return _Valor_VV_W
            End Get
        End Property

        Public ReadOnly Property Percentual_VV() As WhereParameter 
            Get
                If _Percentual_VV_W Is Nothing Then
                    _Percentual_VV_W = TearOff.Percentual_VV
                End If
                Return _Percentual_VV_W
            End Get
        End Property

        Public ReadOnly Property QtdePerFisica_VV() As WhereParameter 
            Get
                If _QtdePerFisica_VV_W Is Nothing Then
                    _QtdePerFisica_VV_W = TearOff.QtdePerFisica_VV
                End If
                Return _QtdePerFisica_VV_W
            End Get
        End Property

        Public ReadOnly Property ValorPerFisica_VV() As WhereParameter 
            Get
                If _ValorPerFisica_VV_W Is Nothing Then
                    _ValorPerFisica_VV_W = TearOff.ValorPerFisica_VV
                End If
                Return _ValorPerFisica_VV_W
            End Get
        End Property

        Public ReadOnly Property PercPemFisica_VV() As WhereParameter 
            Get
                If _PercPemFisica_VV_W Is Nothing Then
                    _PercPemFisica_VV_W = TearOff.PercPemFisica_VV
                End If
                Return _PercPemFisica_VV_W
            End Get
        End Property

        Private _CodTipoUnid_VV_W As WhereParameter = Nothing
        Private _NumBloco_VV_W As WhereParameter = Nothing
        Private _Mes_VV_W As WhereParameter = Nothing
        Private _Qtde_VV_W As WhereParameter = Nothing
        Private _UsrCad_VV_W As WhereParameter = Nothing
        Private _DataCad_VV_W As WhereParameter = Nothing
        Private _UsrAlt_VV_W As WhereParameter = Nothing
        Private _DataAlt_VV_W As WhereParameter = Nothing
        Private _Valor_VV_W As WhereParameter = Nothing
        Private _Percentual_VV_W As WhereParameter = Nothing
        Private _QtdePerFisica_VV_W As WhereParameter = Nothing
        Private _ValorPerFisica_VV_W As WhereParameter = Nothing
        Private _PercPemFisica_VV_W As WhereParameter = Nothing
        
        ''' <summary>
        ''' Drops all 13 cached conditions and then flushes the Query's WHERE parameters. Both are
        ''' needed: flushing alone would leave the cache returning a parameter that is no longer in
        ''' the Query, and next access would not register a new one.
        ''' </summary>
        Public Sub WhereClauseReset()

        _CodTipoUnid_VV_W = Nothing
        _NumBloco_VV_W = Nothing
        _Mes_VV_W = Nothing
        _Qtde_VV_W = Nothing
        _UsrCad_VV_W = Nothing
        _DataCad_VV_W = Nothing
        _UsrAlt_VV_W = Nothing
        _DataAlt_VV_W = Nothing
        _Valor_VV_W = Nothing
        _Percentual_VV_W = Nothing
        _QtdePerFisica_VV_W = Nothing
        _ValorPerFisica_VV_W = Nothing
        _PercPemFisica_VV_W = Nothing

            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' The entity whose Query receives the conditions. It is set in the constructor, which
        ''' Where calls with Me.
        ''' </summary>
        Dim _entity As BusinessEntity
    End Class
#End Region

#Region "AggregateClause"
    ''' <summary>
    ''' Same pattern as WhereClause, but it registers with AddAggregateParameter and passes no table
    ''' source.
    ''' </summary>
    <ComVisible(False)>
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
     
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property CodTipoUnid_VV() As AggregateParameter
                Get
                    ' Every tear-off access builds a new AggregateParameter from the column name
                    ' and descriptor and adds it to the Query. The cached properties further down
                    ' make sure it is added only once per column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTipoUnid_VV, Parameters.CodTipoUnid_VV)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumBloco_VV() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBloco_VV, Parameters.NumBloco_VV)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mes_VV() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_VV, Parameters.Mes_VV)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_VV() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_VV, Parameters.Qtde_VV)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_VV() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_VV, Parameters.UsrCad_VV)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_VV() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_VV, Parameters.DataCad_VV)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_VV() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_VV, Parameters.UsrAlt_VV)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_VV() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_VV, Parameters.DataAlt_VV)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_VV() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_VV, Parameters.Valor_VV)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Percentual_VV() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Percentual_VV, Parameters.Percentual_VV)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdePerFisica_VV() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdePerFisica_VV, Parameters.QtdePerFisica_VV)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorPerFisica_VV() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorPerFisica_VV, Parameters.ValorPerFisica_VV)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PercPemFisica_VV() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PercPemFisica_VV, Parameters.PercPemFisica_VV)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    
        ''' <summary>
        ''' First access registers through the tear-off; later accesses return the cached parameter.
        ''' AggregateClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property CodTipoUnid_VV() As AggregateParameter 
            Get
                If _CodTipoUnid_VV_W Is Nothing Then
                    _CodTipoUnid_VV_W = TearOff.CodTipoUnid_VV
                End If
                Return _CodTipoUnid_VV_W
            End Get
        End Property

        Public ReadOnly Property NumBloco_VV() As AggregateParameter 
            Get
                If _NumBloco_VV_W Is Nothing Then
                    _NumBloco_VV_W = TearOff.NumBloco_VV
                End If
                Return _NumBloco_VV_W
            End Get
        End Property

        Public ReadOnly Property Mes_VV() As AggregateParameter 
            Get
                If _Mes_VV_W Is Nothing Then
                    _Mes_VV_W = TearOff.Mes_VV
                End If
                Return _Mes_VV_W
            End Get
        End Property

        Public ReadOnly Property Qtde_VV() As AggregateParameter 
            Get
                If _Qtde_VV_W Is Nothing Then
                    _Qtde_VV_W = TearOff.Qtde_VV
                End If
                Return _Qtde_VV_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_VV() As AggregateParameter 
            Get
                If _UsrCad_VV_W Is Nothing Then
                    _UsrCad_VV_W = TearOff.UsrCad_VV
                End If
                Return _UsrCad_VV_W
            End Get
        End Property

        Public ReadOnly Property DataCad_VV() As AggregateParameter 
            Get
                If _DataCad_VV_W Is Nothing Then
                    _DataCad_VV_W = TearOff.DataCad_VV
                End If
                Return _DataCad_VV_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_VV() As AggregateParameter 
            Get
                If _UsrAlt_VV_W Is Nothing Then
                    _UsrAlt_VV_W = TearOff.UsrAlt_VV
                End If
                Return _UsrAlt_VV_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_VV() As AggregateParameter 
            Get
                If _DataAlt_VV_W Is Nothing Then
                    _DataAlt_VV_W = TearOff.DataAlt_VV
                End If
                Return _DataAlt_VV_W
            End Get
        End Property

        Public ReadOnly Property Valor_VV() As AggregateParameter 
            Get
                If _Valor_VV_W Is Nothing Then
                    _Valor_VV_W = TearOff.Valor_VV
                End If
                Return _Valor_VV_W
            End Get
        End Property

        Public ReadOnly Property Percentual_VV() As AggregateParameter 
            Get
                If _Percentual_VV_W Is Nothing Then
                    _Percentual_VV_W = TearOff.Percentual_VV
                End If
                Return _Percentual_VV_W
            End Get
        End Property

        Public ReadOnly Property QtdePerFisica_VV() As AggregateParameter 
            Get
                If _QtdePerFisica_VV_W Is Nothing Then
                    _QtdePerFisica_VV_W = TearOff.QtdePerFisica_VV
                End If
                Return _QtdePerFisica_VV_W
            End Get
        End Property

        Public ReadOnly Property ValorPerFisica_VV() As AggregateParameter 
            Get
                If _ValorPerFisica_VV_W Is Nothing Then
                    _ValorPerFisica_VV_W = TearOff.ValorPerFisica_VV
                End If
                Return _ValorPerFisica_VV_W
            End Get
        End Property

        Public ReadOnly Property PercPemFisica_VV() As AggregateParameter 
            Get
                If _PercPemFisica_VV_W Is Nothing Then
                    _PercPemFisica_VV_W = TearOff.PercPemFisica_VV
                End If
                Return _PercPemFisica_VV_W
            End Get
        End Property

        Private _CodTipoUnid_VV_W As AggregateParameter = Nothing
        Private _NumBloco_VV_W As AggregateParameter = Nothing
        Private _Mes_VV_W As AggregateParameter = Nothing
        Private _Qtde_VV_W As AggregateParameter = Nothing
        Private _UsrCad_VV_W As AggregateParameter = Nothing
        Private _DataCad_VV_W As AggregateParameter = Nothing
        Private _UsrAlt_VV_W As AggregateParameter = Nothing
        Private _DataAlt_VV_W As AggregateParameter = Nothing
        Private _Valor_VV_W As AggregateParameter = Nothing
        Private _Percentual_VV_W As AggregateParameter = Nothing
        Private _QtdePerFisica_VV_W As AggregateParameter = Nothing
        Private _ValorPerFisica_VV_W As AggregateParameter = Nothing
        Private _PercPemFisica_VV_W As AggregateParameter = Nothing
        
        ''' <summary>
        ''' Clears the 13 cached aggregate parameters together with the Query's aggregate list, for
        ''' the same reason as WhereClauseReset: the cache and the Query must be emptied together.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _CodTipoUnid_VV_W = Nothing
        _NumBloco_VV_W = Nothing
        _Mes_VV_W = Nothing
        _Qtde_VV_W = Nothing
        _UsrCad_VV_W = Nothing
        _DataCad_VV_W = Nothing
        _UsrAlt_VV_W = Nothing
        _DataAlt_VV_W = Nothing
        _Valor_VV_W = Nothing
        _Percentual_VV_W = Nothing
        _QtdePerFisica_VV_W = Nothing
        _ValorPerFisica_VV_W = Nothing
        _PercPemFisica_VV_W = Nothing

            Me._entity.Query.FlushAggregateParameters()

        End Sub
     
        Dim _entity As BusinessEntity
        Dim _tearOff As TearOffAggregateParameter
    
    End Class
#End Region	

#Region "JoinClause"

    ''' <summary>
    ''' Wraps one JoinParameter. Conditions are kept in that parameter's JoinConditions dictionary,
    ''' keyed by column text, so a JoinClause can be rebuilt around the same parameter without
    ''' losing them.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
    
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is built on the JoinParameter, not on this clause. Its lookups
                    ' go straight to the shared dictionary.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
        
        ''' <summary>
        ''' Adds a column of the joined table to the result. The JoinParameter itself keeps the
        ''' list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName as string)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the 13 cached conditions together. A cached condition removed
        ''' from the dictionary would otherwise still be returned by its property.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodTipoUnid_VV_J = Nothing
            Me._NumBloco_VV_J = Nothing
            Me._Mes_VV_J = Nothing
            Me._Qtde_VV_J = Nothing
            Me._UsrCad_VV_J = Nothing
            Me._DataCad_VV_J = Nothing
            Me._UsrAlt_VV_J = Nothing
            Me._DataAlt_VV_J = Nothing
            Me._Valor_VV_J = Nothing
            Me._Percentual_VV_J = Nothing
            Me._QtdePerFisica_VV_J = Nothing
            Me._ValorPerFisica_VV_J = Nothing
            Me._PercPemFisica_VV_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the existing condition for the column when there is one, or creates one and adds
        ''' it. With no FromJoinClause the key is the bare column name, which is also the key the
        ''' tear-off uses. AddJoinCondition(Nothing, Parameters.Mes_VV) and TearOff.Mes_VV therefore
        ''' share one condition.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim whereColumnName as string
            if FromJoinClause is Nothing then
                whereColumnName = ColumnParameter.Name.Replace("@","")
            else
                ' Qualifies the column with the other clause's alias. Example: alias "v" with
                ' parameter "@Mes_VV" gives the key "[v].[Mes_VV]".
                whereColumnName = "["+ FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            end if
                Dim ResultJoinCondition as JoinCondition                
                ' When the key exists, the stored condition is returned as it is. The Operand
                ' argument takes effect only when the condition is first created.
                If Me._joinparameter.JoinConditions.ContainsKey(whereColumnName) then
                    ResultJoinCondition = Me._joinparameter.JoinConditions(whereColumnName)
                Else
                    ' Built with an empty string and Nothing for the last two arguments. The
                    ' tear-off's conditions pass "VelocidadeVenda" as the last argument instead.
                    ResultJoinCondition = new JoinCondition(whereColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                    Me._joinparameter.AddJoinCondition(ResultJoinCondition)
                End If
                Return ResultJoinCondition                
        End Function

        ''' <summary>
        ''' Caches the tear-off result in this JoinClause. JoinsProxy builds a new JoinClause on
        ''' every lookup, so this cache lasts only as long as that instance; the shared dictionary
        ''' still returns the same condition.
        ''' </summary>
        Public ReadOnly Property CodTipoUnid_VV() As JoinCondition 
            Get
                If _CodTipoUnid_VV_J Is Nothing Then
                    _CodTipoUnid_VV_J = TearOff.CodTipoUnid_VV
                End If
                Return _CodTipoUnid_VV_J
            End Get
        End Property

        Public ReadOnly Property NumBloco_VV() As JoinCondition 
            Get
                If _NumBloco_VV_J Is Nothing Then
                    _NumBloco_VV_J = TearOff.NumBloco_VV
                End If
                Return _NumBloco_VV_J
            End Get
        End Property

        Public ReadOnly Property Mes_VV() As JoinCondition 
            Get
                If _Mes_VV_J Is Nothing Then
                    _Mes_VV_J = TearOff.Mes_VV
                End If
                Return _Mes_VV_J
            End Get
        End Property

        Public ReadOnly Property Qtde_VV() As JoinCondition 
            Get
                If _Qtde_VV_J Is Nothing Then
                    _Qtde_VV_J = TearOff.Qtde_VV
                End If
                Return _Qtde_VV_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_VV() As JoinCondition 
            Get
                If _UsrCad_VV_J Is Nothing Then
                    _UsrCad_VV_J = TearOff.UsrCad_VV
                End If
                Return _UsrCad_VV_J
            End Get
        End Property

        Public ReadOnly Property DataCad_VV() As JoinCondition 
            Get
                If _DataCad_VV_J Is Nothing Then
                    _DataCad_VV_J = TearOff.DataCad_VV
                End If
                Return _DataCad_VV_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_VV() As JoinCondition 
            Get
                If _UsrAlt_VV_J Is Nothing Then
                    _UsrAlt_VV_J = TearOff.UsrAlt_VV
                End If
                Return _UsrAlt_VV_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_VV() As JoinCondition 
            Get
                If _DataAlt_VV_J Is Nothing Then
                    _DataAlt_VV_J = TearOff.DataAlt_VV
                End If
                Return _DataAlt_VV_J
            End Get
        End Property

        Public ReadOnly Property Valor_VV() As JoinCondition 
            Get
                If _Valor_VV_J Is Nothing Then
                    _Valor_VV_J = TearOff.Valor_VV
                End If
                Return _Valor_VV_J
            End Get
        End Property

        Public ReadOnly Property Percentual_VV() As JoinCondition 
            Get
                If _Percentual_VV_J Is Nothing Then
                    _Percentual_VV_J = TearOff.Percentual_VV
                End If
                Return _Percentual_VV_J
            End Get
        End Property

        Public ReadOnly Property QtdePerFisica_VV() As JoinCondition 
            Get
                If _QtdePerFisica_VV_J Is Nothing Then
                    _QtdePerFisica_VV_J = TearOff.QtdePerFisica_VV
                End If
                Return _QtdePerFisica_VV_J
            End Get
        End Property

        Public ReadOnly Property ValorPerFisica_VV() As JoinCondition 
            Get
                If _ValorPerFisica_VV_J Is Nothing Then
                    _ValorPerFisica_VV_J = TearOff.ValorPerFisica_VV
                End If
                Return _ValorPerFisica_VV_J
            End Get
        End Property

        Public ReadOnly Property PercPemFisica_VV() As JoinCondition 
            Get
                If _PercPemFisica_VV_J Is Nothing Then
                    _PercPemFisica_VV_J = TearOff.PercPemFisica_VV
                End If
                Return _PercPemFisica_VV_J
            End Get
        End Property


        Private _CodTipoUnid_VV_J As JoinCondition = Nothing
        Private _NumBloco_VV_J As JoinCondition = Nothing
        Private _Mes_VV_J As JoinCondition = Nothing
        Private _Qtde_VV_J As JoinCondition = Nothing
        Private _UsrCad_VV_J As JoinCondition = Nothing
        Private _DataCad_VV_J As JoinCondition = Nothing
        Private _UsrAlt_VV_J As JoinCondition = Nothing
        Private _DataAlt_VV_J As JoinCondition = Nothing
        Private _Valor_VV_J As JoinCondition = Nothing
        Private _Percentual_VV_J As JoinCondition = Nothing
        Private _QtdePerFisica_VV_J As JoinCondition = Nothing
        Private _ValorPerFisica_VV_J As JoinCondition = Nothing
        Private _PercPemFisica_VV_J As JoinCondition = Nothing
        
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Looks the condition up by the plain column name and creates it only when missing.
            ''' Repeated reads, even through different JoinClause objects on the same JoinParameter,
            ''' return one condition per column.
            ''' </summary>
            Public ReadOnly Property CodTipoUnid_VV() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodTipoUnid_VV) Then
                        Return _clause.JoinConditions(ColumnNames.CodTipoUnid_VV)
                    Else

                        ' A new condition starts with the Equal operand and names VelocidadeVenda
                        ' as its last argument. It is then stored in the dictionary under this
                        ' column's name.
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.CodTipoUnid_VV, Parameters.CodTipoUnid_VV, "", WhereParameter.Operand.Equal, False, Nothing, "VelocidadeVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property NumBloco_VV() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumBloco_VV) Then
                        Return _clause.JoinConditions(ColumnNames.NumBloco_VV)
                    Else

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NumBloco_VV, Parameters.NumBloco_VV, "", WhereParameter.Operand.Equal, False, Nothing, "VelocidadeVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Mes_VV() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Mes_VV) Then
                        Return _clause.JoinConditions(ColumnNames.Mes_VV)
                    Else

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Mes_VV, Parameters.Mes_VV, "", WhereParameter.Operand.Equal, False, Nothing, "VelocidadeVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Qtde_VV() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Qtde_VV) Then
                        Return _clause.JoinConditions(ColumnNames.Qtde_VV)
                    Else

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Qtde_VV, Parameters.Qtde_VV, "", WhereParameter.Operand.Equal, False, Nothing, "VelocidadeVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrCad_VV() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_VV) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCad_VV)
                    Else

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_VV, Parameters.UsrCad_VV, "", WhereParameter.Operand.Equal, False, Nothing, "VelocidadeVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCad_VV() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_VV) Then
                        Return _clause.JoinConditions(ColumnNames.DataCad_VV)
                    Else

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_VV, Parameters.DataCad_VV, "", WhereParameter.Operand.Equal, False, Nothing, "VelocidadeVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrAlt_VV() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_VV) Then
                        Return _clause.JoinConditions(ColumnNames.UsrAlt_VV)
                    Else

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrAlt_VV, Parameters.UsrAlt_VV, "", WhereParameter.Operand.Equal, False, Nothing, "VelocidadeVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataAlt_VV() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_VV) Then
                        Return _clause.JoinConditions(ColumnNames.DataAlt_VV)
                    Else

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DataAlt_VV, Parameters.DataAlt_VV, "", WhereParameter.Operand.Equal, False, Nothing, "VelocidadeVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Valor_VV() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_VV) Then
                        Return _clause.JoinConditions(ColumnNames.Valor_VV)
                    Else

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Valor_VV, Parameters.Valor_VV, "", WhereParameter.Operand.Equal, False, Nothing, "VelocidadeVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Percentual_VV() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Percentual_VV) Then
                        Return _clause.JoinConditions(ColumnNames.Percentual_VV)
                    Else

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Percentual_VV, Parameters.Percentual_VV, "", WhereParameter.Operand.Equal, False, Nothing, "VelocidadeVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property QtdePerFisica_VV() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.QtdePerFisica_VV) Then
                        Return _clause.JoinConditions(ColumnNames.QtdePerFisica_VV)
                    Else

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.QtdePerFisica_VV, Parameters.QtdePerFisica_VV, "", WhereParameter.Operand.Equal, False, Nothing, "VelocidadeVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ValorPerFisica_VV() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorPerFisica_VV) Then
                        Return _clause.JoinConditions(ColumnNames.ValorPerFisica_VV)
                    Else

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.ValorPerFisica_VV, Parameters.ValorPerFisica_VV, "", WhereParameter.Operand.Equal, False, Nothing, "VelocidadeVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property PercPemFisica_VV() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PercPemFisica_VV) Then
                        Return _clause.JoinConditions(ColumnNames.PercPemFisica_VV)
                    Else

                        Dim where As JoinCondition = New JoinCondition(ColumnNames.PercPemFisica_VV, Parameters.PercPemFisica_VV, "", WhereParameter.Operand.Equal, False, Nothing, "VelocidadeVenda")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose dictionary holds all conditions built through this tear-off.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
     
        Dim _joinparameter As JoinParameter
        Dim _tearOff As TearOffJoinParameter
    
    End Class
#End Region	

    ''' <summary>
    ''' Indexer over the registered joins by alias. It hands out JoinClause wrappers around the
    ''' stored JoinParameter objects.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Contains(JoinedAlias) Then
                    ' A new wrapper on every call, around the same stored JoinParameter.
                    ' Conditions persist through the dictionary, but the wrapper's own caches and
                    ' tear-off do not.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias gives Nothing rather than an exception, so check the result
                    ' before reading a column property on it.
                    Return Nothing
                End If
            End Get
        End Property
    End Class
End Class
