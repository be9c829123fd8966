' Maps the LogInconsistencia table onto a recordset-backed entity built on SqlClientEntity, with a
' typed and a string property for each of its fifteen columns that read and write the current row
' through GetField. Writes come in two ways. AddNew with an info object validates it and copies
' its values into the loaded recordset. Insert and Alter validate the info object and hand it to
' the base class, while GetInsertCommand, GetUpdateCommand and GetDeleteCommand override the base
' to supply the statements, the first two built from the same CreateParameters list. Where and
' Aggregate cache one parameter per column on the entity's Query until reset. Rows must be loaded
' and the cursor placed, for example with LoadAll and Item, before the row properties, GetInfoData
' or the parameterless Delete are used.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' Entity for the LogInconsistencia table, with typed access to the current row of a loaded
''' recordset. Inserts and updates validate the required columns before calling the base class.
''' </summary>
Public MustInherit Class _LogInconsistencia
    Inherits SqlClientEntity

    ''' <summary>
    ''' The MyFields slots are passed to GetField together with the column name on every
    ''' property read and write.
    ''' </summary>
    Private fields As MyFields = New MyFields

    ''' <summary>
    ''' Starts as Nothing. Only the Where property assigns it, creating a WhereClause bound to this
    ''' entity, so conditions built on different reads of Where all land on the same Query.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Starts as Nothing. Only the Aggregate property assigns it, creating an AggregateClause bound
    ''' to this entity. Aggregates added on separate reads of Aggregate therefore share one clause
    ''' and one Query.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Created on first call to ColumnNamesCOM and then reused.
    ''' </summary>
    Private _columnNamesCOM As LogInconsistenciaColumnNames

    ''' <summary>
    ''' The class is MustInherit, so this constructor runs only as part of creating a derived
    ''' entity, and that is how every derived entity gets its table name.
    ''' </summary>
    Public Sub New()
        ' Every statement built here reads the table name from QuerySource.
        Me.QuerySource = "LogInconsistencia"
    End Sub

    ''' <summary>
    ''' Works on the loaded recordset rather than issuing a statement itself. Validation runs first,
    ''' so a missing required value throws ExceptionValoresInvalidos before any row is appended or
    ''' changed. The info object supplies both the key for the search and the values to store.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objLogInconsistenciaInfo As LogInconsistenciaInfo)
        ' The catch holds only a bare Throw, which passes the original exception and its stack
        ' trace to the caller unchanged. The same pattern is used in ValidaDados, Insert, Alter
        ' and both Delete methods.
        Try
            ValidaDados(objLogInconsistenciaInfo)
            ' With no rows loaded there is nothing to search, so a row is appended straight
            ' away. With rows loaded, the key is looked up first, so an existing row with the
            ' same key is overwritten instead of duplicated.
            If Me.RowCount <> 0 Then
                ' The search moves the current row. Unlike Delete, this method neither stores nor
                ' restores position and filter, so afterwards the cursor is left on the row that
                ' was found or appended.
                MyBase.FindByPrimaryKey(objLogInconsistenciaInfo)
                ' EOF after the key search means no loaded row has this key. Only then is a
                ' new row appended. Otherwise the assignments below change the row that was
                ' found.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The five required columns and Modulo_logi and NumVer_logi are copied without a
            ' null test. ValidaDados has already rejected a missing Origem_logi, UsrCad_logi,
            ' DataCad_logi, Modulo_logi or NumVer_logi.
            Me.NumInc_logi = objLogInconsistenciaInfo.NumInc_logi
            ' NumInc_logi and NativoInc_logi are Integer values that ValidaDados does not check.
            ' Whatever the info object holds for them, including 0, is copied into the row.
            Me.NativoInc_logi = objLogInconsistenciaInfo.NativoInc_logi
            Me.Origem_logi = objLogInconsistenciaInfo.Origem_logi
            Me.UsrCad_logi = objLogInconsistenciaInfo.UsrCad_logi
            Me.DataCad_logi = objLogInconsistenciaInfo.DataCad_logi
            ' Optional columns that are null in the info object are set to null here rather
            ' than copied. Copying would store the property's default value in place of the
            ' null.
            If objLogInconsistenciaInfo.IsColumnNull(objLogInconsistenciaInfo.ColumnNames.Descr_logi) Then
                ' Null is tested on the info object, not on the entity's row. When an existing row
                ' is being overwritten, a null in the info object clears that column even if the
                ' row held a value before.
                Me.SetColumnNull(objLogInconsistenciaInfo.ColumnNames.Descr_logi)
            Else
                Me.Descr_logi = objLogInconsistenciaInfo.Descr_logi
            End If
            If objLogInconsistenciaInfo.IsColumnNull(objLogInconsistenciaInfo.ColumnNames.Atividade_logi) Then
                Me.SetColumnNull(objLogInconsistenciaInfo.ColumnNames.Atividade_logi)
            Else
                Me.Atividade_logi = objLogInconsistenciaInfo.Atividade_logi
            End If
            If objLogInconsistenciaInfo.IsColumnNull(objLogInconsistenciaInfo.ColumnNames.Objeto_logi) Then
                Me.SetColumnNull(objLogInconsistenciaInfo.ColumnNames.Objeto_logi)
            Else
                Me.Objeto_logi = objLogInconsistenciaInfo.Objeto_logi
            End If
            If objLogInconsistenciaInfo.IsColumnNull(objLogInconsistenciaInfo.ColumnNames.Computador_logi) Then
                Me.SetColumnNull(objLogInconsistenciaInfo.ColumnNames.Computador_logi)
            Else
                Me.Computador_logi = objLogInconsistenciaInfo.Computador_logi
            End If
            If objLogInconsistenciaInfo.IsColumnNull(objLogInconsistenciaInfo.ColumnNames.SistemaOper_logi) Then
                Me.SetColumnNull(objLogInconsistenciaInfo.ColumnNames.SistemaOper_logi)
            Else
                Me.SistemaOper_logi = objLogInconsistenciaInfo.SistemaOper_logi
            End If
            If objLogInconsistenciaInfo.IsColumnNull(objLogInconsistenciaInfo.ColumnNames.ChaveRegAtual_logi) Then
                Me.SetColumnNull(objLogInconsistenciaInfo.ColumnNames.ChaveRegAtual_logi)
            Else
                Me.ChaveRegAtual_logi = objLogInconsistenciaInfo.ChaveRegAtual_logi
            End If
            Me.Modulo_logi = objLogInconsistenciaInfo.Modulo_logi
            Me.NumVer_logi = objLogInconsistenciaInfo.NumVer_logi
            ' SqlServer_logi and BancoTipoProducao_logi follow the same null rule as the optional
            ' text columns above. Modulo_logi and NumVer_logi just before them are copied
            ' straight, since validation has already required them.
            If objLogInconsistenciaInfo.IsColumnNull(objLogInconsistenciaInfo.ColumnNames.SqlServer_logi) Then
                Me.SetColumnNull(objLogInconsistenciaInfo.ColumnNames.SqlServer_logi)
            Else
                Me.SqlServer_logi = objLogInconsistenciaInfo.SqlServer_logi
            End If
            If objLogInconsistenciaInfo.IsColumnNull(objLogInconsistenciaInfo.ColumnNames.BancoTipoProducao_logi) Then
                Me.SetColumnNull(objLogInconsistenciaInfo.ColumnNames.BancoTipoProducao_logi)
            Else
                Me.BancoTipoProducao_logi = objLogInconsistenciaInfo.BancoTipoProducao_logi
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Appends an empty row without validation or copying. Values must be set through the
    ''' properties afterwards.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' The SELECT text has no WHERE clause of its own, and the Boolean from LoadFromSql is returned
    ''' as it is. The table name is concatenated in from QuerySource, so the constructor must have
    ''' run, which it does for any derived instance.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Selects every column in table order. The result replaces what the entity had loaded.
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' ColumnNames is hidden from COM, so COM callers get the same names through this object's
    ''' properties.
    ''' </summary>
    Public Function ColumnNamesCOM() As LogInconsistenciaColumnNames
        ' The COM names object is created on the first call and the same instance is returned on
        ' later calls. It holds no data, so sharing it across callers changes nothing.
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New LogInconsistenciaColumnNames
        End If
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Column names as constants for .NET callers. They must match the parameter names without
    ''' "@" so that inserts and where clauses refer to the same columns.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' Each constant's text equals its own name. The same literals are repeated in the typed
        ''' and string properties, in the IsColumnNull and SetColumnNull calls and in
        ''' LogInconsistenciaColumnNames, so renaming a column means changing all of them together.
        ''' </summary>
        Public Const NumInc_logi As String = "NumInc_logi"
        Public Const NativoInc_logi As String = "NativoInc_logi"
        Public Const Origem_logi As String = "Origem_logi"
        Public Const UsrCad_logi As String = "UsrCad_logi"
        Public Const DataCad_logi As String = "DataCad_logi"
        Public Const Descr_logi As String = "Descr_logi"
        Public Const Atividade_logi As String = "Atividade_logi"
        Public Const Objeto_logi As String = "Objeto_logi"
        Public Const Computador_logi As String = "Computador_logi"
        Public Const SistemaOper_logi As String = "SistemaOper_logi"
        Public Const ChaveRegAtual_logi As String = "ChaveRegAtual_logi"
        Public Const Modulo_logi As String = "Modulo_logi"
        Public Const NumVer_logi As String = "NumVer_logi"
        Public Const SqlServer_logi As String = "SqlServer_logi"
        ''' <summary>
        ''' BancoTipoProducao_logi is the last constant here and the last parameter appended by
        ''' CreateParameters, so it is also the last column and the last placeholder of the insert.
        ''' </summary>
        Public Const BancoTipoProducao_logi As String = "BancoTipoProducao_logi"
    End Class

    ''' <summary>
    ''' COM-visible copy of ColumnNames. Each property must return the same text as the constant
    ''' of the same name.
    ''' </summary>
    <ComClass()> _
    Public Class LogInconsistenciaColumnNames

        ''' <summary>
        ''' These are instance properties that return fixed text and keep no state, so any two
        ''' instances return identical names. COM callers reach them through ColumnNamesCOM.
        ''' </summary>
        Public ReadOnly Property NumInc_logi() As String
            Get
                Return "NumInc_logi"
            End Get
        End Property
        Public ReadOnly Property NativoInc_logi() As String
            Get
                Return "NativoInc_logi"
            End Get
        End Property
        Public ReadOnly Property Origem_logi() As String
            Get
                Return "Origem_logi"
            End Get
        End Property
        Public ReadOnly Property UsrCad_logi() As String
            Get
                Return "UsrCad_logi"
            End Get
        End Property
        Public ReadOnly Property DataCad_logi() As String
            Get
                Return "DataCad_logi"
            End Get
        End Property
        Public ReadOnly Property Descr_logi() As String
            Get
                Return "Descr_logi"
            End Get
        End Property
        Public ReadOnly Property Atividade_logi() As String
            Get
                Return "Atividade_logi"
            End Get
        End Property
        Public ReadOnly Property Objeto_logi() As String
            Get
                Return "Objeto_logi"
            End Get
        End Property
        Public ReadOnly Property Computador_logi() As String
            Get
                Return "Computador_logi"
            End Get
        End Property
        Public ReadOnly Property SistemaOper_logi() As String
            Get
                Return "SistemaOper_logi"
            End Get
        End Property
        Public ReadOnly Property ChaveRegAtual_logi() As String
            Get
                Return "ChaveRegAtual_logi"
            End Get
        End Property
        Public ReadOnly Property Modulo_logi() As String
            Get
                Return "Modulo_logi"
            End Get
        End Property
        Public ReadOnly Property NumVer_logi() As String
            Get
                Return "NumVer_logi"
            End Get
        End Property
        Public ReadOnly Property SqlServer_logi() As String
            Get
                Return "SqlServer_logi"
            End Get
        End Property
        Public ReadOnly Property BancoTipoProducao_logi() As String
            Get
                Return "BancoTipoProducao_logi"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Parameter definitions shared by the insert, update, where and aggregate code. Type and
    ''' size here decide how values are sent for each column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each read builds a new parameter object, so every command gets its own instances and
        ''' none is shared between commands.
        ''' </summary>
        Public Shared ReadOnly Property NumInc_logi As UAUADODB.Parameter
            Get
                ' Size 0 is used for the fixed-size types Int, DateTime and Bit. For VarChar
                ' the size is the column's maximum length.
                Return UAUADODBUtil.CriaADODBAParameter("@NumInc_logi", SqlDbType.Int, 0)
            End Get
        End Property
        ''' <summary>
        ''' Like NumInc_logi, this Int parameter is sent with size 0. Its name must read "@"
        ''' followed by the ColumnNames text, because GetInsertCommand strips the "@" to get the
        ''' column name.
        ''' </summary>
        Public Shared ReadOnly Property NativoInc_logi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NativoInc_logi", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Origem_logi As UAUADODB.Parameter
            Get
                ' Origem_logi is a required text column of up to 100 characters. ValidaDados
                ' checks only that it is not Nothing.
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_logi", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_logi As UAUADODB.Parameter
            Get
                ' UsrCad_logi is the narrowest text column, at 8 characters, and is required by
                ' ValidaDados.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_logi", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_logi As UAUADODB.Parameter
            Get
                ' DataCad_logi is the only DateTime parameter, matching the DateTime typed
                ' property and the date check in ValidaDados.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_logi", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Descr_logi As UAUADODB.Parameter
            Get
                ' Descr_logi allows up to 500 characters, the second widest after
                ' ChaveRegAtual_logi. It is optional, and AddNew sets it to null when the info
                ' object's value is null.
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_logi", SqlDbType.VarChar, 500)
            End Get
        End Property
        Public Shared ReadOnly Property Atividade_logi As UAUADODB.Parameter
            Get
                ' Atividade_logi and SqlServer_logi share the width of 255 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Atividade_logi", SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property Objeto_logi As UAUADODB.Parameter
            Get
                ' Objeto_logi, Computador_logi, Modulo_logi and NumVer_logi all use VarChar of 50.
                ' Of these four, only Modulo_logi and NumVer_logi are required by ValidaDados.
                Return UAUADODBUtil.CriaADODBAParameter("@Objeto_logi", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property Computador_logi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Computador_logi", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property SistemaOper_logi As UAUADODB.Parameter
            Get
                ' SistemaOper_logi allows up to 150 characters and is optional.
                Return UAUADODBUtil.CriaADODBAParameter("@SistemaOper_logi", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property ChaveRegAtual_logi As UAUADODB.Parameter
            Get
                ' ChaveRegAtual_logi allows up to 3000 characters, the widest column of the
                ' table.
                Return UAUADODBUtil.CriaADODBAParameter("@ChaveRegAtual_logi", SqlDbType.VarChar, 3000)
            End Get
        End Property
        Public Shared ReadOnly Property Modulo_logi As UAUADODB.Parameter
            Get
                ' Modulo_logi is required by ValidaDados even though it appears after several
                ' optional columns in the parameter order.
                Return UAUADODBUtil.CriaADODBAParameter("@Modulo_logi", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property NumVer_logi As UAUADODB.Parameter
            Get
                ' NumVer_logi is held as text of up to 50 characters, not as a number, and is
                ' required by ValidaDados.
                Return UAUADODBUtil.CriaADODBAParameter("@NumVer_logi", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property SqlServer_logi As UAUADODB.Parameter
            Get
                ' SqlServer_logi is optional. GetInfoData copies it only when the row's column is
                ' not null.
                Return UAUADODBUtil.CriaADODBAParameter("@SqlServer_logi", SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property BancoTipoProducao_logi As UAUADODB.Parameter
            Get
                ' BancoTipoProducao_logi is the single Bit parameter, paired with the Boolean
                ' typed property and with GetBooleanAsString in s_BancoTipoProducao_logi.
                Return UAUADODBUtil.CriaADODBAParameter("@BancoTipoProducao_logi", SqlDbType.Bit, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The getter and setter pass both the MyFields slot and the column name to GetField, then read
    ''' or write through the base class's integer accessor. The property is Overridable, and AddNew
    ''' and s_NumInc_logi assign through Me, so an override also runs for those writes.
    ''' </summary>
    Public Overridable Property NumInc_logi As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumInc_logi, "NumInc_logi"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumInc_logi, "NumInc_logi"), value)
        End Set
    End Property

    ''' <summary>
    ''' The pattern is the same as NumInc_logi. The literal "NativoInc_logi" must match
    ''' ColumnNames.NativoInc_logi, or the property reads a different column from the one the insert
    ''' writes.
    ''' </summary>
    Public Overridable Property NativoInc_logi As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NativoInc_logi, "NativoInc_logi"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NativoInc_logi, "NativoInc_logi"), value)
        End Set
    End Property

    ''' <summary>
    ''' Origem_logi is one of the required text columns. Through this typed setter, an empty string
    ''' is handed to SetString as it is, which is not the case for s_Origem_logi.
    ''' </summary>
    Public Overridable Property Origem_logi As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Origem_logi, "Origem_logi"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Origem_logi, "Origem_logi"), value)
        End Set
    End Property

    Public Overridable Property UsrCad_logi As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_logi, "UsrCad_logi"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_logi, "UsrCad_logi"), value)
        End Set
    End Property

    ''' <summary>
    ''' DataCad_logi is the only DateTime column. Its text form goes through GetDateTimeAsString and
    ''' SetDateTimeAsString in s_DataCad_logi.
    ''' </summary>
    Public Overridable Property DataCad_logi As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_logi, "DataCad_logi"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_logi, "DataCad_logi"), value)
        End Set
    End Property

    Public Overridable Property Descr_logi As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_logi, "Descr_logi"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Descr_logi, "Descr_logi"), value)
        End Set
    End Property

    Public Overridable Property Atividade_logi As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Atividade_logi, "Atividade_logi"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Atividade_logi, "Atividade_logi"), value)
        End Set
    End Property

    Public Overridable Property Objeto_logi As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Objeto_logi, "Objeto_logi"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Objeto_logi, "Objeto_logi"), value)
        End Set
    End Property

    Public Overridable Property Computador_logi As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Computador_logi, "Computador_logi"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Computador_logi, "Computador_logi"), value)
        End Set
    End Property

    Public Overridable Property SistemaOper_logi As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.SistemaOper_logi, "SistemaOper_logi"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.SistemaOper_logi, "SistemaOper_logi"), value)
        End Set
    End Property

    ''' <summary>
    ''' ChaveRegAtual_logi is the widest text column. Its length is not checked in this property,
    ''' only in how the parameter of 3000 characters is defined.
    ''' </summary>
    Public Overridable Property ChaveRegAtual_logi As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ChaveRegAtual_logi, "ChaveRegAtual_logi"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.ChaveRegAtual_logi, "ChaveRegAtual_logi"), value)
        End Set
    End Property

    Public Overridable Property Modulo_logi As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Modulo_logi, "Modulo_logi"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Modulo_logi, "Modulo_logi"), value)
        End Set
    End Property

    Public Overridable Property NumVer_logi As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NumVer_logi, "NumVer_logi"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.NumVer_logi, "NumVer_logi"), value)
        End Set
    End Property

    Public Overridable Property SqlServer_logi As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.SqlServer_logi, "SqlServer_logi"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.SqlServer_logi, "SqlServer_logi"), value)
        End Set
    End Property

    ''' <summary>
    ''' BancoTipoProducao_logi is the single Boolean column and is read through GetBoolean. Null
    ''' handling for it is left to the s_ property and to the IsColumnNull tests in AddNew and
    ''' GetInfoData.
    ''' </summary>
    Public Overridable Property BancoTipoProducao_logi As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.BancoTipoProducao_logi, "BancoTipoProducao_logi"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(Me.fields.BancoTipoProducao_logi, "BancoTipoProducao_logi"), value)
        End Set
    End Property

    ''' <summary>
    ''' Text view of NumInc_logi. Together with the other s_ properties, it lets a caller work with
    ''' a column entirely in strings, where an empty string stands for NULL in both directions.
    ''' </summary>
    Public Overridable Property s_NumInc_logi As String
        Get
            ' The null test comes first, so a null column reads as an empty string and never
            ' goes through the integer-to-text conversion.
            If MyBase.IsColumnNull("NumInc_logi") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumInc_logi, "NumInc_logi"))
            End If
        End Get
        Set
            ' An empty string is stored as NULL, not as a value. Reading a NULL back gives an
            ' empty string again, so the two cannot be told apart through these string
            ' properties.
            If String.Empty = value Then
                ' Assigning Nothing also lands here, because in Visual Basic the = comparison of
                ' strings treats Nothing as equal to an empty string.
                MyBase.SetColumnNull("NumInc_logi")
            Else
                ' The conversion result goes through the typed property, not straight to the
                ' field. What SetIntegerAsString does with text that is not a number is decided
                ' there, not in this setter.
                Me.NumInc_logi = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NativoInc_logi As String
        Get
            If MyBase.IsColumnNull("NativoInc_logi") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NativoInc_logi, "NativoInc_logi"))
            End If
        End Get
        Set
            If String.Empty = value Then
                ' The same empty-to-null rule as s_NumInc_logi applies, so a NativoInc_logi of 0
                ' is stored as 0, while an empty text is stored as NULL.
                MyBase.SetColumnNull("NativoInc_logi")
            Else
                Me.NativoInc_logi = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Origem_logi As String
        Get
            If MyBase.IsColumnNull("Origem_logi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Origem_logi, "Origem_logi"))
            End If
        End Get
        Set
            If String.Empty = value Then
                ' For this text column, an empty string cannot be stored through s_Origem_logi,
                ' because it becomes NULL here. The typed Origem_logi setter passes the empty text
                ' on to SetString.
                MyBase.SetColumnNull("Origem_logi")
            Else
                Me.Origem_logi = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_logi As String
        Get
            If MyBase.IsColumnNull("UsrCad_logi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_logi, "UsrCad_logi"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrCad_logi")
            Else
                Me.UsrCad_logi = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_logi As String
        Get
            If MyBase.IsColumnNull("DataCad_logi") Then
                Return String.Empty
            Else
                ' How the date is rendered as text is left to GetDateTimeAsString. This getter
                ' adds only the null-to-empty rule.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_logi, "DataCad_logi"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("DataCad_logi")
            Else
                ' Non-empty text goes through SetDateTimeAsString. What text it accepts is
                ' decided by that conversion, not here.
                Me.DataCad_logi = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descr_logi As String
        Get
            If MyBase.IsColumnNull("Descr_logi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_logi, "Descr_logi"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Descr_logi")
            Else
                Me.Descr_logi = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Atividade_logi As String
        Get
            If MyBase.IsColumnNull("Atividade_logi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Atividade_logi, "Atividade_logi"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Atividade_logi")
            Else
                Me.Atividade_logi = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Objeto_logi As String
        Get
            If MyBase.IsColumnNull("Objeto_logi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Objeto_logi, "Objeto_logi"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Objeto_logi")
            Else
                Me.Objeto_logi = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Computador_logi As String
        Get
            If MyBase.IsColumnNull("Computador_logi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Computador_logi, "Computador_logi"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Computador_logi")
            Else
                Me.Computador_logi = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_SistemaOper_logi As String
        Get
            If MyBase.IsColumnNull("SistemaOper_logi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.SistemaOper_logi, "SistemaOper_logi"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("SistemaOper_logi")
            Else
                Me.SistemaOper_logi = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ChaveRegAtual_logi As String
        Get
            If MyBase.IsColumnNull("ChaveRegAtual_logi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ChaveRegAtual_logi, "ChaveRegAtual_logi"))
            End If
        End Get
        Set
            If String.Empty = value Then
                ' For ChaveRegAtual_logi, as for every text column, clearing through this property
                ' gives NULL rather than an empty string.
                MyBase.SetColumnNull("ChaveRegAtual_logi")
            Else
                Me.ChaveRegAtual_logi = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Modulo_logi As String
        Get
            If MyBase.IsColumnNull("Modulo_logi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Modulo_logi, "Modulo_logi"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Modulo_logi")
            Else
                Me.Modulo_logi = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVer_logi As String
        Get
            If MyBase.IsColumnNull("NumVer_logi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NumVer_logi, "NumVer_logi"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("NumVer_logi")
            Else
                Me.NumVer_logi = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_SqlServer_logi As String
        Get
            If MyBase.IsColumnNull("SqlServer_logi") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.SqlServer_logi, "SqlServer_logi"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("SqlServer_logi")
            Else
                Me.SqlServer_logi = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_BancoTipoProducao_logi As String
        Get
            If MyBase.IsColumnNull("BancoTipoProducao_logi") Then
                Return String.Empty
            Else
                ' The text produced for True and False comes from GetBooleanAsString. A NULL bit
                ' reads as an empty string and is never converted.
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.BancoTipoProducao_logi, "BancoTipoProducao_logi"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("BancoTipoProducao_logi")
            Else
                ' The text is converted with SetBooleanAsString. Any non-empty text is passed
                ' on to that conversion as it is.
                Me.BancoTipoProducao_logi = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' One WhereClause is kept per entity. Conditions added through it stay on the query across
    ''' calls until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            ' The clause keeps a reference to this entity and uses its Query and QuerySource when
            ' it registers conditions, so it cannot be moved to another entity.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' One AggregateClause is kept per entity. Its aggregates stay on the query until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' Built on the first read and then reused. The clause is bound to this entity, and its
            ' aggregates go to this entity's Query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a parameterized INSERT covering all fifteen columns. This method sets no parameter
    ''' values, only their names, types and sizes through CreateParameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim campos As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim valores As System.Text.StringBuilder = New System.Text.StringBuilder
        ' adCmdText makes ADO treat CommandText as a SQL statement rather than a table or stored
        ' procedure name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The parameters must be appended before the loop below reads them back. With an empty
        ' collection, both builders would stay empty and ToString(0, -1) would throw
        ' ArgumentOutOfRangeException.
        CreateParameters(cmd)

        ' Column names come from the parameter names with "@" removed, and each column gets a
        ' positional "?". Column list and placeholders are built in one pass, so the Nth "?"
        ' always binds the Nth parameter. A parameter whose name does not match its column
        ' would produce an insert into a wrong or unknown column.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            campos.Append("[")
            ' Replace removes every "@" in the name, not only the leading one. For example,
            ' "@NumInc_logi" becomes "NumInc_logi" and is written as "[NumInc_logi]".
            campos.Append(p.Name.Replace("@", ""))
            campos.Append("]")

            campos.Append(",")

            valores.Append("?")
            valores.Append(",")
        Next

        ' The trailing comma of each list is cut by taking Length - 1 characters. Two
        ' parameters @NumInc_logi and @Origem_logi give "[NumInc_logi],[Origem_logi]" and
        ' "?,?". CreateParameters always appends fifteen parameters, so neither builder is
        ' empty when trimmed.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1))

        ' With all fifteen parameters, the text reads INSERT INTO [LogInconsistencia]
        ' ([NumInc_logi],...,[BancoTipoProducao_logi]) VALUES (?,...,?) with fifteen placeholders,
        ' followed by the two spaces from the format string.
        Return cmd
    End Function

    ''' <summary>
    ''' Unlike the insert, the statement text is produced by the base class's GetSQLUpdate, which
    ''' receives the parameter collection filled just before.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Each Parameters property returns a new object, so this command gets its own fifteen
        ' parameters, separate from any insert command built earlier.
        CreateParameters(cmd)

        ' The update text is built from the parameter collection just filled. Text and
        ' parameters must come from the same CreateParameters call so that they agree.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' The delete is keyed on the primary key text from the base class, not on the fifteen column
    ''' parameters used by insert and update.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim clausula As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The declaration text is written first and the DELETE is appended after it, so any
        ' declarations always come before the statement. No parameters are appended to this
        ' command.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The WHERE clause comes only from GetWherePrimaryKey. The rows deleted are exactly
        ' those that text matches.
        cmd.CommandText = String.Concat(cmd.CommandText, "DELETE FROM [" & Me.QuerySource & "] WHERE ", MyBase.GetWherePrimaryKey())
        Return cmd
    End Function

    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' The order here fixes the column order of the insert and the binding order of the "?"
        ' placeholders. Adding a column means adding it here and also to Parameters,
        ' ColumnNames, LogInconsistenciaColumnNames, MyFields, the typed and string
        ' properties, WhereClause and AggregateClause.
        cmd.Parameters.Append(_LogInconsistencia.Parameters.NumInc_logi)
        cmd.Parameters.Append(_LogInconsistencia.Parameters.NativoInc_logi)
        cmd.Parameters.Append(_LogInconsistencia.Parameters.Origem_logi)
        cmd.Parameters.Append(_LogInconsistencia.Parameters.UsrCad_logi)
        cmd.Parameters.Append(_LogInconsistencia.Parameters.DataCad_logi)
        cmd.Parameters.Append(_LogInconsistencia.Parameters.Descr_logi)
        cmd.Parameters.Append(_LogInconsistencia.Parameters.Atividade_logi)
        cmd.Parameters.Append(_LogInconsistencia.Parameters.Objeto_logi)
        cmd.Parameters.Append(_LogInconsistencia.Parameters.Computador_logi)
        cmd.Parameters.Append(_LogInconsistencia.Parameters.SistemaOper_logi)
        cmd.Parameters.Append(_LogInconsistencia.Parameters.ChaveRegAtual_logi)
        cmd.Parameters.Append(_LogInconsistencia.Parameters.Modulo_logi)
        cmd.Parameters.Append(_LogInconsistencia.Parameters.NumVer_logi)
        cmd.Parameters.Append(_LogInconsistencia.Parameters.SqlServer_logi)
        ' Appended last, so BancoTipoProducao_logi binds to the fifteenth "?" of the insert and to
        ' the last entry GetSQLUpdate receives.
        cmd.Parameters.Append(_LogInconsistencia.Parameters.BancoTipoProducao_logi)
    End Sub

    ''' <summary>
    ''' Positions the cursor instead of returning a row. The index is clamped to the range 0 to
    ''' RowCount - 1 and reached by rewinding and calling MoveNext, so the cost grows with the
    ''' index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' Any index at or past RowCount steps through every row and leaves the cursor on the
        ' last row. With RowCount 3 and Index 5, MoveNext runs 2 times.
        If Index >= Me.RowCount Then
            ' Rewind runs in every branch, so the resulting position never depends on where the
            ' cursor was before the call.
            Me.Rewind()
            ' The bound RowCount - 2 gives RowCount - 1 moves. With RowCount 1 the bound is -1 and
            ' the loop does not run. RowCount 0 with Index 0 also takes this branch, and then only
            ' Rewind runs.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' Zero and negative indexes both land on the first row.
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' Index is zero-based from the first row. Index 2 calls MoveNext twice and
                ' lands on the third row.
                For i = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' The single validation entry used by AddNew, Insert and Alter. It runs only the not-null
    ''' checks and rethrows their exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objLogInconsistenciaInfo As LogInconsistenciaInfo)
        Try
            ValidaDadosNotNull(objLogInconsistenciaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objLogInconsistenciaInfo As LogInconsistenciaInfo)
        ' Collects the names of missing columns. An empty string after all checks means validation
        ' passed.
        Dim valoresInvalidos As String = ""
        Try
            ' Only Nothing counts as missing. An empty string passes this check. NumInc_logi,
            ' NativoInc_logi and BancoTipoProducao_logi are not checked here.
            If objLogInconsistenciaInfo.Origem_logi Is Nothing Then valoresInvalidos &= "Origem_logi,"
            If objLogInconsistenciaInfo.UsrCad_logi Is Nothing Then valoresInvalidos &= "UsrCad_logi,"
            ' DataCad_logi is a Date and cannot be Nothing. An unset date is therefore caught
            ' by comparing it with this midnight constant instead of with a null test.
            If objLogInconsistenciaInfo.DataCad_logi = CType("#12:00:00 AM#", Date) Then valoresInvalidos &= "DataCad_logi,"
            If objLogInconsistenciaInfo.Modulo_logi Is Nothing Then valoresInvalidos &= "Modulo_logi,"
            If objLogInconsistenciaInfo.NumVer_logi Is Nothing Then valoresInvalidos &= "NumVer_logi,"
            ' Every missing column is collected before a single exception is thrown. Missing
            ' Origem_logi and Modulo_logi give the list "Origem_logi,Modulo_logi," with the
            ' trailing comma kept.
            If valoresInvalidos <> "" Then Throw New ExceptionValoresInvalidos("", valoresInvalidos)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Hands the info object to the base Insert instead of copying it into the recordset as AddNew
    ''' does. The validation is the same in both paths.
    ''' </summary>
    Public Sub Insert(ByVal objLogInconsistenciaInfo As LogInconsistenciaInfo)
        Try
            ' Validation runs before the base insert, so nothing is sent when a required value
            ' is missing.
            ValidaDados(objLogInconsistenciaInfo)
            MyBase.Insert(objLogInconsistenciaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert. The info object is passed to the base Alter, which performs the
    ''' update through the overrides in this class.
    ''' </summary>
    Public Sub Alter(ByVal objLogInconsistenciaInfo As LogInconsistenciaInfo)
        Try
            ' Validation runs before the base update, so nothing is sent when a required value
            ' is missing.
            ValidaDados(objLogInconsistenciaInfo)
            MyBase.Alter(objLogInconsistenciaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works on the current row, whose values are read with GetInfoData. At BOF or EOF the info
    ''' object passed on holds only the defaults it was created with.
    ''' </summary>
    Public Sub Delete()
        Try
            ' Delegates to Delete with a snapshot of the current row.
            Dim objLogInconsistenciaInfo As LogInconsistenciaInfo = GetInfoData()
            Me.Delete(objLogInconsistenciaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The database delete comes first, and the loaded copy is removed only afterwards. If the
    ''' database delete throws, this method leaves the recordset untouched.
    ''' </summary>
    Public Sub Delete(ByVal objLogInconsistenciaInfo As LogInconsistenciaInfo)
        Dim obj As LogInconsistencia = New LogInconsistencia
        Try
            'Primeiro deleta do banco de dados
            MyBase.Delete(objLogInconsistenciaInfo)
            ' The recordset is only touched when it has rows. After the database delete, the
            ' matching loaded row is removed so the recordset does not keep showing it.
            If (Me.RowCount <> 0) Then
                'Armazena a posicao e filtro atual do recordset
                Me.ArmazenarPosicaoEFiltro()

                ' FindByPrimaryKey moves the current row, so position and filter were stored
                ' first and are restored afterwards. Without that, the caller's cursor would
                ' be left on the searched row.
                Dim objLogInconsistencia = objLogInconsistenciaInfo
                Me.FindByPrimaryKey(objLogInconsistencia)
                ' At EOF no loaded row matched, and the recordset is left unchanged.
                If (Not Me.DefaultView.EOF) Then
                    ' adAffectCurrent limits the recordset delete to the record the key search
                    ' left current.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Changes are accepted only for the current row, so other pending edits in
                    ' the recordset stay pending.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                'Restaura posicao e filtro atual do recordset
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. Every copied value is a number, date, Boolean
    ''' or immutable string, so later changes to the entity's row do not alter the returned object.
    ''' </summary>
    Public Function GetInfoData() As LogInconsistenciaInfo
        Dim objLogInconsistenciaInfo As LogInconsistenciaInfo = New LogInconsistenciaInfo
        ' There is no current row when BOF or EOF is true. In that case the returned
        ' info object holds only its defaults.
        If (Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF)) Then
            ' NumInc_logi and NativoInc_logi are copied without a null test, as are the required
            ' columns that follow them.
            objLogInconsistenciaInfo.NumInc_logi = Me.NumInc_logi
            objLogInconsistenciaInfo.NativoInc_logi = Me.NativoInc_logi
            objLogInconsistenciaInfo.Origem_logi = Me.Origem_logi
            objLogInconsistenciaInfo.UsrCad_logi = Me.UsrCad_logi
            objLogInconsistenciaInfo.DataCad_logi = Me.DataCad_logi
            ' Null optional columns are not copied. The info object's value for that column is
            ' left as it was when the object was created.
            If Not MyBase.IsColumnNull("Descr_logi") Then
                objLogInconsistenciaInfo.Descr_logi = Me.Descr_logi
            End If
            If Not MyBase.IsColumnNull("Atividade_logi") Then
                objLogInconsistenciaInfo.Atividade_logi = Me.Atividade_logi
            End If
            If Not MyBase.IsColumnNull("Objeto_logi") Then
                objLogInconsistenciaInfo.Objeto_logi = Me.Objeto_logi
            End If
            If Not MyBase.IsColumnNull("Computador_logi") Then
                objLogInconsistenciaInfo.Computador_logi = Me.Computador_logi
            End If
            If Not MyBase.IsColumnNull("SistemaOper_logi") Then
                objLogInconsistenciaInfo.SistemaOper_logi = Me.SistemaOper_logi
            End If
            If Not MyBase.IsColumnNull("ChaveRegAtual_logi") Then
                objLogInconsistenciaInfo.ChaveRegAtual_logi = Me.ChaveRegAtual_logi
            End If
            ' Modulo_logi and NumVer_logi are copied without a null test, like the other
            ' required columns.
            objLogInconsistenciaInfo.Modulo_logi = Me.Modulo_logi
            objLogInconsistenciaInfo.NumVer_logi = Me.NumVer_logi
            If Not MyBase.IsColumnNull("SqlServer_logi") Then
                objLogInconsistenciaInfo.SqlServer_logi = Me.SqlServer_logi
            End If
            If Not MyBase.IsColumnNull("BancoTipoProducao_logi") Then
                objLogInconsistenciaInfo.BancoTipoProducao_logi = Me.BancoTipoProducao_logi
            End If
        End If
        Return objLogInconsistenciaInfo
    End Function

    ''' <summary>
    ''' One Field slot per column of the table, in the same order as ColumnNames.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each slot starts as Nothing and is handed to GetField by the matching typed or string
        ''' property together with the column name.
        ''' </summary>
        Public Property NumInc_logi As UAUADODB.Field
        Public Property NativoInc_logi As UAUADODB.Field
        Public Property Origem_logi As UAUADODB.Field
        Public Property UsrCad_logi As UAUADODB.Field
        Public Property DataCad_logi As UAUADODB.Field
        Public Property Descr_logi As UAUADODB.Field
        Public Property Atividade_logi As UAUADODB.Field
        Public Property Objeto_logi As UAUADODB.Field
        Public Property Computador_logi As UAUADODB.Field
        Public Property SistemaOper_logi As UAUADODB.Field
        Public Property ChaveRegAtual_logi As UAUADODB.Field
        Public Property Modulo_logi As UAUADODB.Field
        Public Property NumVer_logi As UAUADODB.Field
        Public Property SqlServer_logi As UAUADODB.Field
        Public Property BancoTipoProducao_logi As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds equality conditions for this table's query. Each column property registers its
    ''' condition on first read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Holds the entity so that the column properties and WhereClauseReset can reach its Query
        ''' and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause. The tear-off holds nothing but a reference back to this clause,
        ''' so sharing it across columns is harmless.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property NumInc_logi As WhereParameter
            Get
                ' The first read creates a parameter and registers it on the query. Later
                ' reads return the same one without registering again, so repeated use of one
                ' column adds a single condition.
                If _NumInc_logi_W Is Nothing Then
                    _NumInc_logi_W = TearOff.NumInc_logi
                End If
                Return _NumInc_logi_W
            End Get
        End Property

        ''' <summary>
        ''' Each cached property follows the same pattern: reading Where.NativoInc_logi twice gives
        ''' one condition, while reading Where.TearOff.NativoInc_logi twice gives two.
        ''' </summary>
        Public ReadOnly Property NativoInc_logi As WhereParameter
            Get
                If _NativoInc_logi_W Is Nothing Then
                    _NativoInc_logi_W = TearOff.NativoInc_logi
                End If
                Return _NativoInc_logi_W
            End Get
        End Property

        Public ReadOnly Property Origem_logi As WhereParameter
            Get
                If _Origem_logi_W Is Nothing Then
                    _Origem_logi_W = TearOff.Origem_logi
                End If
                Return _Origem_logi_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_logi As WhereParameter
            Get
                If _UsrCad_logi_W Is Nothing Then
                    _UsrCad_logi_W = TearOff.UsrCad_logi
                End If
                Return _UsrCad_logi_W
            End Get
        End Property

        Public ReadOnly Property DataCad_logi As WhereParameter
            Get
                If _DataCad_logi_W Is Nothing Then
                    _DataCad_logi_W = TearOff.DataCad_logi
                End If
                Return _DataCad_logi_W
            End Get
        End Property

        Public ReadOnly Property Descr_logi As WhereParameter
            Get
                If _Descr_logi_W Is Nothing Then
                    _Descr_logi_W = TearOff.Descr_logi
                End If
                Return _Descr_logi_W
            End Get
        End Property

        Public ReadOnly Property Atividade_logi As WhereParameter
            Get
                If _Atividade_logi_W Is Nothing Then
                    _Atividade_logi_W = TearOff.Atividade_logi
                End If
                Return _Atividade_logi_W
            End Get
        End Property

        Public ReadOnly Property Objeto_logi As WhereParameter
            Get
                If _Objeto_logi_W Is Nothing Then
                    _Objeto_logi_W = TearOff.Objeto_logi
                End If
                Return _Objeto_logi_W
            End Get
        End Property

        Public ReadOnly Property Computador_logi As WhereParameter
            Get
                If _Computador_logi_W Is Nothing Then
                    _Computador_logi_W = TearOff.Computador_logi
                End If
                Return _Computador_logi_W
            End Get
        End Property

        Public ReadOnly Property SistemaOper_logi As WhereParameter
            Get
                If _SistemaOper_logi_W Is Nothing Then
                    _SistemaOper_logi_W = TearOff.SistemaOper_logi
                End If
                Return _SistemaOper_logi_W
            End Get
        End Property

        Public ReadOnly Property ChaveRegAtual_logi As WhereParameter
            Get
                If _ChaveRegAtual_logi_W Is Nothing Then
                    _ChaveRegAtual_logi_W = TearOff.ChaveRegAtual_logi
                End If
                Return _ChaveRegAtual_logi_W
            End Get
        End Property

        Public ReadOnly Property Modulo_logi As WhereParameter
            Get
                If _Modulo_logi_W Is Nothing Then
                    _Modulo_logi_W = TearOff.Modulo_logi
                End If
                Return _Modulo_logi_W
            End Get
        End Property

        Public ReadOnly Property NumVer_logi As WhereParameter
            Get
                If _NumVer_logi_W Is Nothing Then
                    _NumVer_logi_W = TearOff.NumVer_logi
                End If
                Return _NumVer_logi_W
            End Get
        End Property

        Public ReadOnly Property SqlServer_logi As WhereParameter
            Get
                If _SqlServer_logi_W Is Nothing Then
                    _SqlServer_logi_W = TearOff.SqlServer_logi
                End If
                Return _SqlServer_logi_W
            End Get
        End Property

        Public ReadOnly Property BancoTipoProducao_logi As WhereParameter
            Get
                If _BancoTipoProducao_logi_W Is Nothing Then
                    _BancoTipoProducao_logi_W = TearOff.BancoTipoProducao_logi
                End If
                Return _BancoTipoProducao_logi_W
            End Get
        End Property

        ''' <summary>
        ''' Both the cached parameters and the query's registered ones are cleared. Flushing
        ''' alone would let the cached properties return parameters no longer in the query.
        ''' Clearing the cache alone would leave the old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Every cached field is set to Nothing, so the next read of a column property goes
            ' back to TearOff and registers anew.
            _NumInc_logi_W = Nothing
            _NativoInc_logi_W = Nothing
            _Origem_logi_W = Nothing
            _UsrCad_logi_W = Nothing
            _DataCad_logi_W = Nothing
            _Descr_logi_W = Nothing
            _Atividade_logi_W = Nothing
            _Objeto_logi_W = Nothing
            _Computador_logi_W = Nothing
            _SistemaOper_logi_W = Nothing
            _ChaveRegAtual_logi_W = Nothing
            _Modulo_logi_W = Nothing
            _NumVer_logi_W = Nothing
            _SqlServer_logi_W = Nothing
            _BancoTipoProducao_logi_W = Nothing
            ' After the flush, the next read of any column property creates and registers a
            ' fresh parameter.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache field per column. Nothing means no condition has been registered through that
        ''' cached property since the clause was created or last reset.
        ''' </summary>
        Private _NumInc_logi_W As WhereParameter = Nothing
        Private _NativoInc_logi_W As WhereParameter = Nothing
        Private _Origem_logi_W As WhereParameter = Nothing
        Private _UsrCad_logi_W As WhereParameter = Nothing
        Private _DataCad_logi_W As WhereParameter = Nothing
        Private _Descr_logi_W As WhereParameter = Nothing
        Private _Atividade_logi_W As WhereParameter = Nothing
        Private _Objeto_logi_W As WhereParameter = Nothing
        Private _Computador_logi_W As WhereParameter = Nothing
        Private _SistemaOper_logi_W As WhereParameter = Nothing
        Private _ChaveRegAtual_logi_W As WhereParameter = Nothing
        Private _Modulo_logi_W As WhereParameter = Nothing
        Private _NumVer_logi_W As WhereParameter = Nothing
        Private _SqlServer_logi_W As WhereParameter = Nothing
        Private _BancoTipoProducao_logi_W As WhereParameter = Nothing

        ''' <summary>
        ''' Typed as BusinessEntity, so the clause uses only the members that type offers, here
        ''' Query and QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' WhereClauseReset does not clear this field. The tear-off keeps no conditions of its own,
        ''' so keeping it across resets changes nothing.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Creates a fresh where parameter on every read, with no caching.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off is bound to one clause and reaches the entity through it. As a nested
            ''' class, it can read the clause's private _entity field.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumInc_logi() As WhereParameter
                Get
                    ' Every read of a TearOff property creates and registers a new equality
                    ' parameter. This allows the same column to be added to the query more
                    ' than once.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumInc_logi, Parameters.NumInc_logi, WhereParameter.Operand.Equal)
                    ' The condition is registered under this entity's QuerySource, tying it to
                    ' the LogInconsistencia table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NativoInc_logi() As WhereParameter
                Get
                    ' The same steps apply to every column: a new WhereParameter with the Equal
                    ' operand, the ColumnNames constant and a fresh Parameters object, then
                    ' registration under QuerySource.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NativoInc_logi, Parameters.NativoInc_logi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_logi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_logi, Parameters.Origem_logi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_logi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_logi, Parameters.UsrCad_logi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_logi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_logi, Parameters.DataCad_logi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_logi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_logi, Parameters.Descr_logi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Atividade_logi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Atividade_logi, Parameters.Atividade_logi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Objeto_logi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Objeto_logi, Parameters.Objeto_logi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Computador_logi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Computador_logi, Parameters.Computador_logi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SistemaOper_logi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SistemaOper_logi, Parameters.SistemaOper_logi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChaveRegAtual_logi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ChaveRegAtual_logi, Parameters.ChaveRegAtual_logi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Modulo_logi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Modulo_logi, Parameters.Modulo_logi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVer_logi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVer_logi, Parameters.NumVer_logi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SqlServer_logi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SqlServer_logi, Parameters.SqlServer_logi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoTipoProducao_logi() As WhereParameter
                Get
                    ' The condition carries the Bit parameter definition, so its value is typed
                    ' the same way as in insert and update commands.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BancoTipoProducao_logi, Parameters.BancoTipoProducao_logi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor and never reassigned.
            ''' </summary>
            Private _clause As WhereClause
        End Class
    End Class

    ''' <summary>
    ''' Builds aggregates for this table's query. Each column property registers its aggregate
    ''' on first read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause
        ''' <summary>
        ''' Like WhereClause, bound to one entity whose Query receives the aggregates.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and kept across AggregateClauseReset, since it holds only the
        ''' clause reference.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property NumInc_logi As AggregateParameter
            Get
                If _NumInc_logi_W Is Nothing Then
                    ' As with WhereClause, only the first read registers an aggregate on the
                    ' query. Later reads reuse it until AggregateClauseReset.
                    _NumInc_logi_W = TearOff.NumInc_logi
                End If
                Return _NumInc_logi_W
            End Get
        End Property

        Public ReadOnly Property NativoInc_logi As AggregateParameter
            Get
                If _NativoInc_logi_W Is Nothing Then
                    _NativoInc_logi_W = TearOff.NativoInc_logi
                End If
                Return _NativoInc_logi_W
            End Get
        End Property

        Public ReadOnly Property Origem_logi As AggregateParameter
            Get
                If _Origem_logi_W Is Nothing Then
                    _Origem_logi_W = TearOff.Origem_logi
                End If
                Return _Origem_logi_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_logi As AggregateParameter
            Get
                If _UsrCad_logi_W Is Nothing Then
                    _UsrCad_logi_W = TearOff.UsrCad_logi
                End If
                Return _UsrCad_logi_W
            End Get
        End Property

        Public ReadOnly Property DataCad_logi As AggregateParameter
            Get
                If _DataCad_logi_W Is Nothing Then
                    _DataCad_logi_W = TearOff.DataCad_logi
                End If
                Return _DataCad_logi_W
            End Get
        End Property

        Public ReadOnly Property Descr_logi As AggregateParameter
            Get
                If _Descr_logi_W Is Nothing Then
                    _Descr_logi_W = TearOff.Descr_logi
                End If
                Return _Descr_logi_W
            End Get
        End Property

        Public ReadOnly Property Atividade_logi As AggregateParameter
            Get
                If _Atividade_logi_W Is Nothing Then
                    _Atividade_logi_W = TearOff.Atividade_logi
                End If
                Return _Atividade_logi_W
            End Get
        End Property

        Public ReadOnly Property Objeto_logi As AggregateParameter
            Get
                If _Objeto_logi_W Is Nothing Then
                    _Objeto_logi_W = TearOff.Objeto_logi
                End If
                Return _Objeto_logi_W
            End Get
        End Property

        Public ReadOnly Property Computador_logi As AggregateParameter
            Get
                If _Computador_logi_W Is Nothing Then
                    _Computador_logi_W = TearOff.Computador_logi
                End If
                Return _Computador_logi_W
            End Get
        End Property

        Public ReadOnly Property SistemaOper_logi As AggregateParameter
            Get
                If _SistemaOper_logi_W Is Nothing Then
                    _SistemaOper_logi_W = TearOff.SistemaOper_logi
                End If
                Return _SistemaOper_logi_W
            End Get
        End Property

        Public ReadOnly Property ChaveRegAtual_logi As AggregateParameter
            Get
                If _ChaveRegAtual_logi_W Is Nothing Then
                    _ChaveRegAtual_logi_W = TearOff.ChaveRegAtual_logi
                End If
                Return _ChaveRegAtual_logi_W
            End Get
        End Property

        Public ReadOnly Property Modulo_logi As AggregateParameter
            Get
                If _Modulo_logi_W Is Nothing Then
                    _Modulo_logi_W = TearOff.Modulo_logi
                End If
                Return _Modulo_logi_W
            End Get
        End Property

        Public ReadOnly Property NumVer_logi As AggregateParameter
            Get
                If _NumVer_logi_W Is Nothing Then
                    _NumVer_logi_W = TearOff.NumVer_logi
                End If
                Return _NumVer_logi_W
            End Get
        End Property

        Public ReadOnly Property SqlServer_logi As AggregateParameter
            Get
                If _SqlServer_logi_W Is Nothing Then
                    _SqlServer_logi_W = TearOff.SqlServer_logi
                End If
                Return _SqlServer_logi_W
            End Get
        End Property

        Public ReadOnly Property BancoTipoProducao_logi As AggregateParameter
            Get
                If _BancoTipoProducao_logi_W Is Nothing Then
                    _BancoTipoProducao_logi_W = TearOff.BancoTipoProducao_logi
                End If
                Return _BancoTipoProducao_logi_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregates and the query's aggregate list are cleared together, for the same
        ''' reason as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Clearing these fields alone leaves the query's list as it was.
            ' FlushAggregateParameters below empties that list as well.
            _NumInc_logi_W = Nothing
            _NativoInc_logi_W = Nothing
            _Origem_logi_W = Nothing
            _UsrCad_logi_W = Nothing
            _DataCad_logi_W = Nothing
            _Descr_logi_W = Nothing
            _Atividade_logi_W = Nothing
            _Objeto_logi_W = Nothing
            _Computador_logi_W = Nothing
            _SistemaOper_logi_W = Nothing
            _ChaveRegAtual_logi_W = Nothing
            _Modulo_logi_W = Nothing
            _NumVer_logi_W = Nothing
            _SqlServer_logi_W = Nothing
            _BancoTipoProducao_logi_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' The cache fields end in _W, as in WhereClause, but they hold AggregateParameter values,
        ''' one per column.
        ''' </summary>
        Private _NumInc_logi_W As AggregateParameter = Nothing
        Private _NativoInc_logi_W As AggregateParameter = Nothing
        Private _Origem_logi_W As AggregateParameter = Nothing
        Private _UsrCad_logi_W As AggregateParameter = Nothing
        Private _DataCad_logi_W As AggregateParameter = Nothing
        Private _Descr_logi_W As AggregateParameter = Nothing
        Private _Atividade_logi_W As AggregateParameter = Nothing
        Private _Objeto_logi_W As AggregateParameter = Nothing
        Private _Computador_logi_W As AggregateParameter = Nothing
        Private _SistemaOper_logi_W As AggregateParameter = Nothing
        Private _ChaveRegAtual_logi_W As AggregateParameter = Nothing
        Private _Modulo_logi_W As AggregateParameter = Nothing
        Private _NumVer_logi_W As AggregateParameter = Nothing
        Private _SqlServer_logi_W As AggregateParameter = Nothing
        Private _BancoTipoProducao_logi_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Only Query is used through this reference. The aggregate path never reads QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Creates a fresh aggregate parameter on every read, with no caching.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The tear-off reaches the entity's Query through this clause, reading the clause's
            ''' private field as a nested class.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumInc_logi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumInc_logi, Parameters.NumInc_logi)
                    ' Unlike where parameters, aggregate parameters are registered without the
                    ' QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NativoInc_logi() As AggregateParameter
                Get
                    ' Each aggregate is built from the column name and a fresh parameter
                    ' definition. No operand is given, unlike the Equal operand on where
                    ' parameters.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NativoInc_logi, Parameters.NativoInc_logi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_logi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_logi, Parameters.Origem_logi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_logi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_logi, Parameters.UsrCad_logi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_logi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_logi, Parameters.DataCad_logi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_logi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_logi, Parameters.Descr_logi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Atividade_logi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Atividade_logi, Parameters.Atividade_logi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Objeto_logi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Objeto_logi, Parameters.Objeto_logi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Computador_logi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Computador_logi, Parameters.Computador_logi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SistemaOper_logi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SistemaOper_logi, Parameters.SistemaOper_logi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChaveRegAtual_logi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChaveRegAtual_logi, Parameters.ChaveRegAtual_logi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Modulo_logi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Modulo_logi, Parameters.Modulo_logi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVer_logi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVer_logi, Parameters.NumVer_logi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SqlServer_logi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SqlServer_logi, Parameters.SqlServer_logi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoTipoProducao_logi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BancoTipoProducao_logi, Parameters.BancoTipoProducao_logi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor and never reassigned, so each tear-off serves exactly
            ''' one AggregateClause.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
    End Class

End Class
